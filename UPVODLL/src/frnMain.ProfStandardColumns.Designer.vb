Partial Class frnMain
    Inherits System.Windows.Forms.Form

    Private WithEvents clPS_Code As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Name As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Doc As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents clPS_Date As DevExpress.XtraTreeList.Columns.TreeListColumn

End Class
