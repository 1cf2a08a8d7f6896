Partial Class DialogSetViewPlan
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkHoursPrPreparing As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLevel As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHoursOstIzuchAudN As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHoursPereattAudN As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkETFact As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkET As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkCtrlInSession As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSubject As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkET_VZ As DevExpress.XtraEditors.CheckEdit
End Class
