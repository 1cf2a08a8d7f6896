' Lets the user edit the plan dataset's branch table (Филиалы) in a grid, writing each add, edit
' and delete into a private change log that RUP's methods read and replay. Additions and edits go
' into the dataset at once. A deletion is only logged, and the row is hidden by a view filter
' until OK, which carries out the logged deletions. Cancel undoes every logged change through
' RUP.SetOldValue. Both buttons clear the log before closing.
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Public Class DialogInstituteList

#Region "Поля"

    Private RUP As CRUP

    ''' <summary>
    ''' Change log for this dialog only. Its columns are cloned from RUP.DTableChange so that
    ''' AddRowChanges, DeleteRow and SetOldValue can work on it.
    ''' </summary>
    Private TableChanges As DataTable

    Private fisMainInstitute As Boolean

#End Region

#Region "Свойства"


#End Region

#Region "Конструктор, деструктор"
    Public Sub New(ByVal vRUP As CRUP, Optional ByVal isMainInstitute As Boolean = False)

        ' Этот вызов является обязательным для конструктора форм Windows Forms
        InitializeComponent()
        RUP = vRUP
        TableChanges = New DataTable
        TableChanges = RUP.DTableChange.Clone

        fisMainInstitute = isMainInstitute
        Dim FilialView As New DataView(RUP.PlanDS.Филиалы)
        GridInstituteControl.DataSource = FilialView

    End Sub
#End Region

