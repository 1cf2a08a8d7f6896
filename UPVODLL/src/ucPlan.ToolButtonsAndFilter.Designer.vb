Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents tsbtPractDiff As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtParamPr As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAutoZapKontrol As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtDistributeHoursCtrl As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtPlanInterHours As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtPlanDistHours As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtInterElectHours As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtPlanNavUPDisc As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtPlanNavDownDisc As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtPlanHBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtPlanHForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator69 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtPlanVisEmptyRows As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtPlanVisDetailRows As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtHelpPlan As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDiagramm As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents pFilter As System.Windows.Forms.Panel

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFiltExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFiltReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFiltOK As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCmbCourse As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents chkCmbPeriod As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents rbtFilterPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFilterCourse As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkCmbKafedra As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkNoFilterData As System.Windows.Forms.CheckBox
    Friend WithEvents UcSearchPanel1 As ucSearchPanel
    Friend WithEvents tsbRalmetecRPD As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbImportInfoForBeltaRen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClearKontactH As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAddNewBlockForCALTANIX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbUpdateIndex As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripComboBoxZoomPercent As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsddbImportLinkOfKaf As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiImportLinkOfKafFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportLinkOfKafFromDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtPlanPrPreparingHours As System.Windows.Forms.ToolStripButton
End Class
