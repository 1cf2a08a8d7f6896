' Edits the officials attached to one plan in a DevExpress grid, either as a commission (type 1)
' or as an approval/agreement list (type 2 and up), stored as ДолжЛица_Планы rows in the CRUP's
' PlanDS. The constructor sets captions by type, binds the lookups through SetDataSources and then
' narrows the grid through FillData. FillData is called again after cell edits and imports to
' rebuild the filtered view. Grid events add new rows to the table, refuse duplicates, confirm
' deletions and keep one approving row among officials of the same organization. When the protocol
' report template exists, the dialog also reads and writes the plan's order date and number.
Imports DevExpress
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Public Class dlgAttComis

    ''' <summary>
    ''' Source of the plan rows, the dataset and the OOP settings used by every filter in the
    ''' dialog.
    ''' </summary>
    Private myRUP As CRUP = Nothing
    ''' <summary>
    ''' Written into the Тип column of new rows and matched in every filter, so each dialog instance
    ''' sees only the rows of its own type.
    ''' </summary>
    Private type As Integer = 1

    Sub New(rup As CRUP, Optional type As Integer = 1)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' The person editor button is visible only in OfflineDB mode, which matches
        ' ShowPersonManager doing nothing otherwise.
        bEditor.Visible = OfflineDB

        myRUP = rup
        Me.type = type
        ' Type 2 and above relabel the dialog for approval/agreement; any lower type keeps the
        ' commission layout and labels the approval column as chairman.
        If type >= 2 Then
            Text = "Утверждение/согласование"
            gbAttComis.Text = "Согласовано:"
            btnImportComis.Text = "Импорт согласующих из другого плана"

        Else
            clApprove.Caption = "Председатель"
        End If
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        SetDataSources(rup)
        ' FillData runs after SetDataSources and replaces its grid view with one also narrowed by
        ' OOP code; the lookup bindings set by SetDataSources stay in place.
        FillData()

        'Защита аттестации ОПОП
        If IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) Then
            ' With the template present, the order panel is shown and prefilled, using the current
            ' time when the plan has no order date.
            pNumProtokol.Visible = True
            DateOrderEdit.EditValue = If(myRUP.MyPlanRow.IsДатаПриказаСоздКомиссииNull, Now, myRUP.MyPlanRow.ДатаПриказаСоздКомиссии)
            txtNumOrder.Text = GetStrValueIsDBNull(myRUP.MyPlanRow("НомерПриказаСоздКомиссии"))
        Else
            ' Without the template, the order panel shrinks to 35 pixels and the form loses 35
            ' pixels to match.
            Panel1.Height = 35
            Me.Height -= 35
        End If


        'по умолчанию показываем
        gvSigns.Columns("Дата").Visible = myRUP.PlanParamRow.FlagShowDateUtv

    End Sub

    ''' <summary>
    ''' Rebuilds the grid's view over ДолжЛица_Планы for this plan, type and OOP code. It also
    ''' refreshes the order fields, so an import that changed the plan row shows up here.
    ''' </summary>
    Public Sub FillData()

        'Защита аттестации ОПОП
        If IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) Then
            DateOrderEdit.EditValue = If(myRUP.MyPlanRow.IsДатаПриказаСоздКомиссииNull, Now, myRUP.MyPlanRow.ДатаПриказаСоздКомиссии)
            txtNumOrder.Text = GetStrValueIsDBNull(myRUP.MyPlanRow("НомерПриказаСоздКомиссии"))
        End If

        ' If MyPlanRow is Nothing, no filter is set and the view shows every row of the table.
        Dim dv As New DataView(myRUP.PlanDS.ДолжЛица_Планы)
        If myRUP.MyPlanRow IsNot Nothing Then
            If IsDBNull(myRUP.MyPlanRow("КодООП")) Then
                ' IsNull(Тип,0) treats rows without a type as type 0, so they never match type 1
                ' or higher. Example: plan 12, type 1 gives ([КодПлана]=12 AND IsNull(Тип,0)=1 AND
                ' [КодООП] is null).
                dv.RowFilter = "([КодПлана]=" & myRUP.MyPlanRow("Код") & "  AND IsNull(Тип,0)=" & type.ToString & " AND [КодООП] is null)"
            Else
                ' The OOP code used is КодООП when КодАктивногоООП is null or IsEqualsPersons is
                ' set, and КодАктивногоООП otherwise. Example: КодООП 5, active 7, IsEqualsPersons
                ' false gives [КодООП]=7.
                dv.RowFilter = "([КодПлана]=" & myRUP.MyPlanRow("Код") & "  AND IsNull(Тип,0)=" & type.ToString & " AND [КодООП]=" & If(IsDBNull(myRUP.MyPlanRow("КодАктивногоООП")) Or myRUP.PlanParamRow.IsEqualsPersons, GetValueIsDBNull(myRUP.MyPlanRow("КодООП")), myRUP.MyPlanRow("КодАктивногоООП")) & ")"
            End If
        End If
        gcSigns.DataSource = dv
    End Sub

    Public Sub SetDataSources(rup As CRUP)
        ' This first view filters only by plan and type. FillData, called right after in the
        ' constructor, replaces it.
        Dim dv As New DataView(rup.PlanDS.ДолжЛица_Планы)
        If rup.MyPlanRow IsNot Nothing Then dv.RowFilter = "([КодПлана]=" & rup.MyPlanRow("Код") & " AND IsNull(Тип,0)=" & type.ToString & ")"
        gcSigns.DataSource = dv

        ' Both lookups share one view and use Код as their value, so picking a post or a name
        ' gives the same person code; they differ only in the text shown.
        dv = New DataView(rup.PlanDS.ДолжностныеЛица)
        With lookUpPost
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ДолжностныеЛица.ДолжностьColumn.ColumnName
            .ValueMember = rup.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With

        With lookUpFIO
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .DataSource = dv
            .DisplayMember = rup.PlanDS.ДолжностныеЛица.ФИОColumn.ColumnName
            .ValueMember = rup.PlanDS.ДолжностныеЛица.КодColumn.ColumnName
        End With

    End Sub

    Private Sub gvSigns_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles gvSigns.CustomDrawCell
        ' Empty post or name cells show a gray [Добавить] placeholder, which marks where a new
        ' official can be picked.
        If e.Column.Name = clPost.Name Or e.Column.Name = clFIO.Name Then
            If e.CellValue Is Nothing OrElse IsDBNull(e.CellValue) Then
                e.DisplayText = "[Добавить]"
                e.Appearance.ForeColor = Drawing.Color.Gray
            End If
        End If

        ' Non-negative handles are data rows, so the new item row gets no delete icon.
        If e.Column.FieldName = "Delete" AndAlso e.RowHandle >= 0 Then
            ' The 16×16 icon is centred vertically: for a cell 20 pixels high at Y, it is drawn at
            ' Y+2. Handled stops the default text from drawing over it.
            e.Graphics.DrawImage(My.Resources.cross, New Rectangle(e.Bounds.X, e.Bounds.Y + (e.Bounds.Height / 2) - 8, 16, 16))
            e.Handled = True
        End If
    End Sub

    Private Sub gvSigns_Click(sender As Object, e As System.EventArgs) Handles gvSigns.Click
        ' Deletion through the icon works only when the plan has a workspace and a plan row
        ' loaded.
        If myRUP.MyWS IsNot Nothing AndAlso myRUP.MyWS.PRow IsNot Nothing Then

            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim mea As DevExpress.Utils.DXMouseEventArgs = TryCast(e, DevExpress.Utils.DXMouseEventArgs)
            With view
                Dim hitInfo = .CalcHitInfo(mea.X, mea.Y)
                If hitInfo.InRowCell Then
                    'работа с колонками, перемещаемыми запретом пользователя
                    If .FocusedColumn.FieldName = "Delete" Then
                        Dim dr As DataRow = .GetFocusedDataRow
                        If dr IsNot Nothing Then
                            ' The row is deleted on any answer other than No.
                            If MessageBox.Show("Вы действительно хотите удалить запись?", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                                dr.Delete()
                            End If
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles both new rows and edits. A new grid row is still Detached from the table, so it is
    ''' checked for a duplicate person first and then added here.
    ''' </summary>
    Private Sub gvSigns_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvSigns.CellValueChanged
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim dr As DataRow = gv.GetFocusedDataRow
        If dr IsNot Nothing Then
            Dim da As dsSOLBEFEN.ДолжЛица_ПланыRow = TryCast(dr, dsSOLBEFEN.ДолжЛица_ПланыRow)
            If da IsNot Nothing Then
                If da.RowState = DataRowState.Detached Then
                    ' A duplicate is the same person with the same type under DefFilterOOPCode. On
                    ' a duplicate, the detached row is never added, and the refresh drops it from
                    ' view.
                    If Not da.IsКодДолжЛицаNull AndAlso myRUP.PlanDS.ДолжЛица_Планы.Select("КодДолжЛица = " & da.КодДолжЛица & " AND IsNull(Тип,0)=" & type.ToString & " AND " + myRUP.DefFilterOOPCode("КодООП", 0)).Length > 0 Then
                        MessageBox.Show("Данное должностное лицо уже есть в списке!", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        gcSigns.Refresh()
                        Return
                    Else
                        ' The row is added to the table before its fields are set. This is what
                        ' turns the grid's new row into a stored row.
                        myRUP.PlanDS.ДолжЛица_Планы.Rows.Add(da)
                        da("Активный") = True
                        da("Тип") = type
                        da("КодПлана") = myRUP.MyPlanRow("Код")
                        ' Uses the same OOP choice as FillData, so the new row passes FillData's
                        ' filter and stays visible after the refresh below.
                        da("КодООП") = SetValueIsDBNull(If(IsDBNull(myRUP.MyPlanRow("КодАктивногоООП")) Or myRUP.PlanParamRow.IsEqualsPersons, GetValueIsDBNull(myRUP.MyPlanRow("КодООП")), myRUP.MyPlanRow("КодАктивногоООП")))
                    End If
                End If
                If gv.FocusedColumn.Name = clFIO.Name OrElse gv.FocusedColumn.Name = clPost.Name Then
                    'Если это новая строка и пользователь отменил ввод, то новая строка уже удалена, 
                    'поэтому проверяем на пустой код перед удалением строки
                    If da.IsNull("КодДолжЛица") Then da.Delete()
                End If
                ' Rebuilds the view so that added or deleted rows show up under the current
                ' filter.
                FillData()
            End If
        End If
    End Sub

    Private Sub gvSigns_DoubleClick(sender As Object, e As System.EventArgs) Handles gvSigns.DoubleClick
        ShowPersonManager()
    End Sub

    Private Sub gvSigns_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles gvSigns.ShowingEditor
        If gvSigns.FocusedColumn.FieldName = "Активный" OrElse gvSigns.FocusedColumn.FieldName = "Утвердил" Then
            ' Активный and Утвердил cannot be toggled on the new item row, because that row is not
            ' in the table yet.
            If gvSigns.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle Then e.Cancel = True
        End If

        Dim dr As DataRow = DirectCast(gvSigns.GridControl.FocusedView, DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedDataRow
        ' A date can only be entered for a row marked as approving.
        If gvSigns.FocusedColumn.FieldName = "Дата" AndAlso (dr Is Nothing OrElse Not dr("Утвердил")) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Reacts before the edit is committed, so confirmations can undo or widen the change.
    ''' </summary>
    Private Sub gvSigns_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvSigns.CellValueChanging
        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim dr As DataRow = gv.GetFocusedDataRow
        If dr IsNot Nothing Then
            Dim da As dsSOLBEFEN.ДолжЛица_ПланыRow = TryCast(dr, dsSOLBEFEN.ДолжЛица_ПланыRow)
            If da IsNot Nothing Then
                If gv.FocusedColumn.FieldName = "Активный" Then
                    ' Clearing Активный means removing the row. On a No, and also when the value
                    ' is set to true, the row is put back to active.
                    If Not e.Value AndAlso MessageBox.Show("Вы действительно хотите удалить должностное лицо из списка?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        da.Delete()
                    Else
                        da.Активный = True ' восстановление старого значения, вместо редактирования, а то оно почему, то не меняется при нажатии клавиши "No"
                        gvSigns.CloseEditor()
                        gvSigns.UpdateCurrentRow()
                    End If
                ElseIf gv.FocusedColumn.FieldName = "Утвердил" Then
                    ' Checking Утвердил starts a search for an existing approver among officials
                    ' of the same organization. A person with no organization, or an approver with
                    ' none, matches every organization.
                    If CBool(e.Value) AndAlso Not da.IsКодДолжЛицаNull Then 'выбрано в качестве председателя
                        Dim postRow As dsSOLBEFEN.ДолжностныеЛицаRow = myRUP.PlanDS.ДолжностныеЛица.FindByКод(da.КодДолжЛица)
                        If postRow IsNot Nothing Then
                            ' Example: persons 3 and 4 in organization 1 and person 5 in
                            ' organization 2; choosing 3 gives ids {4}, plus any persons without
                            ' an organization.
                            Dim query = From it As dsSOLBEFEN.ДолжностныеЛицаRow In myRUP.PlanDS.ДолжностныеЛица
                                        Where it.Код <> da.КодДолжЛица AndAlso (it.IsКодОрганизацииNull OrElse postRow.IsКодОрганизацииNull OrElse it.КодОрганизации = postRow.КодОрганизации)
                                        Select it.Код
                            Dim ids As List(Of Integer) = query.ToList
                            If ids.Count > 0 Then
                                ' Looks for approving rows of this type and OOP among those
                                ' persons. The person being edited is excluded through ids, so it
                                ' never conflicts with itself.
                                Dim rowsG As DataRow() = myRUP.PlanDS.ДолжЛица_Планы.Select("Утвердил = 1 AND IsNull(Тип,0)=" & type.ToString & " AND КодДолжЛица IN (" & String.Join(", ", ids) & ") and " + myRUP.DefFilterOOPCode("КодООП", 0))
                                If rowsG.Length > 0 Then
                                    ' No keeps the existing approver and unchecks this row. Yes
                                    ' unchecks the others and clears their dates, so one approver
                                    ' remains.
                                    If MessageBox.Show("В списке уже есть " & If(type = 1, "председатель", "утверждающий") & ". Хотите сменить выбор?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                        da.Утвердил = False 'не менять
                                        dr("Дата") = DBNull.Value
                                        gvSigns.CloseEditor()
                                        gvSigns.UpdateCurrentRow()
                                    Else
                                        For Each r As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsG
                                            r.Утвердил = False
                                            r("Дата") = DBNull.Value
                                        Next
                                    End If
                                    gvSigns.RefreshData()

                                End If
                            End If
                        End If
                    ElseIf Not e.Value Then
                        ' Unchecking approval clears the date, because a date is only editable on
                        ' approving rows.
                        dr("Дата") = DBNull.Value
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub btnImportComis_Click(sender As System.Object, e As System.EventArgs) Handles btnImportComis.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = FilterOpenFile
        ofd.Title = "Выберите файл учебного плана ВО"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim dsW As New clsWorkSpace(ofd.FileName, True, "", "", "", OfflineDB, Nothing)
            Dim rowsC As dsSOLBEFEN.ДолжЛица_ПланыRow()
            ' This removes the rows of this type for the current plan and OOP before importing.
            rowsC = myRUP.PlanDS.ДолжЛица_Планы.Select(OwnRowsFilter())
            For Each r As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsC
                r.Delete()
            Next
            ' Rows of this type are imported from the chosen file's workspace into the current
            ' one, after the old rows above were deleted.
            myRUP.ImportDolgSign(dsW, myRUP.MyWS, type, False)
            If dsW.PParamRow IsNot Nothing AndAlso myRUP.PlanParamRow IsNot Nothing Then
                ' The date column's visibility follows the imported plan's FlagShowDateUtv.
                myRUP.PlanParamRow("FlagShowDateUtv") = dsW.PParamRow("FlagShowDateUtv")
                gvSigns.Columns("Дата").Visible = myRUP.PlanParamRow.FlagShowDateUtv
            End If

            'Защита аттестации ОПОП
            If IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) Then
                ' The imported plan's order date and number overwrite the current ones, and
                ' FillData then shows them.
                myRUP.MyPlanRow("ДатаПриказаСоздКомиссии") = dsW.PRow("ДатаПриказаСоздКомиссии")
                myRUP.MyPlanRow("НомерПриказаСоздКомиссии") = dsW.PRow("НомерПриказаСоздКомиссии")
            End If

            FillData()
        End If
    End Sub

    ''' <summary>The filter of this dialog's rows of ДолжЛица_Планы: its type, this plan and its OOP.</summary>
    Private Function OwnRowsFilter() As String
        ' Example: type 1, plan 12 gives Тип=1 AND [КодПлана]=12 AND followed by
        ' DefFilterOOPCode's text. Unlike FillData, rows with a null Тип never match.
        Return "Тип=" & type & " AND [КодПлана]=" & myRUP.MyPlanRow("Код") & " AND " + myRUP.DefFilterOOPCode("КодООП", 0)
    End Function

    Private Sub bOK_Click(sender As System.Object, e As System.EventArgs) Handles bOK.Click
        ' The check and the fallback both look at rows of the current type, plan and OOP.
        If Main.isFileExistsDorreVan AndAlso myRUP.PlanDS.ДолжЛица_Планы.Select(OwnRowsFilter() & " And Утвердил=True").Length = 0 Then
            Dim rows() As dsSOLBEFEN.ДолжЛица_ПланыRow = myRUP.PlanDS.ДолжЛица_Планы.Select(OwnRowsFilter()) 'выбираем все должностные лица данного плана
            If rows.Length > 0 Then
                rows(0).Утвердил = True 'выбираем первого председателем (утверждающий)
            End If
        End If

        'Защита аттестации ОПОП
        If IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) Then
            ' Edited order values are written back to the plan row only here; the constructor and
            ' FillData only read them.
            myRUP.MyPlanRow("ДатаПриказаСоздКомиссии") = DateOrderEdit.EditValue
            myRUP.MyPlanRow("НомерПриказаСоздКомиссии") = txtNumOrder.Text
        End If

    End Sub

    Private Sub bEditor_Click(sender As Object, e As EventArgs) Handles bEditor.Click
        ShowPersonManager()
    End Sub

    ''' <summary>
    ''' Opens the person manager only in OfflineDB mode. The grid is refreshed only when the manager
    ''' returns OK, and the manager is disposed either way.
    ''' </summary>
    Private Sub ShowPersonManager()
        If OfflineDB Then
            Dim dialog As New DialogSigns(myRUP, 0)
            If dialog.ShowDialog = DialogResult.OK Then
                gvSigns.RefreshData()
            End If
            dialog.Dispose()
        End If
    End Sub

    Private Sub gvSigns_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gvSigns.CustomColumnDisplayText
        If e.Column.FieldName = "Организация" Then
            ' A value that GetValueIsDBNull reduces to 0 keeps its default text.
            If GetValueIsDBNull(e.Value) <> 0 Then
                If myRUP IsNot Nothing Then
                    Dim row As dsSOLBEFEN.ФилиалыRow = myRUP.PlanDS.Филиалы.FindByКод_филиала(e.Value)
                    If row IsNot Nothing Then
                        ' Uses the branch's short name, or its full name when the short name is
                        ' empty.
                        e.DisplayText = If(row.Краткое_Название <> "", row.Краткое_Название, row.Полное_название)
                    End If
                End If
            End If
        End If
    End Sub

End Class
