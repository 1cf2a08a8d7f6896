' Grid event handlers for gvPS_OPOP and handlers for choosing and editing a FastReport template.
' The Task and Object cells of a row whose IdVD gives 0 are both blocked from editing and tinted,
' so the two handlers keep the same test. IdVD cells are merged by comparing IdVD together with
' IdGroupPS. The template path picked in bSrc_Click is kept in the form field sFN, which
' bEdit_Click then loads.
Imports MMISBL
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts

Partial Public Class dlgGeneralOPOP
    Inherits System.Windows.Forms.Form

#Region " Описание переменных "

#End Region

    Private Sub gvPS_OPOP_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles gvPS_OPOP.ShowingEditor
        Dim View As GridView = TryCast(sender, GridView)
        Dim row As DataRow = View.GetFocusedDataRow()
        If row Is Nothing Then Return

        ' Returning with e.Cancel set keeps the editor closed, so Task and Object stay read-only
        ' for rows with an IdVD of 0.
        If View.FocusedColumn.FieldName = "Task" OrElse View.FocusedColumn.FieldName = "Object" Then
            If Main.GetValueIsDBNull(row.Item("IdVD")) = 0 Then e.Cancel = True
        End If
    End Sub

    Private Sub gvPS_OPOP_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles gvPS_OPOP.RowCellStyle
        Dim View As GridView = TryCast(sender, GridView)
        Dim row As DataRow = View.GetDataRow(e.RowHandle)
        If row Is Nothing Then Return

        If e.Column.FieldName = "Task" OrElse e.Column.FieldName = "Object" Then
            ' Uses the same test as gvPS_OPOP_ShowingEditor, so the Honeydew colour shows which
            ' cells cannot be edited.
            If Main.GetValueIsDBNull(row.Item("IdVD")) = 0 Then e.Appearance.BackColor = Color.Honeydew
        End If
    End Sub

    Private Sub gvPS_OPOP_CellMerge(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.CellMergeEventArgs) Handles gvPS_OPOP.CellMerge
        Dim View As GridView = TryCast(sender, GridView)

        Try
            If e.Column.FieldName = "IdVD" Then
                Dim id1 As Integer = Main.GetValueIsDBNull(View.GetRowCellValue(e.RowHandle1, e.Column))
                Dim id2 As Integer = Main.GetValueIsDBNull(View.GetRowCellValue(e.RowHandle2, e.Column))

                ' проверяем поле с номерами подстанций
                Dim ps1 As String = Convert.ToString(View.GetRowCellValue(e.RowHandle1, View.Columns("IdGroupPS")))
                Dim ps2 As String = Convert.ToString(View.GetRowCellValue(e.RowHandle2, View.Columns("IdGroupPS")))


                ' Both keys must match. For example, two rows with IdVD 5 but IdGroupPS "1" and
                ' "2" stay separate.
                e.Merge = id1 = id2 AndAlso ps1 = ps2
                ' Setting e.Handled makes the grid use this decision instead of its own value
                ' comparison.
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Работа с шаблоном Отчета"

    Private Sub bSrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSrc.Click
        Using file As New OpenFileDialog
        file.Filter = "Файл шаблона (*.frx)|*.frx;"
        file.Multiselect = False
        If file.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' sFN is the path that bEdit_Click opens, and txtSource shows the same path.
            sFN = file.FileName
            txtSource.Text = file.FileName
            txtSource.Tag = file.FileName
        End If
        End Using
    End Sub

    Private Sub bEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bEdit.Click
        Dim fileName = sFN
        If IO.File.Exists(fileName) = False Then MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & fileName, MsgBoxStyle.Critical) : Return

        Using report As New FastReport.Report
        report.Load(sFN)

        If report Is Nothing Then MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical) : Exit Sub
        ' The template is given the data from fDataRep before the designer opens.
        fDataRep.RegisterData(report)
        report.Design()
        End Using
    End Sub

#End Region

End Class
