Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Partial Class frnMain
    Inherits System.Windows.Forms.Form

End Class
