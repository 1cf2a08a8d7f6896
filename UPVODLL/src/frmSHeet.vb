Imports UPVODLL
Public Class frmSHeet
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Merges every cell in the active worksheet's current selection into one merged range.
        SpreadsheetControl1.Document.Worksheets.ActiveWorksheet.MergeCells(SpreadsheetControl1.Document.Worksheets.ActiveWorksheet.Selection)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Using sfd As New SaveFileDialog()
            sfd.DefaultExt = ".pdf"
            ' The PDF is exported only when the user confirms; cancelling the dialog writes
            ' nothing.
            If (sfd.ShowDialog() = DialogResult.OK) Then
                Me.SpreadsheetControl1.ExportToPdf(sfd.FileName)
            End If
        End Using
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Shows the width of the selected cell's column, with the number turned into text for the
        ' message box.
        MessageBox.Show(SpreadsheetControl1.Document.Worksheets.ActiveWorksheet.SelectedCell.ColumnWidth)
    End Sub
End Class
