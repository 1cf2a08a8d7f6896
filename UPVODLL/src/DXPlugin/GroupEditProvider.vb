' Lets users type values straight into level-1 group rows of a DevExpress GridView.
' EnableGroupEditing hooks the view's group-row drawing, mouse, scroll and resize events. Mouse
' moves compute a hot-track rectangle over the "Наименование" or "КоличествоСтудентов" cell of
' such a row, and drawing paints an editor image there when hover display is on. A left click,
' single or double per SingleClick, puts a real TextEdit on that rectangle. Enter or validation
' writes the value into the group's child rows through SetValues, while Escape, scrolling and
' resizing hide the editor without writing; DisableGroupEditing undoes all of this.
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Drawing

Namespace DXPlugin
Public Class GroupEditProvider
    Private view As GridView
    ''' <summary>
    ''' Caches keyed by the runtime type of a column's RealColumnEdit, so columns sharing an editor
    ''' type share one entry; each is filled lazily and emptied only by DisableGroupEditing.
    ''' </summary>
    Private editors As Dictionary(Of Type, BaseEdit)
    Private painters As Dictionary(Of Type, BaseEditPainter)
    Private info As Dictionary(Of Type, BaseEditViewInfo)
    ''' <summary>
    ''' Screen area of the editable cell under the mouse, or Rectangle.Empty; it is the hover
    ''' drawing area, the click target and the editor bounds at once, which is why OnMouseMove keeps
    ''' it current.
    ''' </summary>
    Private hotTrackRectangle_Renamed As Rectangle
    Private groupEdit As BaseEdit
    Private showGroupEditorOnMouseHover_Renamed As Boolean = False
    Private singleClick_Renamed As Boolean = False
    Private RUP As CRUP = Nothing

    Public Sub New(ByVal view As GridView)
        Me.view = view
        Me.painters = New Dictionary(Of Type, BaseEditPainter)()
        Me.editors = New Dictionary(Of Type, BaseEdit)()
        Me.info = New Dictionary(Of Type, BaseEditViewInfo)()
        hotTrackRectangle_Renamed = Rectangle.Empty
    End Sub

    Public Property ShowGroupEditorOnMouseHover As Boolean
        Get
            Return showGroupEditorOnMouseHover_Renamed
        End Get
        Set(ByVal value As Boolean)
            If showGroupEditorOnMouseHover_Renamed <> value Then
                showGroupEditorOnMouseHover_Renamed = value
            End If
        End Set
    End Property
    Public Property SingleClick As Boolean
        Get
            Return singleClick_Renamed
        End Get
        Set(ByVal value As Boolean)
            If singleClick_Renamed <> value Then
                singleClick_Renamed = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Invalidating both the old and the new rectangle lets the grid erase the previous highlight
    ''' and paint the new one; assigning an equal value causes no repaint.
    ''' </summary>
    Private Property HotTrackRectangle As Rectangle
        Get
            Return hotTrackRectangle_Renamed
        End Get
        Set(ByVal value As Rectangle)
            If hotTrackRectangle_Renamed <> value Then
                view.InvalidateRect(hotTrackRectangle_Renamed)
                view.InvalidateRect(value)
                hotTrackRectangle_Renamed = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Must be balanced by DisableGroupEditing, which removes exactly these five handlers.
    ''' </summary>
    Public Sub EnableGroupEditing(ByVal RUP As CRUP)
        Me.RUP = RUP

        AddHandler view.CustomDrawGroupRow, AddressOf OnCustomDrawGroupRow
        AddHandler view.MouseDown, AddressOf OnMouseDown
        AddHandler view.MouseMove, AddressOf OnMouseMove
        AddHandler view.TopRowChanged, AddressOf OnTopRowChanged
        AddHandler view.GridControl.Resize, AddressOf OnGridControlResize
    End Sub
    ''' <summary>
    ''' Hides without saving because the editor's bounds were computed for the layout before the
    ''' resize; the scroll handler below does the same for a top-row change.
    ''' </summary>
    Private Sub OnGridControlResize(ByVal sender As Object, ByVal e As EventArgs)
        HideGroupEditor(Me.groupEdit, False)
    End Sub
    Private Sub OnTopRowChanged(ByVal sender As Object, ByVal e As EventArgs)
        HideGroupEditor(Me.groupEdit, False)
    End Sub
    Private Sub OnMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim hi As GridHitInfo = view.CalcHitInfo(e.Location)
        ' Only group rows at level 1 qualify; any other hit clears the rectangle, which also turns
        ' off the hover drawing.
        If hi.HitTest = GridHitTest.RowGroup AndAlso view.IsGroupRow(hi.RowHandle) AndAlso view.GetRowLevel(hi.RowHandle) = 1 Then
            Dim info As GridViewInfo = TryCast(view.GetViewInfo(), GridViewInfo)
            Dim groupInfo As GridGroupRowInfo = TryCast(info.GetGridRowInfo(hi.RowHandle), GridGroupRowInfo)
            Dim column As GridColumn = info.GetNearestColumn(e.Location)
            If column.FieldName = "Наименование" Or column.FieldName = "КоличествоСтудентов" Then
                Dim columnInfo As GridColumnInfoArgs = info.ColumnsInfo(column)
                ' In the first visible column the area starts 2 px right of the expand button and
                ' runs to the column's right edge: button right 30, column X 0 and width 150 give
                ' X 32 and width 118, ending at 150.
                If column.VisibleIndex = 0 Then
                    HotTrackRectangle = New Rectangle(groupInfo.ButtonBounds.Right + 2, groupInfo.Bounds.Y, (columnInfo.Bounds.Width + columnInfo.Bounds.X) - groupInfo.ButtonBounds.Right - 2, groupInfo.Bounds.Height)
                Else
                    ' Other columns get a 2 px inset from their left edge: column X 200 and width
                    ' 100 give X 202 and width 98, still ending at 300.
                    HotTrackRectangle = New Rectangle(columnInfo.Bounds.X + 2, groupInfo.Bounds.Y, columnInfo.Bounds.Width - 2, groupInfo.Bounds.Height)
                End If
            Else
                HotTrackRectangle = Rectangle.Empty
            End If
        Else
            HotTrackRectangle = Rectangle.Empty
        End If
    End Sub
    Private Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim hi As GridHitInfo = view.CalcHitInfo(e.Location)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A click counts only inside the current hot-track rectangle; SingleClick picks
            ' whether one or two clicks open the editor.
            If HotTrackRectangle.Contains(e.Location) Then
                If (SingleClick AndAlso e.Clicks = 1) OrElse (Not SingleClick AndAlso e.Clicks = 2) Then
                    ' Focusing the group row is required because SetValues later finds the group
                    ' through FocusedRowHandle.
                    view.FocusedRowHandle = hi.RowHandle
                    Dim info As GridViewInfo = TryCast(view.GetViewInfo(), GridViewInfo)
                    Dim column As GridColumn = info.GetNearestColumn(e.Location)
                    ShowGroupEditor(column)
                    ' Marking the event handled keeps the grid from also processing this click on
                    ' the group row.
                    DevExpress.Utils.DXMouseEventArgs.GetMouseArgs(e).Handled = True
                End If
            End If
        End If
    End Sub
    Private Sub ShowGroupEditor(ByVal column As GridColumn)
        ' The editor is reused, placed on the hot-track rectangle and tagged with the field name
        ' that SetValues dispatches on; Select gives it focus so that leaving it raises Validated.
        groupEdit = GetGroupEditor(column)
        groupEdit.Visible = True
        groupEdit.Bounds = HotTrackRectangle
        groupEdit.Tag = column.FieldName
        groupEdit.Select()
    End Sub
    Private Function GetGroupEditor(ByVal column As GridColumn) As BaseEdit
        ' The cache key is the column editor's type, but the created control is always a TextEdit;
        ' its parent is the GridControl so it floats over the grid, and its two handlers are
        ' attached once, at creation.
        Dim T As Type = column.RealColumnEdit.[GetType]()
        If editors.ContainsKey(T) Then
            Return editors(T)
        Else
            Dim Edit As BaseEdit = New TextEdit()
            Edit.Parent = view.GridControl
            AddHandler Edit.KeyDown, AddressOf OnGroupEditKeyDown
            AddHandler Edit.Validated, AddressOf OnGroupEditValidated
            editors.Add(T, Edit)
            Return Edit
        End If
    End Function
    Private Sub OnGroupEditKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim edit As BaseEdit = TryCast(sender, BaseEdit)

        ' Enter commits and Escape discards; both mark the key handled.
        If e.KeyData = Keys.Enter Then
            HideGroupEditor(edit, True)
            e.Handled = True
        End If

        If e.KeyData = Keys.Escape Then
            HideGroupEditor(edit, False)
            e.Handled = True
        End If
    End Sub
    Private Sub HideGroupEditor(ByVal edit As BaseEdit, ByVal updateValues As Boolean)
        ' A missing or already hidden editor is ignored, so when Enter hides it and focus then
        ' leaves, the later Validated call writes nothing a second time.
        If edit IsNot Nothing AndAlso edit.Visible Then

            ' Values are written only if the user changed them, the value is not Nothing and the
            ' caller asked for it; the editor is cleared and hidden in every case.
            If edit.IsModified AndAlso edit.EditValue IsNot Nothing Then
                If updateValues Then
                    SetValues(edit)
                End If
            End If
            edit.EditValue = Nothing
            edit.Visible = False
        End If
    End Sub
    Private Sub OnGroupEditValidated(ByVal sender As Object, ByVal e As EventArgs)
        Dim edit As BaseEdit = TryCast(sender, BaseEdit)
        HideGroupEditor(edit, True)
    End Sub
    Private Sub SetValues(ByVal edit As BaseEdit)
        Dim GroupRowHandle As Integer = view.FocusedRowHandle
        ' FocusedRowHandle is the group row set in OnMouseDown, and the Tag holds the field name
        ' set in ShowGroupEditor.
        Dim ChildRowsCount As Integer = view.GetChildRowCount(GroupRowHandle)
        Dim ColumnField As String = edit.Tag.ToString

        Select Case ColumnField
            Case "Наименование"
                ' The name value goes only to the group's first child row.
                Dim RowHandle As Integer = view.GetChildRowHandle(GroupRowHandle, 0)
                view.SetRowCellValue(RowHandle, ColumnField, edit.EditValue)
            Case "КоличествоСтудентов"
                ' The count goes to every child row, but only when numeric: typing 25 in a group
                ' with 3 children sets all three to 25, typing text changes none, and a group with
                ' no children runs no loop.
                Dim EditValueIsnum As Boolean = IsNumeric(edit.EditValue)
                If EditValueIsnum Then 'Значение должно быть обязательно число
                    For TempIndex As Integer = 0 To ChildRowsCount - 1
                        Dim RowHandle As Integer = view.GetChildRowHandle(GroupRowHandle, TempIndex)
                        view.SetRowCellValue(RowHandle, ColumnField, edit.EditValue)
                    Next
                End If
        End Select

    End Sub
    Private Sub OnCustomDrawGroupRow(ByVal sender As Object, ByVal e As RowObjectCustomDrawEventArgs)
        ' Drawing happens only with hover display on and when the hot-track rectangle's top-left
        ' lies inside this row, so only the hovered row is redrawn; Handled stops the grid from
        ' drawing it again.
        If ShowGroupEditorOnMouseHover Then
            If HotTrackRectangle <> Rectangle.Empty Then
                Dim RowRectangle As Rectangle = (e.Info.Bounds)
                If RowRectangle.Contains(HotTrackRectangle.Location) Then
                    DrawGroupRow(e)
                    DrawGroupEditor(e)
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    Private Sub DrawGroupEditor(ByVal e As RowObjectCustomDrawEventArgs)
        ' Uses the column's own editor painter and view info, so the hover image matches that
        ' editor type even though the real editor is a TextEdit; the row background is filled
        ' first to cover the group text underneath.
        Dim info As GridViewInfo = TryCast(view.GetViewInfo(), GridViewInfo)
        Dim column As GridColumn = info.GetNearestColumn(HotTrackRectangle.Location)
        Dim editPainter As BaseEditPainter = GetGroupEditPainter(column)
        Dim editInfo As BaseEditViewInfo = GetGroupEditViewInfo(column)
        ' The shared view info gets new bounds on every draw, overwriting whatever it held for an
        ' earlier row.
        editInfo.Bounds = HotTrackRectangle
        editInfo.CalcViewInfo(e.Graphics)
        e.Graphics.FillRectangle(info.PaintAppearance.Row.GetBackBrush(e.Cache), HotTrackRectangle)
        editPainter.Draw(New ControlGraphicsInfoArgs(editInfo, e.Cache, HotTrackRectangle))
    End Sub
    Private Sub DrawGroupRow(ByVal e As RowObjectCustomDrawEventArgs)
        ' Draws the normal group row first so the editor image painted afterwards sits on top of
        ' it.
        e.Appearance.FillRectangle(e.Cache, e.Bounds)
        e.Painter.DrawObject(e.Info)
    End Sub
    Private Function GetGroupEditPainter(ByVal col As GridColumn) As BaseEditPainter
        ' Creates the painter on first use for an editor type and returns the cached one
        ' afterwards; GetGroupEditViewInfo below does the same for view infos.
        Dim T As Type = col.RealColumnEdit.[GetType]()
        If painters.ContainsKey(T) Then
            Return painters(T)
        Else
            painters.Add(T, col.RealColumnEdit.CreatePainter())
            Return painters(T)
        End If
    End Function
    Private Function GetGroupEditViewInfo(ByVal col As GridColumn) As BaseEditViewInfo
        Dim T As Type = col.RealColumnEdit.[GetType]()
        If info.ContainsKey(T) Then
            Return info(T)
        Else
            info.Add(T, col.RealColumnEdit.CreateViewInfo())
            Return info(T)
        End If
    End Function

    Public Sub DisableGroupEditing()
        ' Detaches and disposes every cached editor, clears the caches and sets the rectangle
        ' field directly, skipping the invalidation in HotTrackRectangle, then removes the
        ' handlers; a later EnableGroupEditing builds fresh editors.
        For Each Edit As BaseEdit In editors.Values
            Edit.Parent = Nothing
            RemoveHandler Edit.Validated, AddressOf OnGroupEditValidated
            RemoveHandler Edit.KeyDown, AddressOf OnGroupEditKeyDown
            Edit.Dispose()
        Next Edit
        hotTrackRectangle_Renamed = Rectangle.Empty
        editors.Clear()
        painters.Clear()
        info.Clear()
        RemoveHandler view.CustomDrawGroupRow, AddressOf OnCustomDrawGroupRow
        RemoveHandler view.MouseDown, AddressOf OnMouseDown
        RemoveHandler view.MouseMove, AddressOf OnMouseMove
        RemoveHandler view.TopRowChanged, AddressOf OnTopRowChanged
        RemoveHandler view.GridControl.Resize, AddressOf OnGridControlResize
    End Sub
End Class
End Namespace
