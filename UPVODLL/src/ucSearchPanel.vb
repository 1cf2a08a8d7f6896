Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class ucSearchPanel
    Private DesRUP As CGD_RUP = Nothing
    Private scl As String = ""
    ''' <summary>
    ''' Matches are stored depth-first, each master row before the matches in its own detail view.
    ''' MoveTo steps through them in this order.
    ''' </summary>
    Private results As New List(Of RowAdress)
    ''' <summary>
    ''' Stays -1 until a search finds something. MoveTo reads it only when results is not empty.
    ''' </summary>
    Private position As Integer = -1

    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

    End Sub
    Public Sub SetParam(ByVal DesRUP As CGD_RUP, ByVal SearchCol As String)
        If Not Me.Width = 500 Or Not Me.Height = 50 Then
            Me.Size = New Size(500, 50)
        End If

        Me.DesRUP = DesRUP
        scl = SearchCol
        txtSearchDisc.Focus()

        'Если текущая таблица не поддерживает такой функционал, очищаем текущие результаты
        If Not MainGrid.Columns(SearchCol) Is Nothing Then
            tsbSearch.Enabled = True
        Else
            results.Clear()
            tsbSearch.Enabled = False
        End If
        UpdateInfo()
    End Sub

    Private ReadOnly Property MainGrid As GridView
        Get
            Return DesRUP.DPlanModule.MainGrid
        End Get
    End Property


    Private Sub txtSearchDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchDisc.Click
        UpdateInfo()
    End Sub

    Private Sub UpdateInfo()
        ' A single match is already focused by Search, so stepping needs at least two.
        tsbNextRes.Enabled = (results.Count > 1)
        tsbPrevRes.Enabled = (results.Count > 1)
        lblSearch.Text = "Найдено: " & If(results.Count > 0, results.Count, "")
    End Sub

    Private Sub btnPlanSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSearch.Click
        Search()
    End Sub

    Private Sub btnCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Visible = False
    End Sub

    Private Sub btnNextRez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNextRes.Click
        MoveTo(1)
    End Sub

    Private Sub btnPredRez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrevRes.Click
        MoveTo(-1)
    End Sub

    Private Sub Search()
        Dim prevcurs As Cursor = DesRUP.Form.Cursor
        DesRUP.Form.Cursor = Cursors.WaitCursor

        results.Clear()
        If txtSearchDisc.Text.Trim = "" Then
            UpdateInfo()
            DesRUP.Form.Cursor = prevcurs
            Exit Sub
        End If

        Dim needupd As Boolean = False
        SearchIn(MainGrid, Nothing, needupd)
        UpdateInfo()

        'Обновляем дерево данных, перемещаемся на первый результат
        If results.Count > 0 Then
            ' The grid is refreshed only if this search expanded a row, so newly opened detail
            ' views are laid out before the first match is shown.
            If needupd Then MainGrid.GridControl.Refresh()
            position = 0
            ShowRow(results(0))
        End If
        DesRUP.Form.Cursor = prevcurs
    End Sub

    Private Sub SearchIn(ByVal mview As DevExpress.XtraGrid.Views.Grid.GridView, ByVal prow As RowAdress, ByRef needupd As Boolean)
        If mview Is Nothing Then Exit Sub
        Dim curh As Integer = 0, det As Integer = 0, i As Integer = -1
        Dim cr As RowAdress = Nothing
        mview.Focus()

        If mview.GroupCount > 0 Then 'Grouping
            ' Group rows have negative handles, so this walks -1, -2, ... until the handle is no
            ' longer valid. Only groups whose first child is a data row (handle 0 or above) are
            ' scanned.
            While mview.IsValidRowHandle(i)
                If mview.GetChildRowHandle(i, 0) > -1 Then
                    For j As Integer = 0 To mview.GetChildRowCount(i) - 1
                        curh = mview.GetChildRowHandle(i, j)
                        ' An address is built for every row, matching or not, because it is the
                        ' parent link for any matches found in that row's detail view.
                        cr = New RowAdress(mview, curh, prow)

                        'В эту строку нужно подставить искомость в строке текущего вида
                        If STrim(mview.GetRowCellDisplayText(curh, mview.Columns(scl)).ToLower).Contains(txtSearchDisc.Text.ToLower) Then
                            results.Add(cr)
                        End If

                        If mview.IsMasterRow(curh) AndAlso Not mview.IsMasterRowEmpty(curh) Then 'Можно развернуть
                            If chkExpandAll.Checked AndAlso mview.CanExpandMasterRow(curh) Then 'Открываем-ка мы его
                                mview.SetMasterRowExpanded(curh, True)
                                needupd = True
                            End If
                            ' Only the detail relation currently shown for the master row is
                            ' searched; other relations of the same row are not visited.
                            det = mview.GetVisibleDetailRelationIndex(curh)
                            SearchIn(mview.GetDetailView(curh, det), cr, needupd)
                        End If
                    Next
                End If
                i -= 1
            End While
        Else 'Normal
            For i = 0 To mview.RowCount - 1
                cr = New RowAdress(mview, i, prow)
                If STrim(mview.GetRowCellDisplayText(i, mview.Columns(scl)).ToLower).Contains(txtSearchDisc.Text.ToLower) Then
                    results.Add(cr)
                End If
                If mview.IsMasterRow(i) AndAlso Not mview.IsMasterRowEmpty(i) Then 'Можно развернуть
                    If chkExpandAll.Checked AndAlso mview.CanExpandMasterRow(i) Then 'Открываем-ка мы его
                        mview.SetMasterRowExpanded(i, True)
                        needupd = True
                    End If
                    det = mview.GetVisibleDetailRelationIndex(i)
                    SearchIn(mview.GetDetailView(i, det), cr, needupd)
                End If
            Next
        End If

    End Sub

    Private Sub MoveTo(ByVal delta As Integer)
        If results.Count = 0 Then Exit Sub
        position += delta
        ' Wraps at both ends. With 3 results, +1 from 2 gives 0 and -1 from 0 gives 2.
        If position < 0 Then position = results.Count - 1
        If position >= results.Count Then position = 0
        ShowRow(results(position))
    End Sub

    Private Sub ShowRow(ByVal addr As RowAdress)
        Dim needupd As Boolean = False
        VisibleAdressView(addr, 0, needupd)
        ' The data may have changed since the search, so the stored handle can be stale even after
        ' the ancestors are opened.
        If Not addr.view.IsValidRowHandle(addr.rowh) Then
            MsgBox("Среди результатов поиска обнаружен несуществующий или недоступный элемент. Рекомендуется перезапустить поиск.")
            Exit Sub
        End If
        If needupd Then MainGrid.GridControl.Refresh()

        'Показываем требуемую строку, выполняем ScrollBar'ы
        addr.view.Focus()
        addr.view.FocusedRowHandle = addr.rowh
        If Not addr.view.ParentView Is Nothing Then
            Dim ri As Views.Grid.ViewInfo.GridRowInfo = TryCast(addr.view.GetViewInfo, Views.Grid.ViewInfo.GridViewInfo).GetGridRowInfo(addr.view.FocusedRowHandle)
            DesRUP.DPlanModule.UpdateScrollBar(addr.view, ri)
        End If

        'Просим войти в режим редактирования по клеточке (не учитывая, что эта клеточка может быть даже
        'и недоступной, хотя вроде бы - это не страшно. стоит только проверять после этого, в фокусе
        'ли строка и, если нет, то просить обновить DataSource грида
        addr.view.FocusedColumn = addr.view.Columns(scl)
        addr.view.ShowEditor()
    End Sub

    'Данная процедура пытается сделать видимой строку adr.rowh в грдиде adr.view после проведения поиска
    '(и выполнения св-ва needupd у найденной строки 
    Private Sub VisibleAdressView(ByVal addr As RowAdress, ByVal iter As Integer, ByRef needupd As Boolean)
        ' Walks up the prow chain to the root. Each ancestor (iter > 0) gets its master row
        ' expanded so the next level's detail view exists; the target row itself (iter 0) is not
        ' expanded.
        If addr.view.IsVisible = False Or addr.view.IsValidRowHandle(addr.rowh) = False Then
            If Not addr.prow Is Nothing Then
                VisibleAdressView(addr.prow, iter + 1, needupd)

                'После отработки предка, делаем простые проверки фокуса
                'Простая проверка: может, у нас после предка, строка с фокусом отобразиться?
                If addr.view.IsValidRowHandle(addr.rowh) And iter > 0 Then
                    addr.view.ExpandMasterRow(addr.rowh)
                    needupd = True
                    Exit Sub
                End If

                'Сложная проверка: строка после предка отобразиться, ноне будучи в текущем гриде.
                'попробуем переключиться на нужную вкладку в текущем гриде.
                'нужно это делать только для 0 итерации, тк для последующих - мы будем крутить в Prow==True
                If Not addr.view.IsValidRowHandle(addr.rowh) AndAlso addr.prow.view.IsMasterRow(addr.prow.rowh) AndAlso Not addr.prow.view.IsMasterRowEmpty(addr.prow.rowh) Then
                    Dim idx As Integer = addr.prow.view.GetVisibleDetailRelationIndex(addr.prow.rowh)
                    Dim mview As DevExpress.XtraGrid.Views.Grid.GridView = CType(addr.prow.view.GetDetailView(addr.prow.rowh, idx), DevExpress.XtraGrid.Views.Grid.GridView)
                    If Not mview Is Nothing AndAlso mview.IsValidRowHandle(addr.rowh) Then
                        ' The stored address is overwritten with the detail view now open under
                        ' the parent, so later steps use this instance.
                        addr.view = mview
                        If iter > 0 Then
                            addr.view.ExpandMasterRow(addr.rowh)
                            needupd = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        ElseIf iter > 0 Then
            'Строка предка видима: разворачиваем её
            addr.view.ExpandMasterRow(addr.rowh)
            needupd = True
        End If
    End Sub

End Class
''' <summary>
''' A row handle within a view, plus the address of the master row whose detail view holds it. prow
''' is Nothing for rows of the main grid.
''' </summary>
Public Class RowAdress
    Public view As GridView = Nothing
    Public rowh As Integer = 0
    Public prow As RowAdress = Nothing

    Public Sub New(ByVal view As GridView, ByVal rowh As Integer, ByVal prow As RowAdress)
        Me.view = view
        Me.rowh = rowh
        Me.prow = prow
    End Sub
End Class
