Partial Class frnMain
    Inherits System.Windows.Forms.Form

    Private WithEvents BandedGridColumn73 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn74 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn

End Class