#Region "Обработка событий формы"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Rows() As DataRow
        ' Only Deleted entries need work here, because additions and edits already sit in the
        ' dataset. Ascending Date runs the deletions in the order the user made them.
        Rows = TableChanges.Select("Status=" & UPVRecordStatus.Deleted, "Date ASC")
        For Each Row As DataRow In Rows
            RUP.DeleteRow(TableChanges, CInt(Row("ID")))
        Next

        ' Emptying the log after it has been applied means a later Cancel pass has nothing left to
        ' undo.
        TableChanges.Clear()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Dim Rows() As DataRow
        ' Every logged change (1 add, 2 edit, 3 delete) is undone, newest first.
        Rows = TableChanges.Select(Nothing, "Date DESC")
        For Each Row As DataRow In Rows
            RUP.SetOldValue(TableChanges, CInt(Row("ID")))
        Next

        TableChanges.Clear()

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GridInstitute_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridInstitute.CellValueChanged
        Dim _row As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        ' A Detached row is the grid's new-item row and is not yet in the table. It gets its
        ' defaults here: the parent is the plan's КодОрганизации, the main-institute flag is False
        ' and the short name is empty.
        If _row.RowState = DataRowState.Detached Then
            _row("КодРодителя") = RUP.MyPlanRow("КодОрганизации")
            _row("Головное_учреждение") = False
            _row("Краткое_название") = ""
        End If

        ' If the full name is empty, or matches another branch's name, the handler leaves without
        ' adding or logging the row. The match skips the row's own code and, when КодПодразделения
        ' is set, looks only within that parent. ValidateRow then reports the error.
        If e.Column.FieldName = "Полное_название" Then
            If GetStrValueIsDBNull(_row("Полное_название")) <> "" Then
                ' Single quotes are doubled so the name can sit inside the filter literal. For
                ' example, O'Neil becomes 'O''Neil'.
                Dim row() = RUP.PlanDS.Филиалы.Select("Код_филиала<>" & GetValueIsDBNull(_row("Код_филиала")) & " and Полное_название='" & Replace(CStr(_row("Полное_название")), "'", "''") & "'" & If(IsDBNull(RUP.MyPlanRow("КодПодразделения")), "", " and КодРодителя=" & RUP.MyPlanRow("КодПодразделения")))
                If row.Length > 0 Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        ' A new row is added to the table and logged as Added with its code. An existing row is
        ' logged as Modified, together with the column name and that column's values.
        If _row.RowState = DataRowState.Detached Then
            RUP.PlanDS.Филиалы.Rows.Add(_row)
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Филиалы.TableName, CInt(_row("Код_филиала")), UPVRecordStatus.Added)
        Else
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Филиалы.TableName, CInt(_row("Код_филиала")), UPVRecordStatus.Modified, e.Column.FieldName, _row(e.Column.FieldName, DataRowVersion.Current), _row(e.Column.FieldName))
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' The focused row is only logged as Deleted and stays in the dataset. The view is then
        ' rebuilt from every Deleted entry for this table. For example, codes 5 and 7 give
        ' "Код_филиала<>5 and Код_филиала<>7", and an empty filter shows all rows.
        Dim RowFiliali As DataRow = GridInstitute.GetFocusedDataRow
        If RowFiliali IsNot Nothing Then
            RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Филиалы.TableName, CInt(RowFiliali("Код_филиала")), UPVRecordStatus.Deleted)
        End If

        Dim sFilterDell As String = ""
        For Each RowDell As DataRow In TableChanges.Select("TableName='" & RUP.PlanDS.Филиалы.TableName & "' and Status=" & UPVRecordStatus.Deleted)
            sFilterDell &= If(sFilterDell = "", "", " and ") & "Код_филиала<>" & RowDell("IDRow")
        Next

        Dim FilialView As New DataView(RUP.PlanDS.Филиалы)
        FilialView.RowFilter = sFilterDell
        GridInstituteControl.DataSource = FilialView

    End Sub

    Private Sub GridInstitute_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridInstitute.FocusedRowChanged
        ' Deletes every branch whose full name is null or empty. The IsNullOrEmpty call tests the
        ' literal column name, so it adds only "or False". These deletions are not written to
        ' TableChanges.
        Dim RowsOrg As ФилиалыRow() = RUP.PlanDS.Филиалы.Select("IsNull(Полное_название,'')='' or " & CStr(String.IsNullOrEmpty("Полное_название")))
        For Each RowOrg As ФилиалыRow In RowsOrg
            RowOrg.Delete()
        Next
    End Sub

    ''' <summary>
    ''' The full-name column can always be edited. Other columns are blocked while there is no
    ''' focused data row or while its full name is empty, so the name has to be entered first.
    ''' </summary>
    Private Sub GridInstitute_ShowingEditor(sender As Object, e As ComponentModel.CancelEventArgs) Handles GridInstitute.ShowingEditor
        Dim vGrid As GridView = TryCast(sender, GridView)
        Dim CurrentRow As DataRow = vGrid.GetFocusedDataRow
        If CurrentRow Is Nothing And vGrid.FocusedColumn.FieldName = "Полное_название" Then
        Else
            If CurrentRow Is Nothing AndAlso vGrid.FocusedColumn.FieldName <> "Полное_название" Then
                e.Cancel = True
            Else
                If vGrid.FocusedColumn.FieldName <> "Полное_название" And GetStrValueIsDBNull(CurrentRow("Полное_название")) = "" Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the empty-name and duplicate-name checks. A failure keeps the user on the row and
    ''' shows the error text.
    ''' </summary>
    Private Sub GridInstitute_ValidateRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs) Handles GridInstitute.ValidateRow
        Dim grid As GridView = TryCast(sender, GridView)
        Dim CurrentRow As DataRow = grid.GetDataRow(e.RowHandle)

        Dim columnName As GridColumn = grid.Columns("Полное_название")
        Dim sValue As String = grid.GetRowCellValue(e.RowHandle, columnName).ToString()
        If sValue = "" Then
            e.Valid = False
            e.ErrorText = "Наименование подразделения не может быть пустой строкой!"
        Else
            Dim row() = RUP.PlanDS.Филиалы.Select("Код_филиала<>" & GetValueIsDBNull(CurrentRow("Код_филиала")) & " and Полное_название='" & Replace(sValue, "'", "''") & "'" & If(IsDBNull(RUP.MyPlanRow("КодПодразделения")), "", " and КодРодителя=" & RUP.MyPlanRow("КодПодразделения")))
            If row.Length > 0 Then
                e.Valid = False
                e.ErrorText = "Подразделение с таким наименованием уже существует!"
            End If
        End If
    End Sub

#End Region

End Class
