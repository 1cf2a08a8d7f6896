' Edits a plan's department table in a grid and keeps an undo log so the dialog can be cancelled.
' The constructor binds the grid to a view of RUP.PlanDS.Кафедры and gives TableChanges the schema
' of the plan's change table. Adding a department, toggling the deleted flag and editing a cell
' each record the old and new values through RUP.AddRowChanges. OK keeps the edits and clears the
' log, while Cancel replays the log through RUP.SetOldValue. Full deletion, the code reset and the
' file imports change the table without writing to this log.
Option Strict Off

Imports SOLBEFEN
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Public Class DialogKafList

    Public fileName As String

    'Принимает план, в котором изменяется таблица кафедр
    Private RUP As CRUP
    ''' <summary>
    ''' Undo log for this dialog only; it is filled by the add, toggle and cell-edit handlers and
    ''' emptied on OK or Cancel.
    ''' </summary>
    Private TableChanges As System.Data.DataTable
    ''' <summary>
    ''' Workspace opened from the plan file chosen for the last import.
    ''' </summary>
    Private sws As clsWorkSpace = Nothing
    Private bIsList As Boolean = False
    Private bIsImportKaf As Boolean = False

    Public Sub New(ByVal vRUP As CRUP, Optional ByVal is_list As Boolean = False)

        MyBase.New()

        InitializeComponent()
        RUP = vRUP

        TableChanges = New System.Data.DataTable
        ' Clone copies the columns but no rows, so the log starts empty and holds only changes
        ' made in this dialog.
        TableChanges = RUP.DTableChange.Clone() 'новая таблица изменений

        bIsList = is_list
        If bIsList Then Me.Text = "Список кафедр"

        Dim dv As New DataView(RUP.PlanDS.Кафедры)

        GridKafControl.DataSource = dv

        ' The reset button is shown only when no department has code 1 and at least one row's
        ' Номер differs from its Код, which is the same guard the reset handler checks again.
        Me.tsbResetCodKaf.Visibility = If((RUP.PlanDS.Кафедры.FindByКод(1) Is Nothing _
            And RUP.PlanDS.Кафедры.Select("Номер <> Код").Length > 0), DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        TableChanges.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'Откатываем изменения обратно, так как произошла отмена
        Dim rows() As DataRow = TableChanges.Select(Nothing, "Date DESC")
        ' Changes are replayed newest first by Date, restoring each recorded old value. This
        ' undoes edits, toggles and additions made while the dialog was open.
        For Each row As DataRow In rows
            RUP.SetOldValue(TableChanges, CInt(row("ID")))
        Next
        TableChanges.Clear()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bbiAddKaf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAddKaf.ItemClick
        Dim newRowKaf As DataRow = RUP.PlanDS.Кафедры.NewRow()
        ' Код is one above the largest code and Номер is one above the row count, with
        ' flagged-deleted rows counted too; for example, codes 1, 2 and 7 give Код 8 and Номер 4.
        newRowKaf("Код") = Main.GetValueIsDBNull(RUP.PlanDS.Кафедры.Compute("Max(Код)", "")) + 1
        newRowKaf("Номер") = Main.GetValueIsDBNull(RUP.PlanDS.Кафедры.Compute("Count(Код)", "")) + 1
        newRowKaf("Название") = "Кафедра " & newRowKaf("Номер")
        RUP.PlanDS.Кафедры.Rows.Add(newRowKaf)
        ' Logged as Added with no field name, so Cancel's replay can take the new row back out.
        RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Кафедры.TableName, CInt(newRowKaf("Код")), UPVRecordStatus.Added, "", Nothing, Nothing)
        Try
            ' Makes the new department the plan's profile department; any exception is swallowed,
            ' and this assignment is not written to the log.
            RUP.MyPlanRow("КодПрофКафедры") = newRowKaf("Код")
        Catch ex As Exception
        End Try

    End Sub


    Private Sub bbiDeleteKaf_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiDeleteKaf.ItemClick
        If GridKaf.SelectedRowsCount = 0 Then Exit Sub
        Dim selRowKaf As DataRow = Nothing
        ' Walks the selection backwards and skips negative handles, which the grid uses for group
        ' rows rather than data rows.
        For i As Integer = (GridKaf.SelectedRowsCount - 1) To 0 Step -1
            If GridKaf.GetSelectedRows()(i) >= 0 Then
                selRowKaf = GridKaf.GetDataRow(GridKaf.GetSelectedRows()(i))
                If Not selRowKaf Is Nothing Then
                    Dim value As Boolean = True
                    ' Toggles the soft-delete flag, so flagged rows are restored and the rest are
                    ' flagged; the old and new values are logged before the row changes.
                    If selRowKaf.Item("Удалена") = True Then value = False
                    RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Кафедры.TableName, CInt(selRowKaf("Код")), UPVRecordStatus.Modified, "Удалена", selRowKaf.Item("Удалена"), value)
                    selRowKaf.Item("Удалена") = value
                End If
            End If
        Next
    End Sub

    Private Sub bbiFullDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiFullDelete.ItemClick
        If GridKaf.SelectedRowsCount = 0 Then Exit Sub
        If MessageBox.Show("Вы уверены, что хотите полность удалить выбранные кафедры из списка? Операция не может быть отменена!", "Запрос подтверждения", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        If GridKaf.SelectedRowsCount > 0 Then
            ' Removes the rows from the bound table itself; because nothing is logged, Cancel
            ' cannot bring them back.
            GridKaf.DeleteSelectedRows()
        End If
    End Sub

    Private Sub bbiLoadFromFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiLoadFromFile.ItemClick
        'Replace existing with what's in the file
        RUP.MyWS.ReplaceKafOfLocal()
    End Sub

    Private Sub bbiSaveToFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiSaveToFile.ItemClick
        'Write the current list to the file
        RUP.WriteKafListFromFile()
    End Sub

    ''' <summary>
    ''' Opening an edit keeps the pre-edit value as the row's Current version, so CellValueChanged
    ''' can log it or restore it with CancelEdit.
    ''' </summary>
    Private Sub GridKaf_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridKaf.CellValueChanging
        Dim row As DataRow = (TryCast(sender, GridView)).GetDataRow(e.RowHandle)
        row.BeginEdit()
    End Sub

    Private Sub GridKaf_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridKaf.CellValueChanged
        Dim view As GridView = TryCast(sender, GridView)
        Dim row As DataRow = view.GetDataRow(e.RowHandle)

        Dim arrKafs() As dsSOLBEFEN.КафедрыRow = RUP.PlanDS.Кафедры.Select()

        If e.Column.FieldName = "Номер" Then
            ' Only rows not flagged deleted count; for example, changing Номер to 3 fails if
            ' another active department already has Номер 3.
            If RUP.PlanDS.Кафедры.Select("Номер=" & row("Номер") & " and Код<>" & row("Код") & " and Удалена=false").Length > 0 Then
                MsgBox("Кафедра с таким номером уже существует! Действие не выполнено", MsgBoxStyle.Exclamation, "Ошибка данных")
                row.CancelEdit()
                view.FocusedRowHandle = e.RowHandle
                view.FocusedColumn = view.Columns("Номер")
                view.Focus()
                Exit Sub
            End If
        End If

        If e.Column.FieldName = "Название" Then
            If row("Название") = "" Then
                MsgBox("Название кафедры не может быть пустой строкой! Действие не выполнено", MsgBoxStyle.Exclamation, "Ошибка данных")
                row.CancelEdit()
                view.FocusedRowHandle = e.RowHandle
                view.FocusedColumn = view.Columns("Название")
                view.Focus()
                Exit Sub
            End If
        End If

        ' This check runs for an edit to any column, so even a Номер edit is rejected while the
        ' row's name matches another active row; single quotes are doubled to keep the filter
        ' valid, so O'Neil becomes 'O''Neil'.
        If RUP.PlanDS.Кафедры.Select("Название='" & row("Название").ToString().Replace("'", "''") & "' and Код<>" & row("Код") & " and Удалена=false").Length > 0 Then
            MsgBox("Кафедра с таким наименованием уже существует! Действие не выполнено", MsgBoxStyle.Exclamation, "Ошибка данных")
            row.CancelEdit()
            view.FocusedRowHandle = e.RowHandle
            view.FocusedColumn = view.Columns("Название")
            view.Focus()
            Exit Sub
        End If

        ' While the edit is open, the Current version still holds the old value and the plain
        ' indexer returns the proposed one, so the log gets old then new before EndEdit commits.
        RUP.AddRowChanges(TableChanges, RUP.PlanDS.DataSetName, RUP.PlanDS.Кафедры.TableName, CInt(row("Код")), UPVRecordStatus.Modified, e.Column.FieldName, row.Item(e.Column.FieldName, DataRowVersion.Current), row(e.Column.FieldName))
        row.EndEdit()


    End Sub

    Private Sub tsbResetCodKaf_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tsbResetCodKaf.ItemClick
        Dim barkaf = RUP.PlanDS.Кафедры.FindByКод(1)
        If Not barkaf Is Nothing Then
            MessageBox.Show("Выполнение данной операции невозможно", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Подтвердите, что Вы понимаете смысл данной операции, и действительно хотите заменить идентификатор кафедры на её номер!?", _
                        "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Commits all pending changes on the table, so the code rewrite below starts from a
        ' committed state.
        RUP.PlanDS.Кафедры.AcceptChanges()

        Dim arrKafs() As dsSOLBEFEN.КафедрыRow = RUP.PlanDS.Кафедры.Select("", "Номер ASC")
        ' After sorting by Номер, equal neighbours mean a duplicate number, and Код cannot take
        ' that number twice.
        For i As Integer = 1 To arrKafs.Length - 1
            If arrKafs(i).Номер = arrKafs(i - 1).Номер Then
                MessageBox.Show("Выполнение данной операции невозможно", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Next
        ' Codes are first moved above every existing code and number, because Код is the key
        ' searched by FindByКод. For example, A (Код 5, Номер 2) and B (Код 2, Номер 3) would
        ' clash if A took code 2 straight away. Moved first to 6 and 7, they then become 2 and 3.
        Dim tmpCod As Integer = 0
        For Each kafrow In arrKafs
            tmpCod = Math.Max(tmpCod, Math.Max(kafrow.Код, kafrow.Номер))
        Next
        For Each kafrow In arrKafs
            tmpCod += 1
            kafrow.Код = tmpCod
        Next


        ' Every temporary code now lies above all the numbers, so assigning Код = Номер in order
        ' cannot collide.
        For Each kafrow In arrKafs

            kafrow.Код = kafrow.Номер

        Next

        ' The code change is not written to the undo log.
        MessageBox.Show("Операция выполнена. Требуется перезагрузка плана, чтобы привести в соответствие отображение данных!", "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Both imports replace the list with a plan file's; the one with links moves the disciplines to the file's
    ''' department of the same number.
    ''' </summary>
    Private Sub bbiImportKafList_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiImportKafList.ItemClick, bbiImportKafListWithLink.ItemClick
        Dim ofd As New System.Windows.Forms.OpenFileDialog
        ofd.Filter = Main.FilterOpenFile
        ofd.Title = "Выберите файл учебного плана ВО"

        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The selected file is opened as a separate workspace and used as the source for the
            ' replacement.
            sws = New SOLBEFEN.clsWorkSpace(ofd.FileName, False, "", "", "", OfflineDB, Nothing)
            ' e.Item tells which of the two buttons handled by this method was clicked.
            If e.Item Is bbiImportKafListWithLink Then
                RUP.ReplaceKafListWithLink(RUP.MyWS, sws, CompareRefBookCaf.CompareCodeWriting)
            Else
                RUP.ReplaceKafListWithoutLink(RUP.MyWS, sws)
            End If
            ' Rebinds the grid to a fresh view after the replacement.
            Dim dv As New DataView(RUP.PlanDS.Кафедры)
            GridKafControl.DataSource = dv
        End If
    End Sub

End Class
