' Lets the user tick, add, rename and delete work kinds in DS.СправочникВидыРабот for one plan.
' Edits are recorded in a private change log, TableChanges, which is a schema copy of
' RUP.DTableChange. The constructor marks the kinds the plan already uses through the IsSelect
' column and binds the grid. Cell-change handlers log Add, Update and Del entries through
' RUP.AddRowChanges. OK applies those entries, brings ВыбранныеВидыРабот in line with IsSelect and
' builds CollVZ. Cancel replays the log through RUP.SetOldValue, oldest entry first.
Imports SOLBEFEN
Imports SOLBEFEN.Global

Public Class frmAddNewVZ

    ''' <summary>
    ''' Stays Nothing until OK is pressed, so callers should read it only after DialogResult.OK; it
    ''' is keyed by the cVidZan ID as a string.
    ''' </summary>
    Public CollVZ As Collection = Nothing
    ''' <summary>
    ''' Holds only this dialog's log entries; the code reads the Status, IDRow, TableName, Date and
    ''' ID columns through Select.
    ''' </summary>
    Dim TableChanges As DataTable
    Dim DS As dsSOLBEFEN
    ''' <summary>
    ''' The plan's Код, written into every ВыбранныеВидыРабот and СкрытьВидыРабот row that OK
    ''' creates.
    ''' </summary>
    Dim IDPlan As Integer
    Dim RUP As CRUP

    ''' <summary>
    ''' Used only as the source for the entries keyed 107 and 108 when OK finds them missing from
    ''' CollVZ.
    ''' </summary>
    Dim collAll As Collection = Nothing

    Public Sub New(ByVal vDS As dsSOLBEFEN, ByVal vRUP As CRUP)
        ' Этот вызов является обязательным для дизайнера.
        InitializeComponent()
        ' Добавляет все инициализирующие действия после вызова InitializeComponent().

        DS = vDS
        RUP = vRUP
        IDPlan = vRUP.MyPlanRow.Код

        TableChanges = New DataTable
        ' Clone copies the schema and no rows, so the log starts empty and holds only edits made
        ' in this dialog.
        TableChanges = RUP.DTableChange.Clone
        collAll = GetFullCollVZ(RUP, False)

        Dim r() As DataRow
        ' Marks as selected every work kind that ВыбранныеВидыРабот already links, so the checkbox
        ' column starts in the plan's current state; links to codes missing from the reference
        ' table are skipped.
        r = DS.ВыбранныеВидыРабот.Select()
        For Each row As dsSOLBEFEN.ВыбранныеВидыРаботRow In r
            Dim vzRow As dsSOLBEFEN.СправочникВидыРаботRow = DS.СправочникВидыРабот.FindByКод(GetValueIsDBNull(row("КодВидаРабот")))
            If vzRow IsNot Nothing Then
                DS.СправочникВидыРабот.FindByКод(GetValueIsDBNull(row("КодВидаРабот"))).IsSelect = True
            End If
        Next

        Dim DViewLookUp As New DataView(DS.СправочникТипаРабот)
        Dim DViewVZ As New DataView(DS.СправочникВидыРабот)
        ' Types 7 and 8 are left out of the type lookup until tsbtShowCtrl switches on control
        ' forms, which then excludes only 8.
        DViewLookUp.RowFilter = "[Код]<>7 and [Код]<>8"
        RepositoryItemLookUpEditTypeVZ.DataSource = DViewLookUp
        RepositoryItemLookUpEditTypeVZ.ValueMember = DS.СправочникТипаРабот.КодColumn.ColumnName
        RepositoryItemLookUpEditTypeVZ.DisplayMember = DS.СправочникТипаРабот.НазваниеColumn.ColumnName
        ' A row is shown if any of the three flags is set or its code is 107 or 108; for EduOO the
        ' appended clause also requires Назначение=1 for the whole bracketed group.
        DViewVZ.RowFilter = "([Контактный]=true or [Аудиторный]=true or [Отображать]=true or [Код]=107 or [Код]=108)" & If(RUP.EduOO, " and Назначение=1", "")
        GridVZControl.DataSource = DViewVZ

        ' When not offline, only the selection column can be edited and the new-item row is
        ' hidden, so users can only tick or untick kinds.
        If Not OfflineDB Then
            For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridVZ.Columns
                If col.Name <> "SelectVZCol" Then col.OptionsColumn.AllowEdit = False
            Next
            GridVZ.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None
        End If
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click

        ' Entries added in this dialog are processed oldest first: plan reference rows with that
        ' code and an empty Название are deleted, and every such entry's ID is then passed to
        ' RUP.DeleteRow.
        Dim DelRows = TableChanges.Select("Status=" & Status_Add, "Date ASC")
        For Each row In DelRows
            Dim r() As DataRow
            r = RUP.PlanDS.СправочникВидыРабот.Select("Код=" & row("IDRow"))
            For Each r1 As dsSOLBEFEN.СправочникВидыРаботRow In r
                If GetStrValueIsDBNull(r1("Название")) = "" Then
                    r1.Delete()
                End If
            Next
            RUP.DeleteRow(TableChanges, row("ID"))
        Next

        ' Every kind logged as deleted in this dialog is removed from
        ' RUP.PlanDS.СправочникВидыРабот, whatever its name.
        Dim DelRows2 = TableChanges.Select("Status=" & Status_Del, "Date ASC")
        For Each row2 In DelRows2
            Dim r() As DataRow
            r = RUP.PlanDS.СправочникВидыРабот.Select("Код=" & row2("IDRow"))
            For Each r1 As dsSOLBEFEN.СправочникВидыРаботRow In r
                r1.Delete()
            Next
            RUP.DeleteRow(TableChanges, row2("ID"))
        Next

        ' A link whose work kind is no longer ticked gets a Del entry in the plan-wide
        ' RUP.DTableChange, not in TableChanges. The link row itself is kept; the CollVZ loop
        ' below skips it by finding that entry.
        Dim vrRows() As dsSOLBEFEN.ВыбранныеВидыРаботRow
        vrRows = DS.ВыбранныеВидыРабот.Select()
        For Each vrRow In vrRows
            If Not vrRow.IsКодВидаРаботNull Then
                If DS.СправочникВидыРабот.FindByКод(vrRow.КодВидаРабот) IsNot Nothing AndAlso Not DS.СправочникВидыРабот.FindByКод(vrRow.КодВидаРабот).IsSelect Then
                    RUP.AddRowChanges(RUP.DTableChange, RUP.PlanDS.DataSetName, RUP.PlanDS.ВыбранныеВидыРабот.TableName, vrRow("Код"), Status_Del)
                End If
            End If
        Next


        For Each RowVZ As dsSOLBEFEN.СправочникВидыРаботRow In DS.СправочникВидыРабот
            If RowVZ.RowState <> DataRowState.Deleted Then
                ' Ticked kinds of type 7 are never linked. The Select on КодВидаРабот stops a
                ' second link when the kind was already linked before the dialog opened.
                If GetValueIsDBNull(RowVZ("IsSelect")) AndAlso RowVZ.КодТипРабот <> 7 AndAlso DS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & RowVZ.Код).Length = 0 Then
                    Dim vz2 As dsSOLBEFEN.ВыбранныеВидыРаботRow
                    vz2 = DS.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow
                    vz2.КодВидаРабот = RowVZ.Код
                    vz2.КодПлана = IDPlan
                    DS.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(vz2)
                    ' The new link's Код is read only after the row has been added, and that value
                    ' becomes the IDRow of the Add entry.
                    RUP.AddRowChanges(RUP.DTableChange, RUP.PlanDS.DataSetName, RUP.PlanDS.ВыбранныеВидыРабот.TableName, vz2("Код"), Status_Add)
                    Dim rw = DS.СкрытьВидыРабот.NewСкрытьВидыРаботRow
                    rw.КодВидаРабот = RowVZ.Код
                    rw.КодПлана = IDPlan
                    ' Each new link gets a matching СкрытьВидыРабот row with Itog set; it is
                    ' logged separately as its own Add.
                    rw.Itog = True
                    DS.СкрытьВидыРабот.AddСкрытьВидыРаботRow(rw)
                    RUP.AddRowChanges(RUP.DTableChange, RUP.PlanDS.DataSetName, RUP.PlanDS.СкрытьВидыРабот.TableName, rw("Код"), Status_Add)
                End If
            End If
        Next

        ' CollVZ is rebuilt from the links that are not Deleted and have no Del entry in
        ' RUP.DTableChange. The plan's own cVidZan from RUP.Plan.GetVZ is used when one exists;
        ' otherwise an item is built from the reference row.
        CollVZ = New Collection
        Dim vzitem As cVidZan = Nothing
        Dim vzItem1 As dsSOLBEFEN.СправочникВидыРаботRow = Nothing
        RUP.DTableChange.Select()
        For Each RowVZ As dsSOLBEFEN.ВыбранныеВидыРаботRow In DS.ВыбранныеВидыРабот.Rows
            If RowVZ.RowState <> DataRowState.Deleted AndAlso RUP.DTableChange.Select("Status=" & Status_Del & " and IDRow=" & RowVZ.Код).Length = 0 Then
                vzitem = RUP.Plan.GetVZ(RowVZ.КодВидаРабот)
                If vzitem IsNot Nothing Then
                    If Not CollVZ.Contains(vzitem.ID.ToString) Then
                        CollVZ.Add(vzitem, vzitem.ID.ToString)
                    End If
                Else
                    vzItem1 = DS.СправочникВидыРабот.FindByКод(RowVZ.КодВидаРабот)
                    If vzItem1 IsNot Nothing Then
                        If vzItem1.IsКодТипРаботNull Then
                            ' A missing type is defaulted to 9 directly in the reference row, so
                            ' the change stays in DS after the dialog closes.
                            vzItem1.КодТипРабот = 9
                        End If
                        vzitem = New cVidZan(RowVZ.КодВидаРабот, vzItem1.КодТипРабот, CStr(GetStrValueIsDBNull(vzItem1("Название"))), CStr(GetStrValueIsDBNull(vzItem1("Аббревиатура"))), vzItem1.Контактный, vzItem1.Аудиторный, CStr(GetStrValueIsDBNull(vzItem1("Аббревиатура"))), vzItem1.HasInter, vzItem1.HasDistr, vzItem1.HasPrPreparing)
                        CollVZ.Add(vzitem, vzitem.ID.ToString)
                    End If
                End If
            End If
        Next

        Dim kod1 As Integer = 107, kod2 As Integer = 108
        ' Codes 107 and 108 are added when absent, and 108 only outside EduOO. Collection.Item
        ' throws when collAll lacks the key.
        If Not CollVZ.Contains(kod1.ToString) Then CollVZ.Add(collAll.Item(kod1.ToString), 107)
        If Not RUP.EduOO AndAlso Not CollVZ.Contains(kod2.ToString) Then CollVZ.Add(collAll.Item(kod2.ToString), 108)

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' Each logged change is undone oldest first; clearing the log afterwards leaves nothing
        ' for a later replay.
        Dim rows = TableChanges.Select(Nothing, "Date ASC")
        For Each row In rows
            RUP.SetOldValue(TableChanges, row("ID"))
        Next
        TableChanges.Clear()
        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub GridVZ_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridVZ.CellValueChanged

        ' For the new-item row GetDataRow returns a Detached row, which is why several branches
        ' below check RowState.
        Dim GV = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row = GV.GetDataRow(e.RowHandle)
        Dim Name_Field As String = e.Column.FieldName

        Select Case Name_Field
            Case "Название"
                ' A blank name means "delete this kind", except for code 108, whose name is
                ' restored.
                If STrim(CStr(GetStrValueIsDBNull(row("Название")))) = "" Then
                    If row("Код") = 108 Then
                        MsgBox("Название не может быть пустой! Введите значение.", MsgBoxStyle.Exclamation, "Виды занятий")
                        Try
                            ' While the row is being edited, the Current version still holds the
                            ' committed value. A Detached row has no Current version, so the read
                            ' throws and the field becomes empty instead.
                            row(e.Column.FieldName) = row(e.Column.FieldName, DataRowVersion.Current)
                        Catch ex As Exception
                            row(e.Column.FieldName) = ""
                        End Try
                    Else

                        ' The name before the edit, kept for the log entry below; it stays empty
                        ' when no Current version exists.
                        Dim cv As String = ""
                        Try
                            cv = CStr(row.Item(e.Column.FieldName, DataRowVersion.Current))
                        Catch ex As Exception

                        End Try
                        If MsgBox("Вы хотите удалить этот вид работ?", MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then
                            If row.RowState = DataRowState.Detached Then Exit Sub
                            ' Unticking is logged as IsSelect True to False so Cancel can restore
                            ' it. The name change and a Del entry follow, and the row stays in the
                            ' table, hidden only by the new view.
                            If CBool(row.Item("IsSelect")) Then
                                row.Item("IsSelect") = False
                                RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, "IsSelect", True, False)
                            End If
                            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, "Название", cv, row.Item(e.Column.FieldName))
                            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Del)
                            Dim DVZ = New DataView(RUP.PlanDS.СправочникВидыРабот)
                            ' The rebuilt filter keeps only rows with Контактный or Аудиторный set
                            ' and drops every code logged as deleted. For example, Del entries for
                            ' 101 and 103 give "([Контактный]=true or [Аудиторный]=true) and
                            ' [Код]<>101 and [Код]<>103".
                            Dim curr_filter As String = "([Контактный]=true or [Аудиторный]=true)"
                            Dim rows() As DataRow = TableChanges.Select("TableName='" & RUP.PlanDS.СправочникВидыРабот.TableName & "' and Status=" & Status_Del)
                            For Each del_row In rows
                                curr_filter &= " and [Код]<>" & del_row("IDRow")
                            Next

                            DVZ.RowFilter = curr_filter
                            GridVZControl.DataSource = DVZ
                            GridVZControl.Refresh()
                        Else
                            row.CancelEdit()
                            Exit Sub
                        End If
                    End If

                Else

                    ' A name typed into the new-item row commits it. Its code is the highest code
                    ' from 101 to 999 plus one, so codes 105 and 112 give 113. Compute returns
                    ' DBNull when no code is in that range, and CInt then throws.
                    If row.RowState = DataRowState.Detached Then
                        Dim newID = CInt(DS.СправочникВидыРабот.Compute("Max(Код)", "Код>100 and Код<1000"))
                        newID = newID + 1
                        row.Item("Код") = newID
                        ' The abbreviation is generated before the row is attached. The flags set
                        ' here make the row pass the grid filter.
                        GenerateAbrr(row)
                        row("Контактный") = True
                        row("КодТипРабот") = TypeWorks.Курсовая_работа
                        row("Отображать") = True

                        DS.СправочникВидыРабот.Rows.Add(row)
                        RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Add)
                    Else
                        ' For an existing row the log records the Current (pre-edit) value against
                        ' the new one. A control form still lacking an abbreviation gets one,
                        ' copied into Caption, and both are logged with an empty old value.
                        RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, e.Column.FieldName, row.Item(e.Column.FieldName, DataRowVersion.Current), row.Item(e.Column.FieldName))
                        If row("КодТипРабот") = TypeWorks.Форма_контроля AndAlso GetStrValueIsDBNull(row("Аббревиатура")) = "" Then
                            GenerateAbrr(row)
                            row("Caption") = row("Аббревиатура")
                            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, "Аббревиатура", "", row("Аббревиатура"))
                            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, "Caption", "", row("Caption"))
                        End If

                    End If

                End If
            Case "Аббревиатура"
                Dim msg As String = ""
                Dim val As String = CStr(GetStrValueIsDBNull(row.Item(e.Column.FieldName)))
                If val = "" Then
                    msg = "Аббревиатура не может быть пустой! Введите значение."
                ElseIf (val = "Экз" And row("Код") <> 108) Or RUP.PlanDS.СправочникВидыРабот.Select("Аббревиатура='" & val & "' and Код<>" & GetValueIsDBNull(row("Код"))).Length > 0 Then
                    msg = "Невозможно применить указанное значение, т.к. оно используется в другом виде занятий или зарезервировано системой."
                End If
                If msg <> "" Then
                    MsgBox(msg, MsgBoxStyle.Exclamation, "Виды занятий")
                    Try
                        row(e.Column.FieldName) = row(e.Column.FieldName, DataRowVersion.Current)
                    Catch ex As Exception
                        row(e.Column.FieldName) = ""
                    End Try
                End If

                ' New-item rows are not logged; they are logged once their name commits them.
                If row.RowState = DataRowState.Detached Then Exit Sub

                RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, e.Column.FieldName, row.Item(e.Column.FieldName, DataRowVersion.Current), row.Item(e.Column.FieldName))

            Case "Контактный", "Аудиторный", "HasInter", "HasDistr", "HasPrPreparing"
                If row.RowState = DataRowState.Detached Then Exit Sub
                RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.СправочникВидыРабот.TableName, row("Код"), Status_Update, e.Column.FieldName, row.Item(e.Column.FieldName, DataRowVersion.Current), row.Item(e.Column.FieldName))
            Case "КодТипРабот"
                ' Аттестация clears only the contact and classroom flags. Форма_контроля clears
                ' every flag and Отображать, and also moves the row to a code below 49.
                If row("КодТипРабот") = TypeWorks.Аттестация Then
                    row("Контактный") = False
                    row("Аудиторный") = False
                ElseIf row("КодТипРабот") = TypeWorks.Форма_контроля Then
                    row("Контактный") = False
                    row("Аудиторный") = False
                    row("HasInter") = False
                    row("HasDistr") = False
                    row("HasPrPreparing") = False
                    row("Отображать") = False

                    ' The new code is the highest code under 49 plus one; codes 30 and 41 give 42.
                    ' Log entries holding the old code are re-pointed to the new one, so OK and
                    ' Cancel still find the row.
                    Dim newID = CInt(DS.СправочникВидыРабот.Compute("Max(Код)", "Код<49"))
                    Dim r() As DataRow
                    r = TableChanges.Select("IDRow=" & row("Код"))
                    newID = newID + 1
                    row("Код") = newID
                    For Each ri As DataRow In r
                        ri("IDRow") = newID
                    Next

                    ' After these changes the row fails the normal filter, so control-form display
                    ' is switched on if it is off. The row is then found in the view and focused;
                    ' i stays -1 if it is not there.
                    If InStr(TryCast(GridVZControl.DataSource, DataView).RowFilter, "КодТипРабот") = 0 Then
                        tsbtShowCtrl_Click(Nothing, Nothing)
                    End If
                    Dim DVi = TryCast(GridVZControl.DataSource, DataView)
                    Dim i As Integer = -1
                    For j As Integer = 0 To DVi.Count - 1
                        If DVi(j).Row Is row Then i = j
                    Next
                    GV.FocusedRowHandle = GV.GetRowHandle(i)
                    GV.LayoutChanged()

                End If

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Builds an abbreviation from the first cnts letters of each word of Название, keeping only
    ''' Latin and Cyrillic letters, cut to the column's MaxLength and upper-cased. While the result
    ''' is "Экз" or used by another row, it retries with one more letter per word. For example,
    ''' "Курсовой проект" gives "КП", then "КУПР" on the retry.
    ''' </summary>
    Private Sub GenerateAbrr(ByVal row As DataRow, Optional ByVal cnts As Integer = 1)
        If cnts < 1 Then cnts = 1

        Dim socr As String = ""
        Dim strs() As String = System.Text.RegularExpressions.Regex.Replace(row("Название").ToString, "[^A-Za-zА-Яа-я ]", "").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        For Each s As String In strs
            If s <> "" Then
                socr &= Mid(s, 1, Math.Min(cnts, s.Length))
                If socr.Length > RUP.PlanDS.СправочникВидыРабот.АббревиатураColumn.MaxLength Then
                    socr = Mid(socr, 1, RUP.PlanDS.СправочникВидыРабот.АббревиатураColumn.MaxLength)
                    Exit For
                End If
            End If
        Next
        If socr = "" Then socr = "Abbr"
        ' Above 10 letters per word, the result keeps at most MaxLength-1 characters and the
        ' suffix from GetStrImestrNum(cnts) is appended.
        If cnts > 10 Then
            socr = Mid(socr, 1, Math.Min(socr.Length, RUP.PlanDS.СправочникВидыРабот.АббревиатураColumn.MaxLength - 1)) & GetStrImestrNum(cnts)

        End If
        If (socr = "Экз" Or RUP.PlanDS.СправочникВидыРабот.Select("Аббревиатура='" & socr & "' and Код<>" & GetValueIsDBNull(row("Код"))).Length > 0) And cnts <= 35 Then
            GenerateAbrr(row, cnts + 1)
        Else
            ' After 35 attempts the letters of a new GUID are used, which ends the recursion.
            If cnts > 35 Then

                row("Аббревиатура") = System.Text.RegularExpressions.Regex.Replace(Guid.NewGuid.ToString, "[^A-Za-zА-Яа-я]", "")
            Else
                row("Аббревиатура") = socr.ToUpper
            End If
        End If
    End Sub

