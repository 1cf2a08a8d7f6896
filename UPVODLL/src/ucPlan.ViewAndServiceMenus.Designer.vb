Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents tsbIzPhizkult As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbModuleView As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsiHideShowItogi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiShowHideItogiBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator67 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbModuleBaseControls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbModuleAllControls As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator68 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSetViewPlan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbZoomView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPlanVisEmptyRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFixedColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ИндексToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbServiceModule As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbPlanHBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPlanHForward As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorPhysCult As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPlanNavUPDisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPlanNavDownDisc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbPlanInsertNewRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbExportExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbDetailGIA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPlanIGA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbHoursPercent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPercentKaf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtSearchPanel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator58 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtDeleteObj As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator70 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtПреобразоватьВЗаголовок As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtПреобразоватьВДисциплину As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator59 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtPlanIncludeDiscControls As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbImportObject As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiImportLinkOfKaf As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbMoveObject As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbImportCmptFromPlan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator63 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtWithoutZET As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtIzPhizkult As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtAdaptation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator64 As System.Windows.Forms.ToolStripSeparator

End Class
