' Pins a grid column to one fixed width; banded columns are cast and handled by the general
' overload.
Imports UPVODLL
Partial Public Class CGDPlanModule

    Private Sub SetWidth(cl As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn, w As Integer)
        SetWidth(CType(cl, DevExpress.XtraGrid.Columns.GridColumn), w)
    End Sub

    Private Sub SetWidth(gc As DevExpress.XtraGrid.Columns.GridColumn, w As Integer)
        ' Min, max and width all equal w, so the column's width cannot vary.
        gc.MinWidth = w
        gc.MaxWidth = w
        gc.Width = w
    End Sub

End Class