#Region "SelectAllVZ"

    Private Sub tsbtSelAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtSelAll.Click
        ' Ticks every row currently shown in the grid.
        SelectAllRows(1)
    End Sub

    Private Sub tsbtUnSelAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtUnSelAll.Click
        ' Unticks every row currently shown in the grid.
        SelectAllRows(0)
    End Sub

    ''' <summary>
    ''' Loops over the rows the filtered view shows, so hidden kinds keep their IsSelect value;
    ''' nothing happens if the grid has no IsSelect column.
    ''' </summary>
    Private Sub SelectAllRows(ByVal v As Integer)
        If GridVZ.Columns("IsSelect") IsNot Nothing Then
            Dim drv1 As DataRow = Nothing
            For i = 0 To GridVZ.RowCount - 1
                drv1 = GridVZ.GetDataRow(i)
                If drv1 IsNot Nothing Then drv1("IsSelect") = v
            Next
        End If
    End Sub


#End Region


    Private Sub GridVZ_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridVZ.ShowingEditor
        Dim GV = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' If no data row is focused, only the type column is blocked.
        Dim row As DataRow = CType(GV.GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow
        If row Is Nothing Then
            e.Cancel = (GV.FocusedColumn.FieldName = "КодТипРабот")
            Exit Sub
        End If

        ' AndAlso binds tighter than OrElse. Caption can be edited only on control forms, and
        ' control forms allow only Название, Аббревиатура and Caption.
        If GV.FocusedColumn.FieldName = "Caption" AndAlso GetValueIsDBNull(row("КодТипРабот")) <> TypeWorks.Форма_контроля _
        OrElse GetValueIsDBNull(row("КодТипРабот")) = TypeWorks.Форма_контроля AndAlso GV.FocusedColumn.FieldName <> "Название" AndAlso GV.FocusedColumn.FieldName <> "Аббревиатура" AndAlso GV.FocusedColumn.FieldName <> "Caption" Then
            e.Cancel = True
            Exit Sub
        End If

        ' Code 108 allows the name, the abbreviation and the three Has flags; code 107 allows only
        ' the three Has flags.
        If GetValueIsDBNull(row("Код")) = 108 AndAlso (GV.FocusedColumn.FieldName <> "Название" AndAlso GV.FocusedColumn.FieldName <> "Аббревиатура" AndAlso GV.FocusedColumn.FieldName <> "HasInter" AndAlso GV.FocusedColumn.FieldName <> "HasDistr" AndAlso GV.FocusedColumn.FieldName <> "HasPrPreparing") OrElse GetValueIsDBNull(row("Код")) = 107 AndAlso (GV.FocusedColumn.FieldName <> "HasInter" AndAlso GV.FocusedColumn.FieldName <> "HasDistr" AndAlso GV.FocusedColumn.FieldName <> "HasPrPreparing") Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub GridVZ_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridVZ.CustomColumnDisplayText
        ' Changes only the displayed text, not the stored value, and only in EduSPO_NPO plans when
        ' offline.
        If Not RUP.EduSPO_NPO OrElse Not OfflineDB Then Exit Sub

        If e.Column.FieldName = "Аббревиатура" AndAlso e.DisplayText = "Контроль" Then e.DisplayText = "ПАтт"

        If e.Column.FieldName = "Название" AndAlso e.DisplayText = "Часы на контроль" Then e.DisplayText = "Промежуточная аттестация"
    End Sub

    Private Sub GridVZ_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridVZ.RowCellStyle
        Dim row As DataRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        If row IsNot Nothing Then
            ' On control-form rows the Caption cell is highlighted. Other cells, except Название
            ' and Аббревиатура, are painted white.
            If GetValueIsDBNull(row("КодТипРабот")) = TypeWorks.Форма_контроля Then
                If e.Column.FieldName = "Caption" Then
                    e.Appearance.BackColor = Color.Honeydew
                ElseIf e.Column.FieldName <> "Название" AndAlso e.Column.FieldName <> "Аббревиатура" Then
                    e.Appearance.BackColor = Color.White
                End If
            End If
        End If
    End Sub


    Private Sub tsbtShowCtrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtShowCtrl.Click
        Dim DVZ = TryCast(GridVZControl.DataSource, DataView)
        ' The current state is read from the filter text: control forms are shown exactly when the
        ' filter mentions КодТипРабот.
        Dim shwctrl = (InStr(DVZ.RowFilter, "КодТипРабот") = 0)
        tsbtShowCtrl.Text = If(shwctrl, "Скрыть формы контроля", "Отобразить формы контроля")
        tsbtShowCtrl.Image = If(shwctrl, My.Resources.Resources.Top, My.Resources.Resources.Bottom)
        tsbtAddNewCtrl.Visible = shwctrl
        Dim DViewLookUp As New DataView(DS.СправочникТипаРабот)
        DViewLookUp.RowFilter = If(shwctrl, "[Код]<>8", "[Код]<>7 and [Код]<>8")
        RepositoryItemLookUpEditTypeVZ.DataSource = DViewLookUp
        ' Expression precedence puts AND before OR, so the appended clause shows control forms
        ' whatever their Назначение. This filter replaces any filter set by the delete path.
        DVZ.RowFilter = "([Контактный]=true or [Аудиторный]=true or [Отображать]=true or [Код]=107 or [Код]=108)" & If(RUP.EduOO, " and Назначение=1", "") & If(shwctrl, " or КодТипРабот=" & CInt(TypeWorks.Форма_контроля), "")
        GridVZControl.DataSource = DVZ
        GridVZ.FocusedRowHandle = 0
    End Sub

    Private Sub RepositoryItemLookUpEditTypeVZ_PopupFilter(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.PopupFilterEventArgs) Handles RepositoryItemLookUpEditTypeVZ.PopupFilter
    End Sub

    Private Sub tsbtAddNewCtrl_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtAddNewCtrl.Click
        Dim row = DS.СправочникВидыРабот.NewСправочникВидыРаботRow
        row.КодТипРабот = TypeWorks.Форма_контроля
        row.Контактный = False
        row.Аудиторный = False
        row.HasInter = False
        row.HasDistr = False
        row.HasPrPreparing = False
        row.Отображать = False
        ' A new control form takes the highest code under 49 plus one, like a row switched to
        ' Форма_контроля, and is logged as Add in TableChanges.
        Dim newID = CInt(DS.СправочникВидыРабот.Compute("Max(Код)", "Код<49"))
        newID = newID + 1
        row("Код") = newID
        DS.СправочникВидыРабот.AddСправочникВидыРаботRow(row)
        RUP.AddRowChanges(TableChanges, DS.DataSetName, DS.СправочникВидыРабот.TableName, row.Код, Status_Add)
        ' The focused handle is the count of control forms below 49 minus one, which lands on the
        ' new row when those rows come first in the view. Editing then opens on Название.
        Dim vzc As Integer = GetValueIsDBNull(DS.СправочникВидыРабот.Compute("Count(Код)", "КодТипРабот=" & CInt(TypeWorks.Форма_контроля) & " and Код<49"))
        GridVZ.Focus()
        GridVZ.FocusedRowHandle = If(vzc > 0, vzc - 1, 0)
        GridVZ.FocusedColumn = GridVZ.Columns("Название")
        GridVZ.ShowEditor()
    End Sub


End Class
