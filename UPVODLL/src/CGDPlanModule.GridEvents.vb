' Keeps a plan grid made of a main view, its nested detail views and separate header and footer
' views acting as one table. Each view's handlers share state: horizontal scroll offsets are
' copied between views, and the header's focused column and filter follow the data views. Vertical
' scrolling does not use the grid's own scrolling. FVScrollBar.Value is the offset, and
' FMainGridControl is moved up by that many pixels, so every wheel, scroll or focus change sets
' both together. The IDPart lookup editor is given a filtered list of ПланыЦиклы rows each time it
' opens.
Imports System.Data.SqlClient
Imports SOLBEFEN
Imports SOLBEFEN.[Global]
Imports FastReport
Imports DRANOLOR

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraTreeList

Imports DevExpress.XtraGrid.Columns

Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing

Partial Public Class CGDPlanModule

    ''' <summary>
    ''' Rebuilds the IDPart lookup list each time its editor opens. The focused row is read from the
    ''' grid control's FocusedView, not from sender. It looks up cld by IDPart, or by IDBlock when
    ''' IDPart is null. The filter always starts with cld's own Код, so the current value stays in
    ''' the list. Each БлокОбъекта row of the current plan then adds itself if it has no child rows,
    ''' or adds its children if it has them. The result is a RowFilter such as "Код = 5 OR Код=12 OR
    ''' Код=13".
    ''' </summary>
    Private Sub FMainGrid_ShownEditor(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMainGrid.ShownEditor, _
                                                                                                   FGridChild1.ShownEditor, _
                                                                                                   FGridChild2.ShownEditor, _
                                                                                                   FGridChild3.ShownEditor
        Dim GridView As GridView = TryCast(sender, GridView)
        Dim row As DataRow = CType(FMainGrid.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        If row Is Nothing Then Exit Sub
        If GridView.FocusedColumn.FieldName <> "IDPart" Then Exit Sub
        Dim cld As dsSOLBEFEN.ПланыЦиклыRow = Nothing
        If Not row.IsNull("IDPart") Then cld = fRUP.PlanDS.ПланыЦиклы.FindByКод(CInt(GetValueIsDBNull(row.Item("IDPart")))) Else cld = fRUP.PlanDS.ПланыЦиклы.FindByКод(CInt(GetValueIsDBNull(row.Item("IDBlock"))))
        Dim dv As DataView = New DataView(fRUP.PlanDS.ПланыЦиклы)
        Dim filterText As String = "Код = " + CStr(cld.Код)
        ' By default the list allows three object types. A block that is not a БлокРемонтов and
        ' has a ТипОбъекта is narrowed to that single type.
        Dim TypeObjectsFilterText As String = " and (ТипОбъекта=" + CStr(TypeObject.ОдиночнаяСкважина) + " or ТипОбъекта=" + CStr(TypeObject.КустСкважин) + " or ТипОбъекта=" + CStr(TypeObject.КластерныйКуст) + ")"
        If cld.ТипБлока <> TypeBlock.БлокРемонтов AndAlso Not cld.IsТипОбъектаNull Then
            TypeObjectsFilterText = " and (ТипОбъекта=" + CStr(cld.ТипОбъекта) + ")"
        End If
        Dim r() As System.Data.DataRow = fRUP.PlanDS.ПланыЦиклы.Select("КодПлана=" & fRUP.MyPlanRow.Item("Код") & " and ТипБлока=" & TypeBlock.БлокОбъекта _
                & TypeObjectsFilterText)
        For Each child As System.Data.DataRow In r
            ' The children are found through the FK_ПланыЦиклов_ПланыЦиклов relation.
            If child.GetChildRows("FK_ПланыЦиклов_ПланыЦиклов").Length = 0 Then
                filterText = filterText + (If(filterText = "", "", " OR ") + "Код=" & child.Item("Код"))
            Else
                ' Children are limited to ТипБлока СкважинаБлока only when the row's TypeObject is
                ' Скважина and fRUP.ElectDiscInBasePart is False.
                Dim c() As System.Data.DataRow = fRUP.PlanDS.ПланыЦиклы.Select("КодРодителя=" & child.Item("Код") & _
                                     If(CBool(row.Item("TypeObject") = TypeObject.Скважина And Not fRUP.ElectDiscInBasePart), " and ТипБлока=" + CStr(TypeBlock.СкважинаБлока), ""))
                For Each child_ As System.Data.DataRow In c
                    filterText = filterText + (If(filterText = "", "", " OR ") + "Код=" & child_.Item("Код"))
                Next
            End If

        Next
        dv.RowFilter = filterText

        ' Only a LookUpEdit editor gets the filtered view. Any other editor type is left
        ' untouched.
        If TypeOf GridView.ActiveEditor Is LookUpEdit Then
            DirectCast(TryCast(GridView.ActiveEditor, LookUpEdit).Properties, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase).DataSource = Nothing
            DirectCast(TryCast(GridView.ActiveEditor, LookUpEdit).Properties, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase).DataSource = dv
        End If

    End Sub

    ''' <summary>
    ''' Only the row info for the newly focused handle is used to keep that row scrolled into view.
    ''' A handle with no row info, such as an off-screen row, gives Nothing, and UpdateScrollBar
    ''' then does nothing.
    ''' </summary>
    Private Sub FMainGrid_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) _
                                            Handles FMainGrid.FocusedRowChanged, _
                                                    FGridChild1.FocusedRowChanged, _
                                                        FGridChild2.FocusedRowChanged, _
                                                          FGridChild3.FocusedRowChanged
        Dim t As GridView = TryCast(sender, GridView)

        Dim view As GridViewInfo = TryCast(t.GetViewInfo(), GridViewInfo)

        Dim rowinfo1 As GridRowInfo = view.GetGridRowInfo(e.PrevFocusedRowHandle)
        Dim rowinfo2 As GridRowInfo = view.GetGridRowInfo(e.FocusedRowHandle)

        UpdateScrollBar(t, rowinfo2)
    End Sub

    ''' <summary>
    ''' Treats FVScrollBar.Height as the visible window height. Example: a row with Y=500 and
    ''' Height=20, a bar height of 300 and Value=100. The bottom test gives 520-300=220, which is
    ''' more than 100, so Value becomes 220 and the grid control is moved to -220. With Y=50 and
    ''' Value=100, the top test sets Value to 49 instead.
    ''' </summary>
    Sub UpdateScrollBar(ByVal t As GridView, ByVal rowInfo As GridRowInfo)

        ' Only the view holding focus may scroll the shared bar. Otherwise the master and detail
        ' views would compete for it.
        If rowInfo Is Nothing Or Not t.IsFocusedView Then Exit Sub

        If FVScrollBar.Value < rowInfo.Bounds.Y + rowInfo.Bounds.Height - FVScrollBar.Height Then
            FVScrollBar.Value = rowInfo.Bounds.Y + rowInfo.Bounds.Height - FVScrollBar.Height
            FMainGridControl.Location = New System.Drawing.Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)
            Exit Sub
        End If
        If FVScrollBar.Value > rowInfo.Bounds.Y Then
            FVScrollBar.Value = rowInfo.Bounds.Y - 1
            FMainGridControl.Location = New System.Drawing.Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)
        End If

    End Sub

    ''' <summary>
    ''' Caches the selected handles, plus a packed array of the DataRows whose IsNotEmpty is True.
    ''' Handles without a DataRow are skipped. Example: selected handles 0, 1 and 2, where row 1 has
    ''' IsNotEmpty False, give fSelectedRows holding rows 0 and 2.
    ''' </summary>
    Private Sub FMainGrid_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs) Handles FMainGrid.SelectionChanged
        Dim t As GridView = TryCast(sender, GridView)
        Dim i As Integer = 0
        fSelectedRowHandle = t.GetSelectedRows()
        ReDim fSelectedRows(i)
        For Each rh As Integer In fSelectedRowHandle
            If Not t.GetDataRow(rh) Is Nothing AndAlso Not CBool(Not t.GetDataRow(rh).Item("IsNotEmpty")) Then
                ReDim Preserve fSelectedRows(i)
                fSelectedRows(i) = t.GetDataRow(rh)
                i += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Filtering in the header view is applied to the data by copying its expression to MainGrid's
    ''' ActiveFilterString.
    ''' </summary>
    Private Sub FMainGridHeader_ColumnFilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMainGridHeader.ColumnFilterChanged
        Dim filter As String = ""
        filter = FMainGridHeader.ActiveFilter.Expression
        MainGrid.ActiveFilterString = filter
    End Sub

    ''' <summary>
    ''' isLeftOrRight is reset on every key and set only for Left or Right, for other handlers to
    ''' read. Down on the last row of the top-level view is swallowed, and so is Right on the last
    ''' visible column of the last row.
    ''' </summary>
    Private Sub FMainGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGridChild1.KeyDown, _
                                                                                                                FGridChild2.KeyDown, _
                                                                                                                FGridChild3.KeyDown, FMainGrid.KeyDown
        Dim t As GridView = TryCast(sender, GridView)

        isLeftOrRight = False

        If t.Equals(t.GridControl.MainView) And e.KeyCode = Windows.Forms.Keys.Down And t.IsLastRow Then e.Handled = True

        If e.KeyCode = Windows.Forms.Keys.Right And t.FocusedColumn.VisibleIndex = t.VisibleColumns.Count - 1 And t.IsLastRow Then e.Handled = True

        If e.KeyCode = Windows.Forms.Keys.Left Or _
            e.KeyCode = Windows.Forms.Keys.Right Then

            isLeftOrRight = True

        End If

        ' Enter moves focus down and opens the editor there instead of using the grid's default
        ' Enter handling. It also clears isUpdateCellStyle first.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            isUpdateCellStyle = False
            If t.IsLastRow Then
                t.FocusedRowHandle += 1
            End If
            t.FocusedRowHandle += 1
            t.ShowEditor()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Replaces the grid's wheel scrolling with one SmallChange step of the shared bar, clamped to
    ''' Minimum and Maximum. The grid control is then moved to match.
    ''' </summary>
    Private Sub FMainGrid_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FMainGrid.MouseWheel, _
                                                                                                                     FGridChild1.MouseWheel, _
                                                                                                                     FGridChild2.MouseWheel, _
                                                                                                                     FGridChild3.MouseWheel

        Try
            If Main.isUpdateSize Then UpdateGridHeight(-1, 100000, False)
            If e.Delta > 0 Then
                'один шаг вверх 
                FVScrollBar.Value = Math.Max(FVScrollBar.Minimum, FVScrollBar.Value - FVScrollBar.SmallChange)
            Else
                'один шаг вниз 
                FVScrollBar.Value = Math.Min(FVScrollBar.Maximum, FVScrollBar.Value + FVScrollBar.SmallChange)
            End If
            FMainGridControl.Location = New System.Drawing.Point(FMainGridControl.Location.X, -1 * FVScrollBar.Value)

            ' Marking the DX mouse event as handled stops the view from also scrolling itself.
            TryCast(e, DevExpress.Utils.DXMouseEventArgs).Handled = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Gives a newly opened detail view the parent's horizontal offset so the columns stay aligned.
    ''' </summary>
    Private Sub FMainGrid_MasterRowExpanded(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomMasterRowEventArgs) Handles FGridChild2.MasterRowExpanded, _
                                                                                                                                               FMainGrid.MasterRowExpanded, _
                                                                                                                                        FGridChild1.MasterRowExpanded

        Dim t As GridView = TryCast(sender, GridView)
        Dim l As Integer = t.LeftCoord
        Dim gv As GridView = DirectCast(t.GetDetailView(e.RowHandle, e.RelationIndex), GridView)
        If Not gv Is Nothing Then
            SetLeftCoord(gv, l)
            ExpandDetails(gv)
            ' A pending iRowIndex and iRowLevel pair is used once. The row is focused only in the
            ' detail view whose Tag matches iRowLevel. Both values are then reset to -1, so later
            ' expansions do not refocus it.
            If iRowIndex >= 0 And gv.Tag = iRowLevel Then
                gv.FocusedRowHandle = gv.GetRowHandle(iRowIndex)
                gv.FocusedColumn = gv.Columns("Name")
                iRowIndex = -1
                iRowLevel = -1
                gv.ShowEditor()
            End If
            ' An unlimited DetailHeight lets the detail view show all its rows. Vertical scrolling
            ' is left to FVScrollBar.
            gv.DetailHeight = Integer.MaxValue
        Else
            ' When the relation has no detail view, focus and the editor go to the master row
            ' itself.
            t.FocusedRowHandle = e.RowHandle
            t.ShowEditor()
        End If

        CheckMasterRowState(sender, e)

        ' Every expand and collapse changes the total height, so the height is recomputed and the
        ' scroll range is refreshed with it.
        UpdateGridHeight(-1, 100000, True)

    End Sub

    Private Sub FMainGrid_MasterRowCollapsed(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomMasterRowEventArgs) Handles FGridChild2.MasterRowCollapsed, FGridChild1.MasterRowCollapsed, FMainGrid.MasterRowCollapsed
        CheckMasterRowState(sender, e)
        UpdateGridHeight(-1, 100000, True)
    End Sub

    ''' <summary>
    ''' Saves the expand or collapse state only when the user acts from the IsSelect column on a row
    ''' that has details. State is True when the row is collapsed. It is written to the row's
    ''' IsCollapse and to the matching ПланыСтроки row's Свернуть, and only when it differs.
    ''' MasterRowStateChecked is set True only on such a change.
    ''' </summary>
    Private Sub CheckMasterRowState(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CustomMasterRowEventArgs)
        Dim t As GridView = TryCast(sender, GridView)
        Dim State As Boolean = False
        Dim row As DataRow = t.GetDataRow(e.RowHandle)
        If row Is Nothing Then Exit Sub
        If t.FocusedColumn.FieldName <> "IsSelect" Then Exit Sub

        Dim rh As Integer = e.RowHandle
        If t.IsMasterRowEmpty(rh) Then
            Exit Sub
        End If

        If row Is Nothing Then Exit Sub

        Dim rowIsCollapse As Boolean = CBool(GetValueIsDBNull(row.Item("IsCollapse")))
        State = Not t.GetMasterRowExpanded(rh)
        If rowIsCollapse <> State Then
            MasterRowStateChecked = True
            row.Item("IsCollapse") = State
            fRUP.PlanDS.ПланыСтроки.FindByКод(CInt(row.Item("ID"))).Свернуть = State
        End If

    End Sub

    ''' <summary>
    ''' Finds the header column whose field matches the newly focused data column. The header's
    ''' focus then follows the data views, so its focus marker moves.
    ''' </summary>
    Private Sub FMainGrid_FocusedColumnChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) _
                                                Handles FGridChild2.FocusedColumnChanged, _
                                                         FGridChild1.FocusedColumnChanged, _
                                                          FMainGrid.FocusedColumnChanged, FGridChild3.FocusedColumnChanged
        If e.FocusedColumn Is Nothing Then Exit Sub
        Dim cl As BandedGridColumn = FMainGridHeader.Columns(e.FocusedColumn.FieldName)
        If cl Is Nothing Then Exit Sub
        CType(FMainGridHeader, ColumnView).FocusedColumn = cl
    End Sub

    ''' <summary>
    ''' Repaints the old and new focused headers so CustomDrawColumnHeader can move the marker bar.
    ''' </summary>
    Private Sub FMainGridHeader_FocusedColumnChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles FMainGridHeader.FocusedColumnChanged
        If e.PrevFocusedColumn Is Nothing Or e.FocusedColumn Is Nothing Then Exit Sub
        CType(FMainGridHeader, GridView).InvalidateColumnHeader(e.PrevFocusedColumn)
        CType(FMainGridHeader, GridView).InvalidateColumnHeader(e.FocusedColumn)
    End Sub

    ''' <summary>
    ''' Draws the focused header column itself: a 4-pixel dark gray bar near the bottom, then the
    ''' caption over the full bounds. Example: bounds (0,0,100,24) give a bar at (2,16) of size
    ''' 95x4. Handled stops the default drawing of that header.
    ''' </summary>
    Private Sub FMainGridHeader_CustomDrawColumnHeader(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.ColumnHeaderCustomDrawEventArgs) Handles FMainGridHeader.CustomDrawColumnHeader

        If FMainGridHeader.FocusedColumn Is Nothing OrElse e.Info.Column Is Nothing Then
            Return
        End If

        If (e.Info.Column.Name = FMainGridHeader.FocusedColumn.Name) Then

            Dim r As New Rectangle(e.Bounds.X + 2, e.Bounds.Y + e.Bounds.Height - 8, e.Bounds.Width - 5, 4)

            e.Appearance.BackColor = Color.DarkGray
            e.Appearance.FillRectangle(e.Cache, r)

            e.Appearance.DrawString(e.Cache, e.Column.Caption, e.Bounds)

            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets GridView's non-public leftCoord field and calls its non-public DoLeftCoordChanged with
    ''' False through reflection. This avoids the public LeftCoord setter. The open editor is closed
    ''' first.
    ''' </summary>
    Public Sub SetLeftCoord(ByRef view As GridView, ByVal pos As Integer)

        view.CloseEditor()
        GetType(GridView).GetField("leftCoord", _
              System.Reflection.BindingFlags.NonPublic Or _
              System.Reflection.BindingFlags.Instance). _
          SetValue(view, pos)

        GetType(GridView).GetMethod("DoLeftCoordChanged", _
              System.Reflection.BindingFlags.NonPublic Or _
              System.Reflection.BindingFlags.Instance). _
          Invoke(view, New Object() {False})

    End Sub

    ''' <summary>
    ''' Copies one view's horizontal offset to the footer, the header and every GridView of the grid
    ''' control. Scrolling blocks re-entry in case setting the other views raises this handler
    ''' again.
    ''' </summary>
    Private Sub FMainGridFooter_LeftCoordChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMainGridHeader.LeftCoordChanged, _
                                                                                                                FGridChild2.LeftCoordChanged, FGridChild1.LeftCoordChanged, _
                                                                                                                FGridChild3.LeftCoordChanged, FMainGridFooter.LeftCoordChanged, FMainGrid.LeftCoordChanged
        If Scrolling Then Exit Sub
        Scrolling = True
        Dim t As GridView = TryCast(sender, GridView)

        Dim l As Integer = t.LeftCoord
        If Not FMainGridFooter.Equals(t) Then SetLeftCoord(CType(FMainGridFooter, GridView), l)
        If Not FMainGridHeader.Equals(t) Then SetLeftCoord(CType(FMainGridHeader, GridView), l)

        For Each bv As BaseView In FMainGrid.GridControl.Views
            Dim v As GridView = TryCast(bv, GridView)
            If Not v Is Nothing Then
                If Not v.Equals(t) Then SetLeftCoord(v, l)
            End If
        Next
        Scrolling = False
    End Sub

    ''' <summary>
    ''' Scales widths and fonts on the footer, the header and all data views. koef selects the
    ''' direction and size of the step. Example: koef=1 turns a width of 100 into 125 and a font of
    ''' 10 into 11.5. koef=-1 turns 125 back into 100 and 11.5 into about 10.005, so one step in and
    ''' one step out nearly cancel. Widths pass through CInt and round to whole pixels.
    ''' </summary>
    Public Sub Zoom(ByVal koef As Integer)
        FMainGridHeader.BeginUpdate()
        ' The string returned by AllGridBeginUpdates must be handed back to AllGridEndUpdates at
        ' the end. Updates begin on the header, the data views and the footer in that order, and
        ' end in the same order.
        Dim FMainBeginUpdateString As String = AllGridBeginUpdates()

        FMainGridFooter.BeginUpdate()

        Dim f1, f2 As Single
        f1 = CSng(0.15 * koef)
        f2 = CSng(0.25 * koef)
        If koef < 0 Then
            f1 = CSng(0.13 * koef)
            f2 = CSng(0.2 * koef)
        End If

        With FMainGridFooter
            For Each col As DevExpress.XtraGrid.Columns.GridColumn In .Columns
                col.Width = CInt(col.Width + col.Width * f2)
                If Not col.ColumnEdit Is Nothing Then
                    col.ColumnEdit.Appearance.Font = New System.Drawing.Font(col.ColumnEdit.Appearance.Font.FontFamily, col.ColumnEdit.Appearance.Font.Size + col.ColumnEdit.Appearance.Font.Size * f1)
                End If
            Next
            ' Every appearance object of the view is scaled, not just the row font. Header, footer
            ' and data rows then grow together.
            For Each a As AppearanceObject In .Appearance
                a.Font = New Font(a.Font.FontFamily, a.Font.Size + a.Font.Size * f1)
            Next
        End With
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In FMainGridHeader.Columns
            col.Width = CInt(col.Width + col.Width * f2)
            If Not col.ColumnEdit Is Nothing Then
                col.ColumnEdit.Appearance.Font = New System.Drawing.Font(col.ColumnEdit.Appearance.Font.FontFamily, col.ColumnEdit.Appearance.Font.Size + col.ColumnEdit.Appearance.Font.Size * f1)

            End If
        Next
        For Each a As AppearanceObject In FMainGridHeader.Appearance
            a.Font = New Font(a.Font.FontFamily, a.Font.Size + a.Font.Size * f1)
        Next

        For Each bv As BaseView In FMainGrid.GridControl.Views
            Dim v As GridView = TryCast(bv, GridView)
            If Not v Is Nothing Then
                For Each a As AppearanceObject In v.Appearance
                    a.Font = New Font(a.Font.FontFamily, a.Font.Size + a.Font.Size * f1)
                Next
                For Each col As DevExpress.XtraGrid.Columns.GridColumn In v.Columns
                    col.Width = CInt(col.Width + col.Width * f2)
                    If Not col.ColumnEdit Is Nothing Then
                        col.ColumnEdit.Appearance.Font = New System.Drawing.Font(col.ColumnEdit.Appearance.Font.FontFamily, col.ColumnEdit.Appearance.Font.Size + col.ColumnEdit.Appearance.Font.Size * f1)
                    End If
                Next
            End If
        Next

        FMainGridHeader.EndUpdate()
        AllGridEndUpdates(FMainBeginUpdateString, False)
        FMainGridFooter.EndUpdate()
    End Sub

    ''' <summary>
    ''' A new data source changes the row count, so the height is recomputed.
    ''' </summary>
    Private Sub FMainGridControl_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMainGridControl.DataSourceChanged
        UpdateGridHeight(-1, 100000, False)
    End Sub
    ''' <summary>
    ''' Moves the grid control by the bar's new value. The height is refreshed first when
    ''' Main.isUpdateSize asks for it.
    ''' </summary>
    Private Sub FVScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles FVScrollBar.Scroll
        If Main.isUpdateSize Then UpdateGridHeight(-1, 100000, False)
        FMainGridControl.Location = New System.Drawing.Point(FMainGridControl.Location.X, -1 * e.NewValue)
    End Sub

End Class
