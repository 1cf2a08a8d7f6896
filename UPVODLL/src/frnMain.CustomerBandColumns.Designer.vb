Partial Class frnMain
    Inherits System.Windows.Forms.Form

    Private WithEvents BandedGridColumn75 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn76 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn77 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn78 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn79 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn80 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn81 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn82 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn83 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn84 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn85 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn86 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn87 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn88 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn115 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn116 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn117 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn118 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn119 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn120 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn121 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn122 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn123 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn124 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn125 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn126 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn127 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn128 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn129 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Private WithEvents BandedGridColumn130 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
End Class
