' Event handlers keep dependent dialog controls in step: the year count recomputes an end date,
' and radio buttons set a combo or rerun GUI_Tuning.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors

Partial Public Class DialogNewPlan
    Inherits System.Windows.Forms.Form

#Region "ОПО"
    Private Sub nmdCountYears_ValueChanged(sender As Object, e As EventArgs) Handles nmdCountYears.ValueChanged
        ' Only when the second type is selected: start 2024-09-01 plus 2 years, minus one day,
        ' gives 2026-08-31.
        If cmbTypeGYP_DPO.SelectedIndex = 1 Then EndDateEdit_DPO.EditValue = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, Convert.ToDouble(nmdCountYears.Value), CDate(StartDateEdit_DPO.EditValue)))

    End Sub

#End Region
#Region "СПО"
    Private Sub rbHoursAsp_CheckedChanged(sender As Object, e As EventArgs) Handles rbHoursAsp.CheckedChanged
        ' Checking selects the first entry; unchecking clears the selection with -1.
        cmbHTypeAsp.SelectedIndex = If(rbHoursAsp.Checked, 0, -1)
    End Sub
    Private Sub rbFGOS3p_SPO_CheckedChanged(sender As Object, e As EventArgs) Handles rbTOP50.CheckedChanged, rbFGOS3p_SPO.CheckedChanged, rb4plus.CheckedChanged, rbSPO3pp.CheckedChanged
        GUI_Tuning()
    End Sub

#End Region
End Class
