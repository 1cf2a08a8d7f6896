Partial Class frnMain
    Inherits System.Windows.Forms.Form

    Public WithEvents ClTCmpt As DevExpress.XtraGrid.Columns.GridColumn

End Class
