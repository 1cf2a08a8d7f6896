''' <summary>
''' Lets the user edit the plan's faculty table in a grid and records each add, change and delete in
''' a private change table. Edits and new rows go straight into RUP.PlanDS.Факультеты. Deletions are
''' only queued and hidden from view by a row filter. OK passes the queued deletions, oldest first,
''' to RUP.DeleteRow, and Cancel passes every queued entry to RUP.SetOldValue; both then empty the
''' log and close. The ShowingEditor and ValidateRow handlers require a name first, and that name
''' must be unique within the current organization.
''' </summary>
Public Class DialogFacultyList
    Private RUP As CRUP
    Private TableChanges As DataTable

    Public Sub New(ByVal vRUP As CRUP) ' конструктор

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова функции InitializeComponent().
        RUP = vRUP
        TableChanges = New DataTable
        ' Clone copies the structure of RUP.DTableChange without its rows, so the log starts empty
        ' but has the Status, Date, ID, TableName and IDRow columns that the filters below rely
        ' on.
        TableChanges = RUP.DTableChange.Clone

        ' The first view uses RUP.DefFilterFaculty; after any deletion, btnDelete_Click replaces
        ' it with a filter it builds itself.
        Dim viewInst As New DataView(RUP.PlanDS.Факультеты) ' представление строки
        viewInst.RowFilter = RUP.DefFilterFaculty
        GridFacultyControl.DataSource = viewInst

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click ' нажатие на кнопку ок
        Dim rows() As DataRow
        ' Only deletions need work here, since adds and edits are already in the dataset; sorting
        ' by ascending Date replays them in the order they were queued.
        rows = TableChanges.Select("Status=" & StatusEnum.Delete, "Date ASC")

        For Each row As DataRow In rows
            RUP.DeleteRow(TableChanges, CInt(row("ID")))
        Next
        TableChanges.Clear() 'очищаем
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Dim rows() As DataRow

        ' Cancel hands every queued entry, not only deletions, to SetOldValue, newest first.
        rows = TableChanges.Select(Nothing, "Date DESC")
        For Each row As DataRow In rows
            RUP.SetOldValue(TableChanges, CInt(row("ID")))
        Next
        TableChanges.Clear() 'очищаем
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub GridFaculty_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridFaculty.CellValueChanged
        ' For the grid's new-item row this returns a row not yet added to the table, which is why
        ' the Detached state is checked below.
        Dim row As DataRow = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)

        If row.RowState = DataRowState.Detached Then
            ' The organization code is set first so that the view filter and the duplicate check
            ' apply to the new row.
            row("Код_филиала") = RUP.MyPlanRow("КодОрганизации")
        End If
        If e.Column.FieldName = "Факультет" Then
            'чтобы не попасть в эту ветку после load
            If row("Факультет") = "" OrElse RUP.PlanDS.Факультеты.Select("Код<>" & GetValueIsDBNull(row("Код")) & " and Факультет='" & row("Факультет").ToString().Replace("'", "''") & "'" & If(IsDBNull(RUP.MyPlanRow("КодОрганизации")), "", " and Код_филиала=" & RUP.MyPlanRow("КодОрганизации"))).Length > 0 Then
                ' Leaving here skips the logging and, for a new row, skips adding it to the table;
                ' ValidateRow then reports the empty or duplicate name.
                Exit Sub
            End If
        End If
        If row.RowState = DataRowState.Detached Then
            ' Numbering continues past the largest existing Номер; if that is 4, the new row gets
            ' 5.
            row("Номер") = GetValueIsDBNull(RUP.PlanDS.Факультеты.Compute("Max(Номер)", "")) + 1
            RUP.PlanDS.Факультеты.Rows.Add(row)
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Факультеты.TableName, CInt(row("Код")), StatusEnum.Add, "", Nothing, Nothing)
        Else
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Факультеты.TableName, CInt(row("Код")), StatusEnum.Change, e.Column.FieldName,
                              row(e.Column.FieldName, DataRowVersion.Current), row(e.Column.FieldName))
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim row As DataRow = GridFaculty.GetFocusedDataRow()
        Dim rowc As DataView
        Dim UnId As String = ""

        If Not row Is Nothing Then
            ' The row is only logged, not removed, and it leaves the grid through the filter built
            ' below.
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Факультеты.TableName, CInt(row("Код")), StatusEnum.Delete, "", Nothing, Nothing)
        End If

        For Each newrow As DataRow In TableChanges.Select("TableName='" & RUP.PlanDS.Факультеты.TableName & "' and Status=" & StatusEnum.Delete)
            ' Each queued deletion adds one exclusion, so deleted rows with Код 3 and 7 give
            ' "Код<>3 and Код<>7".
            UnId &= If(UnId = "", "", " and ") & "Код<>" & newrow("IDRow")
        Next

        rowc = New DataView(RUP.PlanDS.Факультеты)
        Dim orgFilter As String = If(IsDBNull(RUP.MyPlanRow("КодОрганизации")), "", "[Код_филиала]=" & RUP.MyPlanRow("КодОрганизации"))
        ' With organization code 12 this becomes "[Код_филиала]=12 and Код<>3 and Код<>7"; with no
        ' organization code, only the exclusions remain.
        rowc.RowFilter = orgFilter & If(UnId = "", "", If(orgFilter = "", "", " and ") & UnId)
        GridFacultyControl.DataSource = rowc

    End Sub

    Private Sub GridFaculty_ShowingEditor(sender As Object, e As ComponentModel.CancelEventArgs) Handles GridFaculty.ShowingEditor
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row As DataRow = view.GetFocusedDataRow()

        ' With no focused row, for example an empty grid, only the name cell of the new row can be
        ' edited.
        If row Is Nothing And view.FocusedColumn.FieldName = "Факультет" Then
            'При отсутствии записей в справочнике подразделений можно вводить только первую запись факультета
            Return
        End If
        If row Is Nothing AndAlso view.FocusedColumn.FieldName <> "Факультет" Then
            e.Cancel = True
            Exit Sub
        End If


        ' Other columns stay locked until Факультет has text.
        If view.FocusedColumn.FieldName <> "Факультет" And GetStrValueIsDBNull(row("Факультет")) = "" Then
            'нельзя вводить другие данные пока не задано наименование подразделения
            e.Cancel = True
            Return
        End If

    End Sub

    Private Sub GridFaculty_ValidateRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs) Handles GridFaculty.ValidateRow
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row As DataRow = view.GetDataRow(e.RowHandle)


        Dim column As DevExpress.XtraGrid.Columns.GridColumn = view.Columns("Факультет")
        Dim value As String = view.GetRowCellValue(e.RowHandle, column).ToString
        ' An invalid row cannot be left, which complements the silent return in CellValueChanged.
        If value = "" Then
            e.Valid = False
            e.ErrorText = "Наименование факультета не может быть пустой строкой!"
            Exit Sub
        End If

        ' The name must not match another row's name within the current organization, or among all
        ' rows if the organization code is null; single quotes are doubled to fit the filter
        ' syntax.
        If RUP.PlanDS.Факультеты.Select("Код<>" & GetValueIsDBNull(row("Код")) & " and Факультет='" & value.Replace("'", "''") & "'" & If(IsDBNull(RUP.MyPlanRow("КодОрганизации")), "", " and Код_филиала=" & RUP.MyPlanRow("КодОрганизации"))).Length > 0 Then
            e.Valid = False
            e.ErrorText = "Факультет с таким наименованием уже существует!"
        End If

    End Sub
End Class
