Partial Class frnMain
    Inherits System.Windows.Forms.Form


End Class
