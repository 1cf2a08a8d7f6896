' Changes how the grid is exported, so that one plan column is written as a fixed label on a light
' green fill.
Imports SOLBEFEN
Imports SOLBEFEN.Classes
Imports SOLBEFEN.DataText


Imports DevExpress.XtraEditors


Imports DRANOLOR

Partial Public Class CGDPlanModule

    Private Sub op_CustomizeCell(ByVal ea As DevExpress.Export.CustomizeCellEventArgs)
        Dim row As System.Data.DataRow = CType(FMainGrid.GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow

        ' The target field name is built when the cell is exported, from "HPlan" plus the current
        ' name of column 101.
        If ea.ColumnFieldName = ("HPlan" + fModPlan.ColumnsVZColl(101).Name) Then
            ea.Value = "РП"
            ea.Formatting.BackColor = Color.FromArgb(255, 216, 228, 188)
            ' Marks the cell as handled, so the exporter uses this value and fill.
            ea.Handled = True
            Return
        End If
    End Sub


End Class
