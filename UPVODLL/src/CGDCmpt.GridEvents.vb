' Event handlers for a competence tree list (fTlCmpList) and two grids (the fGridList master view
' and the fGridObject detail view) that edit the ПланыКомпетенции table of RUP.PlanDS. Cell edits
' are written into the matching data rows. Index edits renumber rows and raise the
' RUP.needToUpdate… flags. The double-click handlers read needToUpdateCmpt_DistrCmpt after a
' competence card closes to decide whether to rebuild the tree node or refresh the grid. When AOC
' is on, name edits run a spelling check and store the result in IsOrphoError, which the grid's
' custom drawing and context menu then read.
Imports DevExpress.XtraEditors

Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Imports SOLBEFEN.[Global]
Imports SOLBEFEN.dsSOLBEFEN

Partial Public Class CGDCmpt

#Region "Обработчики события объекта fTl TreeList"
   
    ''' <summary>
    ''' Decides per cell whether the tree may open an editor. Cancel starts at False, so a cell
    ''' stays editable unless one of the rules below matches.
    ''' </summary>
    Private Sub fTlCmpList_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fTlCmpList.ShowingEditor
        Dim myTree As TreeList = TryCast(sender, TreeList)
        e.Cancel = False
        If myTree.FocusedNode.Tag = "{DV}" Then
            e.Cancel = True
        End If
        ' AndAlso binds tighter than OrElse, so edits are cancelled in these cases. On {Cmpt}
        ' nodes: the two indicator and criteria columns, and Примечание unless the row is
        ' WorldSkill or its code starts with "ПК". On {Indicator} nodes: Примечание, under the
        ' same test applied to the parent. Also ШифрКомпетенции unless IndicatorMode is 5, any
        ' {Object} node, and the Тип column. Example: code "ПК-1.2" gives InStr = 1, so the note
        ' stays editable; "ОК-3" gives 0, so it is locked.
        If myTree.FocusedNode.Tag = "{Cmpt}" AndAlso (myTree.FocusedColumn.FieldName = _
            "ПромежуточныйИндикатор" OrElse myTree.FocusedColumn.FieldName = _
            "КритерииОценивания" OrElse myTree.FocusedColumn.FieldName = "Примечание" AndAlso _
            (Not (GetValueIsDBNull(myTree.FocusedNode("Тип")) = CmptType.WorldSkill OrElse InStr(Trim(myTree.FocusedNode("ШифрКомпетенции")), "ПК") = 1))) _
            OrElse myTree.FocusedNode.Tag = "{Indicator}" AndAlso myTree.FocusedColumn.FieldName = _
            "Примечание" AndAlso _
            (Not (GetValueIsDBNull(myTree.FocusedNode.ParentNode("Тип")) = CmptType.WorldSkill OrElse InStr(Trim(myTree.FocusedNode.ParentNode("ШифрКомпетенции")), "ПК") = 1)) _
            OrElse myTree.FocusedColumn.FieldName = "ШифрКомпетенции" _
            AndAlso Not RUP.IndicatorMode = 5 _
            OrElse myTree.FocusedNode.Tag = "{Object}" _
            OrElse myTree.FocusedColumn.FieldName = "Тип" Then
            e.Cancel = True
        End If

    End Sub

    Private Sub fTlCmpList_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles fTlCmpList.CellValueChanged
        Dim RowCmpt As ПланыКомпетенцииRow

        If e.Node Is Nothing = False Then
            ' The node's ID column holds the Код key, so the edited node is matched to its
            ' ПланыКомпетенции row. Nodes with no matching row are ignored.
            RowCmpt = RUP.PlanDS.ПланыКомпетенции.FindByКод(e.Node.Item("ID"))
            If RowCmpt Is Nothing = False Then

                Try
                    ' The edited column's value is copied into the same-named DataRow column. The
                    ' index is stored as a string; other values are stored as the editor produced
                    ' them.
                    RowCmpt(e.Column.FieldName) = _
                    If(e.Column.FieldName = "ШифрКомпетенции", e.Value.ToString, e.Value)

                    If e.Column.FieldName = "ШифрКомпетенции" Then

                        Dim IndicatorMode As Integer
                        Try
                            ' IndicatorMode comes from the first ПараметрыПлана row. If that read
                            ' fails it stays 0, which counts as "not 5" below.
                            IndicatorMode = RUP.PlanDS.ПараметрыПлана.Select()(0)("IndicatorMode")
                        Catch exept As Exception
                            ' Если ошибка то структуру индикаторов вообще не выводить
                        End Try

                        ' A top-level competence (no КодРодителя) outside mode 5 gets its
                        ' indicators renumbered, its node refreshed and all three refresh flags
                        ' raised. A child row in mode 5 only mirrors its new index into Шифр. Any
                        ' other combination changes nothing more.
                        If IsDBNull(RowCmpt("КодРодителя")) = True AndAlso Not IndicatorMode = 5 Then
                            RUP.ModulPlan.UpdateIndexIndicator(RUP.PlanDS, RowCmpt, False)

                            Me.UpdateIndexNode(e.Node)
                            RUP.needToUpdatePlan_Competence = True
                            RUP.needToUpdateCmpt_DistrCmpt = True
                            RUP.needToUpdateCmpt_CmptPS = True
                        ElseIf IsDBNull(RowCmpt("КодРодителя")) = False AndAlso IndicatorMode = 5 Then
                            RowCmpt("Шифр") = RowCmpt(e.Column.FieldName)
                        End If
                    ElseIf e.Column.FieldName = "Наименование" AndAlso AOC Then
                        ' The name is re-checked for spelling, and the result goes to both the row
                        ' and the node so the two agree.
                        Dim bhasError As Boolean = HasOrphoError(GetStrValueIsDBNull(RowCmpt("Наименование")).ToString, False)
                        RowCmpt("IsOrphoError") = bhasError
                        e.Node.SetValue("IsOrphoError", bhasError)
                    End If
                Catch exept As Exception
                    MessageBox.Show(exept.Message, "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' On any failure the node cell is reset from the row, so the tree shows the
                    ' value the data actually holds.
                    e.Node.SetValue(e.Column, RowCmpt(e.Column.FieldName))
                End Try
            End If
        End If
    End Sub


    Private Sub fTlCmpList_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles fTlCmpList.ValidatingEditor
        If fTlCmpList.FocusedColumn.FieldName = "Наименование" Then
            ' Names are normalised by TrueStringShort before the value is committed, so
            ' CellValueChanged sees the processed text.
            e.Value = TrueStringShort(e.Value, True)
        End If
    End Sub
    Private Sub fTlCmpList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fTlCmpList.DoubleClick
        ' Вызывает карточку компетенции, которая сдержит индикатор и осязательный элемент при структуре компетенция-индикатор-эл. К.
        Dim Mytree As TreeList = TryCast(sender, TreeList)
        Dim CurNode As TreeListNode = Mytree.FocusedNode
        If CurNode Is Nothing Then Exit Sub
        Dim curTag As String = GetStrValueIsDBNull(CurNode.Tag)
        Dim row_ПланыКомпетенции As DataRow = Nothing

        If curTag <> "{VD}" Then
            ' With TypeWorkIndicator 2 an indicator opens its own card. In all other cases the
            ' parent's card opens, and CurNode moves to the parent so that node is the one rebuilt
            ' afterwards. A node without a parent opens nothing.
            If curTag = "{Indicator}" And RUP.TypeWorkIndicator = 2 Then
                row_ПланыКомпетенции = RUP.PlanDS.ПланыКомпетенции.FindByКод(CurNode.Item("ID"))
            Else
                If Not CurNode.ParentNode Is Nothing Then
                    row_ПланыКомпетенции = RUP.PlanDS.ПланыКомпетенции.FindByКод(CurNode.ParentNode.Item("ID"))
                    CurNode = CurNode.ParentNode
                End If
            End If

            If Not row_ПланыКомпетенции Is Nothing Then
                Dim bExpanded As Boolean
                ' Card title is the index, then the parent index in brackets for indicators when
                ' IndicatorMode is 1, then the name. Example: "ИПК-1.1" under "ПК-1" gives
                ' "ИПК-1.1(ПК-1) Name".
                PDes.DCmpt.CmptCard(row_ПланыКомпетенции("Код"), row_ПланыКомпетенции("ШифрКомпетенции") & If(curTag = "{Indicator}", If(RUP.IndicatorMode = 1, "(" & row_ПланыКомпетенции("ШифрРодителя") & ")", ""), "") & " " & GetStrValueIsDBNull(row_ПланыКомпетенции("Наименование")))
                If RUP.needToUpdateCmpt_DistrCmpt Then
                    ' Expanded state is captured before UpdateNodeCmpt rebuilds the node and is
                    ' reapplied afterwards.
                    bExpanded = CurNode.Expanded
                    Me.UpdateNodeCmpt(Mytree, CurNode)
                    If bExpanded Then CurNode.Expand()
                End If
            End If

        End If
    End Sub
#End Region
#Region "Обработчики события объекта fGridObject"

    Private Sub fGridObject_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles fGridObject.CustomColumnDisplayText
        If e.Column.FieldName = "Индекс" AndAlso e.Value IsNot Nothing AndAlso e.Value.ToString.Contains(" ") Then
            ' Only the displayed text loses its spaces; the stored Индекс value is unchanged.
            e.DisplayText = e.Value.ToString.Replace(" ", "")
        End If
    End Sub

    Private Sub fGridObject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fGridObject.Click
        ' Это для того чтобы при клике на число активного потока уходил фокус с
        ' предыдущего грида, если до этого он в него не попал, так как клик происходил
        Dim GridView As GridView = TryCast(sender, GridView)
        ' The clicked detail view's SourceRowHandle is the master row that owns it, so that same
        ' row gets focus in GridList.
        Dim sourceRowHanle As Integer = GridView.SourceRowHandle
        ' The master view takes focus, and the row that owns the clicked detail view becomes
        ' GridList's focused row.
        GridView.GridControl.FocusedView = GridList
        GridList.FocusedRowHandle = sourceRowHanle
    End Sub

#End Region
#Region "Обработчики событий объекта fGridList, fGridFsTop, fGridEmployment"

    Private Sub fGridList_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles fGridList.CellValueChanged
        Dim Myview As GridView = TryCast(sender, GridView)

        Dim myRow As DataRow = Myview.GetDataRow(e.RowHandle)
        ' Если сейчас сменили индекс, то 
        ' 1) увеличиваем счетчик существующих индексов
        If e.Column.FieldName = "ШифрКомпетенции" Then
            ' An empty index is rejected. The warning is skipped for a detached row (one not yet
            ' added to the table), and the pending row edit is cancelled in both cases.
            If myRow("ШифрКомпетенции") = "" Then
                If Not myRow.RowState = DataRowState.Detached Then
                    MessageBox.Show("Индекс компетенции не может быть пустой строкой.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Myview.CancelUpdateCurrentRow()
            Else
                Dim Decompos() As String = Split(myRow("ШифрКомпетенции"), "-")
                If Decompos.Length > 1 Then
                    For Each Sim As String In Decompos
                        If IsNumeric(Sim) Then
                            Dim myInt As Integer = CInt(Sim)
                        End If
                    Next
                End If

                ' The index is mirrored into Шифр and the row is tied to the current plan.
                myRow("Шифр") = myRow("ШифрКомпетенции")
                myRow("КодПлана") = RUP.MyPlanRow.Код
                ' Номер continues the numbering of top-level competences (no parent, no activity
                ' kind). Example: a current maximum of 7 gives 8; an empty set yields DBNull,
                ' which gives 1.
                Dim myRes As Object = RUP.PlanDS.ПланыКомпетенции.Compute("Max(" & "Номер" & ")", "КодРодителя is null and КодВидаДеятельности is null")
                If Not IsDBNull(myRes) Then
                    myRow("Номер") = Convert.ToInt32(myRes) + 1
                Else
                    myRow("Номер") = 1
                End If
                If myRow.RowState = DataRowState.Detached Then
                    ' A new row exists only detached until a valid index is entered; this is where
                    ' it joins the table.
                    RUP.PlanDS.ПланыКомпетенции.Rows.Add(myRow)
                End If

                RUP.needToUpdatePlan_Competence = True
                RUP.needToUpdateCmpt_DistrCmpt = True
                RUP.needToUpdateCmpt_CmptPS = True
            End If
        Else
            ' Non-index edits are committed first. When AOC is on, the spelling flag is then
            ' recomputed from the name, whichever column changed.
            myRow.EndEdit()
            If AOC Then
                myRow("IsOrphoError") = HasOrphoError(GetStrValueIsDBNull(myRow("Наименование")).ToString, False)
            End If
        End If

    End Sub

    Private Sub fGridList_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles fGridList.ValidatingEditor
        ' Здесь удаляются пробелы вначале и в конце строки.
        ' При этом курсор "прыгает" в начало строки
        If fGridList.FocusedColumn.FieldName = "Наименование" Then
            e.Value = TrueStringShort(e.Value, True)
        End If
    End Sub
    Private Sub fGridList_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles fGridList.CustomDrawCell
        Dim myView As GridView = TryCast(sender, GridView)
        Dim Myrow As DataRow = myView.GetDataRow(e.RowHandle)
        ' In the first visible column, the expand button is hidden for rows whose disciplines
        ' relation has no detail rows.
        If e.Column.VisibleIndex = 0 And myView.IsMasterRowEmptyEx(e.RowHandle, myView.GetRelationIndex(e.RowHandle, "FK_ПланыКомпетенцииДисциплины_ПланыНовыеКомпетенции")) Then

            TryCast(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
        If Not Myrow Is Nothing Then
            ' Names flagged with spelling errors get a salmon background inset by one pixel. The
            ' text is drawn over it, and Handled suppresses the default painting.
            If e.Column.FieldName = "Наименование" And GetValueIsDBNull(Myrow("IsOrphoError")) Then
                Dim pictureRect As Rectangle = e.Bounds
                pictureRect.Inflate(-1, -1)           'adjust rectangle for correct image draw
                e.Graphics.FillRectangle(Brushes.LightSalmon, pictureRect)
                e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds)
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub fGridList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fGridList.DoubleClick, fGridObject.DoubleClick
        ' Вызывает карточку компетенции, которая сдержит индикатор и осязательный элемент при структуре компетенция-индикатор-эл. К.
        Dim myView As GridView = TryCast(sender, GridView)
        Dim myRow As DataRow = myView.GetFocusedDataRow()
        If myRow Is Nothing Then Exit Sub
        ' GridList rows carry their own Код. Object-grid rows point to the competence through
        ' КодКомпетенции instead.
        If myView.Equals(Me.GridList) Then
            Me.CmptCard(myRow("Код"), myRow("ШифрКомпетенции") & " " & _
                                            GetStrValueIsDBNull(myRow("Наименование")))
        Else
            ' When the plan parameter FlagCmptParentByChilds is set, rows of type Object open no
            ' card.
            If GetValueIsDBNull(RUP.PlanParamRow("FlagCmptParentByChilds")) And myRow("ТипОбъекта") = TypeObject.Object Then Exit Sub
            Me.CmptCard(myRow("КодКомпетенции"), myRow("ШифрКомпетенции") & " " & _
                                            GetStrValueIsDBNull(myRow("Наименование")))
        End If

        ' The row handle is taken from the focused data source row, so the same master row can be
        ' expanded again after RefreshData.
        Dim index As Integer = myView.GetRowHandle(myView.GetFocusedDataSourceRowIndex())

        If myPlanMod.RUP.needToUpdateCmpt_DistrCmpt Then
            myView.RefreshData()
            myView.ExpandMasterRow(index)
        End If

    End Sub

    Private Sub fGridList_MasterRowEmpty(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.MasterRowEmptyEventArgs) Handles fGridList.MasterRowEmpty
        If fGridList.GetRelationName(e.RowHandle, e.RelationIndex) = "FK_ПланыКомпетенции_ПланыКомпетенцииПрофСтандарты" Then
            ' The professional-standards relation is always reported empty, so that detail never
            ' expands from this view.
            e.IsEmpty = True
        End If
    End Sub
    Private Sub fGridList_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles fGridList.PopupMenuShowing
        ' Контекстное меню для наименования осязательного элемента компетенции
        Dim myView As GridView = TryCast(sender, GridView)
        If myView.FocusedColumn.FieldName = "Наименование" AndAlso Not e.Menu Is Nothing Then
            ' The in-place editor is opened so the simulated keystrokes go into its text.
            myView.ShowEditor()
            Dim myEditor As BaseEdit = myView.ActiveEditor
            If Not myEditor Is Nothing Then
                Dim pt As Point = e.Point
                ' bTop is true when the click falls in the left half of the editor.
                Dim bTop = pt.X < myEditor.Bounds.X + myEditor.Bounds.Width \ 2
                ' Выделяем текст в редакторе в зависимости от точки клика мыши с расчетом на то, что клик не приведет к сдвигу позиции курсора в редакторе
                System.Windows.Forms.SendKeys.SendWait(If(bTop, "^+{Right}", "^+{Left}"))
                System.Windows.Forms.SendKeys.SendWait(If(bTop, "{Right}", "{Left}"))
                System.Windows.Forms.SendKeys.SendWait(If(bTop, "{Left}", "{Right}"))
                System.Windows.Forms.SendKeys.SendWait(If(bTop, "^+{Left}", "^+{Right}"))

                ' The old suggestion items are cleared. A spelling menu is built only for flagged
                ' names while NotOrpho is off. The flag is cleared if the name now passes the
                ' check.
                PDes.DPlanModule.ClearMenuPlan(e.Menu)
                If myView.GetFocusedDataRow.Item("IsOrphoError") And Not NotOrpho Then
                    PDes.DPlanModule.CreateMenu(e.Menu, GetStrValueIsDBNull(myView.GetFocusedDataRow.Item("Наименование")))
                    If Not HasOrphoError(GetStrValueIsDBNull(myView.GetFocusedDataRow.Item("Наименование")).ToString, False) Then
                        myView.GetFocusedDataRow.Item("IsOrphoError") = False
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub fGridList_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles fGridList.RowCellStyle
        Dim myView As GridView = TryCast(sender, GridView)
        Dim Myrow As DataRow = myView.GetDataRow(e.RowHandle)
        ' Pale green is the default. White marks exactly the cells that fGridList_ShowingEditor
        ' refuses to edit.
        e.Appearance.BackColor = cPaleGreen
        ' Rows with no data row (Myrow Is Nothing) are white except in the index column. For a
        ' data row, only Примечание turns white, and only when the row is neither WorldSkill nor
        ' coded "ПК…". The AndAlso stops Myrow from being read when it is Nothing.
        If ((e.Column.FieldName <> "ШифрКомпетенции" And Myrow Is Nothing) OrElse _
        (e.Column.FieldName = "Примечание" And Not Myrow Is Nothing) AndAlso (Not (GetValueIsDBNull(Myrow("Тип")) = CmptType.WorldSkill OrElse InStr(Trim(Myrow("ШифрКомпетенции")), "ПК") = 1))) Then
            e.Appearance.BackColor = Color.White
        End If
    End Sub

    Private Sub fGridList_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fGridList.ShowingEditor
        Dim myView As GridView = TryCast(sender, GridView)
        Dim Myrow As DataRow = myView.GetFocusedDataRow()
        ' Same test as the cell colouring, so the locked cells are the white ones.
        If ((myView.FocusedColumn.FieldName <> "ШифрКомпетенции" And Myrow Is Nothing) OrElse _
        (myView.FocusedColumn.FieldName = "Примечание" And Not Myrow Is Nothing) AndAlso (Not (GetValueIsDBNull(Myrow("Тип")) = CmptType.WorldSkill OrElse InStr(Trim(Myrow("ШифрКомпетенции")), "ПК") = 1))) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub fGridObject_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles fGridObject.RowCellStyle
        ' The Индекс column is shaded grey on screen only; while flagPrinting is set it keeps the
        ' default background.
        If e.Column.FieldName = "Индекс" And Not flagPrinting Then
            e.Appearance.BackColor = Color.Gainsboro
        End If
    End Sub

    Private Sub fGridList_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles fGridList.FocusedRowChanged
        Dim GridView As GridView = TryCast(sender, GridView)
        Dim Myrow As DataRow = GridView.GetFocusedDataRow()
        ' FocusedHandle is updated only when the focused row is a competence row; other row types
        ' leave it unchanged.
        If TypeOf (Myrow) Is SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow Then
            Me.FocusedHandle = e.FocusedRowHandle
        End If
    End Sub

    Private Sub fGridList_CustomColumnDisplayText(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles fGridList.CustomColumnDisplayText
        ' Здесь заполняется тип деятельности в групповой строке
        If Not e.IsForGroupRow OrElse e.Value Is Nothing OrElse e.Column.FieldName <> "КодВидаДеятельности" Then Exit Sub

        Dim row_ВидыДеятельности As SOLBEFEN.dsSOLBEFEN.ВидыДеятельностиRow = Nothing

        ' An empty key, or a kind not found in ВидыДеятельности, gives an empty caption.
        If e.Value.ToString = "" Then
            e.DisplayText = ""
            Exit Sub
        Else
            row_ВидыДеятельности = RUP.PlanDS.ВидыДеятельности.FindByКод(e.Value)
            If row_ВидыДеятельности Is Nothing Then
                e.DisplayText = ""
            Else
                ' The caption prefix depends on the plan. An OST value of 3.75 outside EduSPO_NPO
                ' gives the task-type label. EduSPO_NPO with kind Тип = 1 gives the
                ' working-profession label. Every other case gives the activity-kind label.
                If RUP.OST = 3.75 AndAlso Not RUP.EduSPO_NPO Then
                    e.DisplayText = "Тип задач профессиональной деятельности: " & row_ВидыДеятельности.Наименование
                ElseIf RUP.EduSPO_NPO AndAlso GetValueIsDBNull(row_ВидыДеятельности("Тип")) = 1 Then
                    e.DisplayText = "Рабочая профессия: " & row_ВидыДеятельности.Наименование
                Else
                    e.DisplayText = "Вид деятельности: " & row_ВидыДеятельности.Наименование
                End If
            End If
        End If
    End Sub
#End Region

End Class
