' Lets the user view and edit the case forms of selected plan values. These are stored as rows of
' fRUP.PlanDS.ПадежныеЗначения, keyed by table name, column name, case number 0 to 5 and
' КодПредОбразования. The constructor builds two in-memory lookup tables (the cases, and the
' table/column pairs that can be edited) and an empty TableChanges log. Choosing a pair creates
' any missing case rows and binds the grid to a filtered view of them. Grid edits and
' Update_Button write into the dataset and log each addition or change through fRUP.AddRowChanges.
' OK keeps the edits and drops the log, while Cancel first passes every logged entry, oldest
' first, to fRUP.SetOldValue.
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN

Public Class frmCaseForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Supplies the dataset, the current plan row and the change-log helpers that every handler
    ''' below uses.
    ''' </summary>
    Private fRUP As CRUP
    Private tblCases As DataTable
    Private tblTableColumnName As DataTable
    ''' <summary>
    ''' Session log of additions and changes made through this form; Cancel replays it and both
    ''' buttons clear it.
    ''' </summary>
    Private TableChanges As DataTable

    Public Sub New(ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавляет код инициализации после вызова функции InitializeComponent().
        fRUP = vRUP

        'tblCases - таблица, в которой будет находится набор
        'падежей, для отображения падежных значений в Lookup полях
        'с именами Падежей
        tblCases = New DataTable("Cases")
        With tblCases
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns.Add("CaseName", Type.GetType("System.String"))

            ' Make the ID column the primary key column.
            Dim PrimaryKeyColumns(0) As DataColumn
            PrimaryKeyColumns(0) = .Columns("ID")
            ' A primary key on ID lets the lookup editor and Rows.Find resolve a selected value
            ' back to its row.
            .PrimaryKey = PrimaryKeyColumns
        End With
        ' Case numbers 0 to 5 match the Падеж values written into ПадежныеЗначения rows, and
        ' Update_Button_Click loops over exactly this range.
        tblCases.Rows.Add(0, "Именительный")
        tblCases.Rows.Add(1, "Родительный")
        tblCases.Rows.Add(2, "Дательный")
        tblCases.Rows.Add(3, "Винительный")
        tblCases.Rows.Add(4, "Творительный")
        tblCases.Rows.Add(5, "Предложный")

        'tblTableColumnName - таблица, которая содержит список
        'имен полей и таблиц, в которых будет проходить поиск
        'значений, которые необходимо склонять
        tblTableColumnName = New DataTable("TableColumnName")
        With tblTableColumnName
            .Columns.Add("ID", Type.GetType("System.Int32"))
            .Columns.Add("TableName", Type.GetType("System.String"))
            .Columns.Add("ColumnName", Type.GetType("System.String"))
            .Columns.Add("VisibleName", Type.GetType("System.String"))

            ' Make the ID column the primary key column.
            Dim PrimaryKeyColumns(0) As DataColumn
            PrimaryKeyColumns(0) = .Columns("ID")
            .PrimaryKey = PrimaryKeyColumns
        End With

        'Таблицы, значения из которых необходимо склонять
        tblTableColumnName.Rows.Add(0, "Планы", "ФамилияСтуд", "Фамилия студента")
        tblTableColumnName.Rows.Add(1, "Планы", "ИмяСтуд", "Имя студента")
        tblTableColumnName.Rows.Add(2, "Планы", "ОтчествоСтуд", "Отчество студента")
        ' The preceding-education entries are offered only when ПадежныеЗначения already holds at
        ' least one row with a non-null КодПредОбразования. When they are left out, IDs 3 and 4
        ' are simply absent, and lookups by ID still work.
        If fRUP.PlanDS.ПадежныеЗначения.Select("not КодПредОбразования is null").Length > 0 Then
            tblTableColumnName.Rows.Add(3, "ПредОбразование", "НаименованиеДокумента", "Наименование документа о предыдущем образовании")
            tblTableColumnName.Rows.Add(4, "ПредОбразование", "ОбразоватОрганизация", "Кем выдан документ о предыдущем образовании")
        End If

        ' The ОснованиеИУП entry appears only when the current plan row has a value in that field.
        If Not fRUP.MyPlanRow.IsОснованиеИУПNull Then
            tblTableColumnName.Rows.Add(5, "Планы", "ОснованиеИУП", "Основание составления ИУП")
        End If


        'Задаем источники данных для Lookup полей
        Dim vDataViewCase As New DataView(tblCases)
        With CaseLookUpEdit
            .DataSource = vDataViewCase
            .DisplayMember = "CaseName"
            .ValueMember = "ID"
        End With

        Dim vDataView As New DataView(tblTableColumnName)
        With LookUpEditColumnTable.Properties
            .DataSource = vDataView
            .DisplayMember = "VisibleName"
            .ValueMember = "ID"
        End With

        TableChanges = New DataTable
        ' Clone copies the columns and constraints of fRUP.DTableChange but none of its rows, so
        ' the log starts empty with the layout AddRowChanges expects.
        TableChanges = fRUP.DTableChange.Clone


        ' With more than one ПредОбразование row, the grid groups case rows by КодПредОбразования.
        ' Using the current GroupCount as the index appends it as the innermost group level.
        If fRUP.PlanDS.ПредОбразование.Rows.Count > 1 Then
            'Задание группировки по Код ПредОбразования
            GridViewCaseForm.Columns("КодПредОбразования").GroupIndex = GridViewCaseForm.SortInfo.GroupCount
            GridViewCaseForm.Columns("КодПредОбразования").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            ' Pads codes to eight digits in cells, so 42 shows as 00000042. Group rows get their
            ' text from GridViewCaseForm_CustomColumnDisplayText instead.
            GridViewCaseForm.Columns("КодПредОбразования").DisplayFormat.FormatString = "{0:d8}"
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK requires a selected value. Without one the form stays open.
        If IsDBNull(LookUpEditColumnTable.EditValue) Then
            MsgBox("Не выбрано изменяемое по падежам значение.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        'Если имеются внесенные изменения в таблицу, очищаем 
        'таблицу, затем возвращаем результат диалога OK и закрываем форму
        TableChanges.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' A null filter selects every logged entry, and sorting on Date hands them to SetOldValue
        ' in the order they were recorded.
        Dim DRs As DataRow() = TableChanges.Select(Nothing, "Date ASC")
        For Each DR As DataRow In DRs
            fRUP.SetOldValue(TableChanges, CInt(DR("ID")))
        Next
        'Если имеются внесенные изменения в таблицу, очищаем 
        'таблицу, затем возвращаем результат диалога Cancel и закрываем форму
        TableChanges.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LookUpEditColumnTable_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookUpEditColumnTable.EditValueChanged
        If IsDBNull(LookUpEditColumnTable.EditValue) Then
            Exit Sub
        End If

        ' Rows.Find searches on the ID primary key. It returns Nothing for an ID that was not
        ' added, such as 3 or 4 when those rows were skipped.
        Dim dr As DataRow = tblTableColumnName.Rows.Find(LookUpEditColumnTable.EditValue)
        If dr Is Nothing Then
            Exit Sub
        End If

        'Если нет пустой строки для таблицы и заданного по ней столбца, то добавляем строку 
        If fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='" & dr("TableName") & "' and ИмяСтолбца='" & dr("ColumnName") & "'").Length = 0 Then
            For Each drCase As DataRow In tblCases.Rows
                Dim newCaseRow As dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
                newCaseRow.КодПлана = fRUP.MyPlanRow.Код
                newCaseRow.ИмяТаблицы = CStr(dr("TableName"))
                newCaseRow.ИмяСтолбца = CStr(dr("ColumnName"))
                newCaseRow.Падеж = CInt(drCase("ID"))
                fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(newCaseRow)
                ' The key is read only after the row has been added to the table.
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПадежныеЗначения.TableName, CInt(newCaseRow("Код")), AddStatus.Add, "", Nothing, Nothing)
            Next
        End If

        'Задаем фильтр
        Dim vDataView As New DataView(fRUP.PlanDS.ПадежныеЗначения)
        ' The view shows only the rows for the chosen table/column pair, and the grid edits those
        ' rows directly in PlanDS.
        vDataView.RowFilter = "[ИмяТаблицы]='" & dr("TableName") & "' and [ИмяСтолбца]='" & dr("ColumnName") & "'"

        GridControlCaseForm.DataSource = vDataView
        GridViewCaseForm.ExpandAllGroups()

        ' Refilling from the plan row is offered only for the three student name columns. AddPadeg
        ' also writes only to rows whose ИмяТаблицы is Планы.
        Update_Button.Visible = (dr("ColumnName") = "ФамилияСтуд") OrElse (dr("ColumnName") = "ИмяСтуд") OrElse (dr("ColumnName") = "ОтчествоСтуд")
    End Sub

    Private Sub GridViewCaseForm_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewCaseForm.CellValueChanged
        ' GetDataRow maps the grid row handle to the underlying DataRow. It yields Nothing when
        ' the handle has no data row.
        Dim dr As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        If dr Is Nothing Then
            Exit Sub
        End If

        ' A row still detached was entered in the grid but is not yet in the table. It is attached
        ' and logged as an Add, and the handler returns before the nominative copy below runs.
        If dr.RowState = DataRowState.Detached Then
            fRUP.PlanDS.ПадежныеЗначения.Rows.Add(dr)
            fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПадежныеЗначения.TableName, CInt(dr("Код")), AddStatus.Add, "", Nothing, Nothing)
            Exit Sub
        ElseIf TableChanges.Select("Status = " & AddStatus.Add & " AND IdRow = " & dr("Код")).Length = 0 Then
            Dim TableChangesDRs As DataRow() = TableChanges.Select("Status = " & AddStatus.Change & " AND IdRow = " & dr("Код") & " AND TableName = 'ПадежныеЗначения' AND FieldName = '" & e.Column.FieldName & "'")
            ' There is one change entry per row and field; a repeated edit updates its new value in place.
            If TableChangesDRs.Length > 0 Then
                TableChangesDRs(0)("NewValue") = dr(e.Column.FieldName)
            Else
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПадежныеЗначения.TableName, CInt(dr("Код")), AddStatus.Change, e.Column.FieldName, dr(e.Column.FieldName, DataRowVersion.Current), dr(e.Column.FieldName))
            End If
        End If

        ' Editing a nominative row (Падеж 0) copies its value into every other case of the same
        ' table, column and КодПредОбразования whose Значение is empty or null.
        ' Filled cases are left alone. For example, nominative "Иванов" with an empty dative makes
        ' the dative "Иванов". Each copy is logged with an old value of "".
        Dim predFilter As String = If(IsDBNull(dr("КодПредОбразования")), " AND КодПредОбразования is null", " AND КодПредОбразования=" & CStr(dr("КодПредОбразования")))
        If (dr("Падеж") = 0) AndAlso (fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='" & dr("ИмяТаблицы") & "' AND ИмяСтолбца='" & dr("ИмяСтолбца") & "' AND Падеж>0 AND (Значение='' OR Значение is null)" & predFilter).Length > 0) Then
            ' Begin/EndDataUpdate keep the grid from redrawing once for each copied row.
            GridViewCaseForm.BeginDataUpdate()
            Dim drs As DataRow() = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='" & dr("ИмяТаблицы") & "' AND ИмяСтолбца='" & dr("ИмяСтолбца") & "' AND Падеж>0 AND (Значение='' OR Значение is null)" & predFilter)
            For Each row As ПадежныеЗначенияRow In drs
                row!Значение = dr("Значение")
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПадежныеЗначения.TableName, CInt(row!Код), AddStatus.Change, e.Column.FieldName, "", row(e.Column.FieldName))
            Next
            GridViewCaseForm.EndDataUpdate()
        End If
    End Sub


    Private Sub GridViewCaseForm_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridViewCaseForm.CustomColumnDisplayText
        ' Group rows for КодПредОбразования show the matching ПредОбразование document name
        ' instead of the numeric code.
        If e.IsForGroupRow AndAlso (e.Column.FieldName = "КодПредОбразования") Then
            Dim rowPredObraz As ПредОбразованиеRow = Nothing

            If (e.Value) Is Nothing OrElse (e.Value.ToString = "") Then
                ' A group of rows with no code is shown as "-".
                e.DisplayText = "-"
                Exit Sub
            End If

            rowPredObraz = fRUP.PlanDS.ПредОбразование.FindByКод(CInt(e.Value))
            If rowPredObraz Is Nothing Then
                ' A code with no matching ПредОбразование row also shows "-".
                e.DisplayText = "-"
                Exit Sub
            End If

            e.DisplayText = GetStrValueIsDBNull(rowPredObraz("НаименованиеДокумента"))
        End If
    End Sub

    Private Sub Update_Button_Click(sender As System.Object, e As System.EventArgs) Handles Update_Button.Click
        If IsDBNull(LookUpEditColumnTable.EditValue) Then
            Exit Sub
        End If

        Dim dr As DataRow = tblTableColumnName.Rows.Find(LookUpEditColumnTable.EditValue)
        If dr Is Nothing Then
            Exit Sub
        End If

        ' Every one of the six cases, 0 to 5, receives the same current value of the selected
        ' column from the plan row, replacing whatever each case held.
        For i As Integer = 0 To 5
            AddPadeg(dr!ColumnName, GetStrValueIsDBNull(fRUP.MyPlanRow.Item(dr!ColumnName)), i)
        Next
    End Sub

    Private Sub AddPadeg(vColName As String, value As String, nPadeg As Integer)
        ' Only rows for table Планы are searched, and if several match, only the first is used.
        Dim dr As dsSOLBEFEN.ПадежныеЗначенияRow() = fRUP.PlanDS.ПадежныеЗначения.Select("ИмяТаблицы='Планы' AND ИмяСтолбца='" & vColName & "' AND Падеж=" & nPadeg)

        ' A missing case row is created. Otherwise the first match is overwritten. Both are
        ' written to TableChanges, so Cancel's replay includes them.
        If dr.Length = 0 Then
            Dim newCaseRow As dsSOLBEFEN.ПадежныеЗначенияRow = fRUP.PlanDS.ПадежныеЗначения.NewПадежныеЗначенияRow()
            newCaseRow.КодПлана = fRUP.MyPlanRow.Код
            newCaseRow.ИмяТаблицы = "Планы"
            newCaseRow.ИмяСтолбца = vColName
            newCaseRow.Падеж = nPadeg
            newCaseRow!Значение = value
            fRUP.PlanDS.ПадежныеЗначения.AddПадежныеЗначенияRow(newCaseRow)
            fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПадежныеЗначения.TableName, CInt(newCaseRow("Код")), AddStatus.Add, "", Nothing, Nothing)
        Else
            ' A Change entry is logged only when the row was not added in this session and has no
            ' earlier Значение entry. This keeps the first old value. For example, "А" changed to
            ' "Б" logs "А", and a later change to "В" adds nothing.
            If TableChanges.Select("Status = " & AddStatus.Add & " AND IdRow = " & dr(0)("Код")).Length = 0 AndAlso TableChanges.Select("Status = " & AddStatus.Change & " AND IdRow = " & dr(0)("Код") & " AND TableName = 'ПадежныеЗначения' AND FieldName = 'Значение'").Length = 0 Then
                fRUP.AddRowChanges(TableChanges, fRUP.PlanDS.DataSetName, fRUP.PlanDS.ПадежныеЗначения.TableName, CInt(dr(0)("Код")), AddStatus.Change, "Значение", dr(0)("Значение"), value)
            End If
            dr(0)!Значение = value
        End If
    End Sub
End Class
