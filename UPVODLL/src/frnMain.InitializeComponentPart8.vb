Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.tpDC.Text = "Диаграмма"
        Me.tpDC.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridDC, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridDC.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridDC.BackColorBkg = System.Drawing.Color.Silver
        Me.gridDC.BackColorFixed = System.Drawing.Color.White
        Me.gridDC.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridDC.BackColorSel = System.Drawing.Color.Transparent
        Me.gridDC.BoldFixedCell = False
        Me.gridDC.BorderColor = System.Drawing.Color.DarkGray
        Me.gridDC.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
        Me.gridDC.CellBorderColor = System.Drawing.Color.DimGray
        Me.gridDC.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridDC.CheckedImage = CType(resources.GetObject("gridDC.CheckedImage"), System.Drawing.Bitmap)
        Me.gridDC.DisplayFocusRect = False
        Me.gridDC.DisplayRowArrow = True
        Me.gridDC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDC.DrawMode = FlexCell.DrawModeEnum.DrawAll
        Me.gridDC.EnterKeyMoveTo = FlexCell.MoveToEnum.Across
        Me.gridDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridDC.GridColor = System.Drawing.Color.White
        Me.gridDC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridDC.Location = New System.Drawing.Point(0, 36)
        Me.gridDC.Name = "gridDC"
        Me.gridDC.Size = New System.Drawing.Size(1000, 549)
        Me.gridDC.TabIndex = 3
        Me.gridDC.UncheckedImage = CType(resources.GetObject("gridDC.UncheckedImage"), System.Drawing.Bitmap)
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.PanelControl1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.PanelControl1.Controls.Add(Me.chbOptionViewDiagramm)
        Me.PanelControl1.Controls.Add(Me.cmbViewDiagramm)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Controls.Add(Me.bClearCmptFilter)
        Me.PanelControl1.Controls.Add(Me.bAddCmptFilter)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1000, 36)
        Me.PanelControl1.TabIndex = 28
        Me.chbOptionViewDiagramm.EditValue = ", "
        Me.chbOptionViewDiagramm.Location = New System.Drawing.Point(82, 5)
        Me.chbOptionViewDiagramm.MenuManager = Me.BarManagerMainMenu
        Me.chbOptionViewDiagramm.Name = "chbOptionViewDiagramm"
        Me.chbOptionViewDiagramm.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chbOptionViewDiagramm.Properties.Appearance.Options.UseFont = True
        Me.chbOptionViewDiagramm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chbOptionViewDiagramm.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Компетенции", System.Windows.Forms.CheckState.Checked), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Коды кафедр"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem(Nothing, "Контактные часы по видам занятий")})
        Me.chbOptionViewDiagramm.Size = New System.Drawing.Size(311, 20)
        Me.chbOptionViewDiagramm.TabIndex = 9
        Me.cmbViewDiagramm.EditValue = "Только модули"
        Me.cmbViewDiagramm.Location = New System.Drawing.Point(400, 5)
        Me.cmbViewDiagramm.MenuManager = Me.BarManagerMainMenu
        Me.cmbViewDiagramm.Name = "cmbViewDiagramm"
        Me.cmbViewDiagramm.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbViewDiagramm.Properties.Appearance.Options.UseFont = True
        Me.cmbViewDiagramm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbViewDiagramm.Properties.Items.AddRange(New Object() {"Только модули", "Составляющие модулей"})
        Me.cmbViewDiagramm.Size = New System.Drawing.Size(160, 20)
        Me.cmbViewDiagramm.TabIndex = 8
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(5, 8)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(70, 14)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "Отображать"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.bClearCmptFilter, DevExpress.Utils.DefaultBoolean.[Default])
        Me.bClearCmptFilter.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.bClearCmptFilter.Image = CType(resources.GetObject("bClearCmptFilter.Image"), System.Drawing.Image)
        Me.bClearCmptFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bClearCmptFilter.Location = New System.Drawing.Point(770, 2)
        Me.bClearCmptFilter.Name = "bClearCmptFilter"
        Me.bClearCmptFilter.Size = New System.Drawing.Size(138, 27)
        Me.bClearCmptFilter.TabIndex = 4
        Me.bClearCmptFilter.Text = "     Очистить фильтр"
        Me.bClearCmptFilter.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.bAddCmptFilter, DevExpress.Utils.DefaultBoolean.[Default])
        Me.bAddCmptFilter.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.bAddCmptFilter.Image = CType(resources.GetObject("bAddCmptFilter.Image"), System.Drawing.Image)
        Me.bAddCmptFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bAddCmptFilter.Location = New System.Drawing.Point(568, 2)
        Me.bAddCmptFilter.Name = "bAddCmptFilter"
        Me.bAddCmptFilter.Size = New System.Drawing.Size(195, 27)
        Me.bAddCmptFilter.TabIndex = 3
        Me.bAddCmptFilter.Text = "     Фильтр по компетенциям"
        Me.bAddCmptFilter.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpPivotTbl, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpPivotTbl.Controls.Add(Me.UcPivotTbl1)
        Me.tpPivotTbl.ImageIndex = 7
        Me.tpPivotTbl.Location = New System.Drawing.Point(4, 26)
        Me.tpPivotTbl.Name = "tpPivotTbl"
        Me.tpPivotTbl.Size = New System.Drawing.Size(1000, 585)
        Me.tpPivotTbl.TabIndex = 19
        Me.tpPivotTbl.Text = "Свод"
        Me.tpPivotTbl.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcPivotTbl1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcPivotTbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcPivotTbl1.Location = New System.Drawing.Point(0, 0)
        Me.UcPivotTbl1.Name = "UcPivotTbl1"
        Me.UcPivotTbl1.Size = New System.Drawing.Size(1000, 585)
        Me.UcPivotTbl1.TabIndex = 0
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpCourse, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpCourse.AutoScroll = True
        Me.tpCourse.AutoScrollMinSize = New System.Drawing.Size(880, 0)
        Me.tpCourse.BackColor = System.Drawing.Color.White
        Me.tpCourse.Controls.Add(Me.UcPlanCourse1)
        Me.tpCourse.ForeColor = System.Drawing.Color.Black
        Me.tpCourse.ImageIndex = 7
        Me.tpCourse.Location = New System.Drawing.Point(4, 26)
        Me.tpCourse.Name = "tpCourse"
        Me.tpCourse.Size = New System.Drawing.Size(1000, 585)
        Me.tpCourse.TabIndex = 9
        Me.tpCourse.Text = "Курс"
        Me.tpCourse.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcPlanCourse1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.UcPlanCourse1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcPlanCourse1.Location = New System.Drawing.Point(0, 0)
        Me.UcPlanCourse1.Name = "UcPlanCourse1"
        Me.UcPlanCourse1.Size = New System.Drawing.Size(1000, 585)
        Me.UcPlanCourse1.TabIndex = 54
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpSpec, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpSpec.Controls.Add(Me.SplitSpec)
        Me.tpSpec.Location = New System.Drawing.Point(4, 26)
        Me.tpSpec.Name = "tpSpec"
        Me.tpSpec.Size = New System.Drawing.Size(1000, 585)
        Me.tpSpec.TabIndex = 22
        Me.tpSpec.Text = "Спец."
        Me.tpSpec.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitSpec, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitSpec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitSpec.Location = New System.Drawing.Point(0, 0)
        Me.SplitSpec.Name = "SplitSpec"
        Me.SplitSpec.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitSpec.Panel1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitSpec.Panel1.Controls.Add(Me.gcSpec)
        Me.SplitSpec.Panel1.Controls.Add(Me.tsSpec)
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.SplitSpec.Panel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.SplitSpec.Panel2.Controls.Add(Me.gcSpecComis)
        Me.SplitSpec.Panel2.Controls.Add(Me.tsSpecComis)
        Me.SplitSpec.Size = New System.Drawing.Size(1000, 585)
        Me.SplitSpec.SplitterDistance = 241
        Me.SplitSpec.SplitterWidth = 6
        Me.SplitSpec.TabIndex = 1
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsSpec, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsSpec.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSpec.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddComplexFK, Me.tsbEditSpecCtrl, Me.ToolStripSeparator16, Me.tsbShowComis})
        Me.tsSpec.Location = New System.Drawing.Point(0, 0)
        Me.tsSpec.Name = "tsSpec"
        Me.tsSpec.Size = New System.Drawing.Size(1000, 25)
        Me.tsSpec.TabIndex = 35
        Me.tsSpec.Text = "ToolStrip1"
        Me.tsbAddComplexFK.Image = CType(resources.GetObject("tsbAddComplexFK.Image"), System.Drawing.Image)
        Me.tsbAddComplexFK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddComplexFK.Name = "tsbAddComplexFK"
        Me.tsbAddComplexFK.Size = New System.Drawing.Size(79, 22)
        Me.tsbAddComplexFK.Text = "Добавить"
        Me.tsbEditSpecCtrl.Image = CType(resources.GetObject("tsbEditSpecCtrl.Image"), System.Drawing.Image)
        Me.tsbEditSpecCtrl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditSpecCtrl.Name = "tsbEditSpecCtrl"
        Me.tsbEditSpecCtrl.Size = New System.Drawing.Size(107, 22)
        Me.tsbEditSpecCtrl.Text = "Редактировать"
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        Me.tsbShowComis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbShowComis.Image = CType(resources.GetObject("tsbShowComis.Image"), System.Drawing.Image)
        Me.tsbShowComis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbShowComis.Name = "tsbShowComis"
        Me.tsbShowComis.Size = New System.Drawing.Size(23, 22)
        Me.tsbShowComis.Text = "Скрыть/отобразить панель с комиссиями"
        Me.gcSpecComis.Dock = System.Windows.Forms.DockStyle.Left
        Me.gcSpecComis.Location = New System.Drawing.Point(0, 25)
        Me.gcSpecComis.MainView = Me.gvSpecComis
        Me.gcSpecComis.Name = "gcSpecComis"
        Me.gcSpecComis.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit4, Me.RepositoryItemLookUpEdit4})
        Me.gcSpecComis.Size = New System.Drawing.Size(820, 313)
        Me.gcSpecComis.TabIndex = 35
        Me.gcSpecComis.ToolTipController = Me.ttNote
        Me.gcSpecComis.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpecComis})
        Me.gvSpecComis.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpecComis.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvSpecComis.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvSpecComis.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvSpecComis.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvSpecComis.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvSpecComis.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvSpecComis.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvSpecComis.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvSpecComis.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvSpecComis.Appearance.GroupRow.Options.UseFont = True
        Me.gvSpecComis.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvSpecComis.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpecComis.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvSpecComis.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpecComis.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpecComis.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvSpecComis.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvSpecComis.Appearance.Row.Options.UseBackColor = True
        Me.gvSpecComis.Appearance.Row.Options.UseFont = True
        Me.gvSpecComis.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpecComis.Appearance.VertLine.Options.UseBackColor = True
        Me.gvSpecComis.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvSpecComis.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvSpecComis.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvSpecComis.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvSpecComis.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvSpecComis.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvSpecComis.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvSpecComis.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvSpecComis.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvSpecComis.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvSpecComis.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvSpecComis.AppearancePrint.Row.Options.UseFont = True
        Me.gvSpecComis.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn62, Me.GridColumn68, Me.GridColumn71, Me.GridColumn63, Me.GridColumn64, Me.GridColumn65, Me.GridColumn69, Me.GridColumn66, Me.GridColumn70, Me.GridColumn72})
        Me.gvSpecComis.DetailHeight = 500
        Me.gvSpecComis.GridControl = Me.gcSpecComis
        Me.gvSpecComis.GroupCount = 2
        Me.gvSpecComis.GroupFormat = "[#image]{1} {2}"
        Me.gvSpecComis.Images = Me.ImageList1
        Me.gvSpecComis.LevelIndent = 10
        Me.gvSpecComis.Name = "gvSpecComis"
        Me.gvSpecComis.OptionsCustomization.AllowGroup = False
        Me.gvSpecComis.OptionsDetail.ShowDetailTabs = False
        Me.gvSpecComis.OptionsFilter.AllowFilterEditor = False
        Me.gvSpecComis.OptionsNavigation.AutoFocusNewRow = True
        Me.gvSpecComis.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvSpecComis.OptionsPrint.PrintDetails = True
        Me.gvSpecComis.OptionsPrint.PrintFooter = False
        Me.gvSpecComis.OptionsPrint.PrintGroupFooter = False
        Me.gvSpecComis.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvSpecComis.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvSpecComis.OptionsSelection.MultiSelect = True
        Me.gvSpecComis.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvSpecComis.OptionsView.ColumnAutoWidth = False
        Me.gvSpecComis.OptionsView.RowAutoHeight = True
        Me.gvSpecComis.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvSpecComis.OptionsView.ShowGroupPanel = False
        Me.gvSpecComis.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn68, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn71, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.GridColumn62.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn62.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn62.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn62.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn62.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn62.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn62.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn62.Caption = "Код"
        Me.GridColumn62.MinWidth = 12
        Me.GridColumn62.Name = "GridColumn62"
        Me.GridColumn62.OptionsColumn.AllowEdit = False
        Me.GridColumn62.OptionsColumn.FixedWidth = True
        Me.GridColumn62.Width = 33
        Me.GridColumn68.Caption = "ФК"
        Me.GridColumn68.FieldName = "КодКомплекснойФК"
        Me.GridColumn68.Name = "GridColumn68"
        Me.GridColumn71.Caption = "Номер"
        Me.GridColumn71.FieldName = "НомерКомиссии"
        Me.GridColumn71.Name = "GridColumn71"
        Me.GridColumn63.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn63.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn63.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn63.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn63.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn63.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn63.Caption = "Вид"
        Me.GridColumn63.FieldName = "КодВидаРабот"
        Me.GridColumn63.Name = "GridColumn63"
        Me.GridColumn63.OptionsColumn.FixedWidth = True
        Me.GridColumn63.Visible = True
        Me.GridColumn63.VisibleIndex = 0
        Me.GridColumn63.Width = 100
        Me.GridColumn64.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn64.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn64.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn64.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn64.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn64.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn64.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn64.Caption = "Наименование"
        Me.GridColumn64.ColumnEdit = Me.RepositoryItemMemoEdit4
        Me.GridColumn64.FieldName = "Наименование"
        Me.GridColumn64.Name = "GridColumn64"
        Me.GridColumn64.OptionsColumn.FixedWidth = True
        Me.GridColumn64.Visible = True
        Me.GridColumn64.VisibleIndex = 1
        Me.GridColumn64.Width = 360
        Me.RepositoryItemMemoEdit4.AcceptsReturn = False
        Me.RepositoryItemMemoEdit4.Name = "RepositoryItemMemoEdit4"
        Me.RepositoryItemMemoEdit4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridColumn65.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn65.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn65.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn65.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn65.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn65.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn65.Caption = "Кафедра"
        Me.GridColumn65.FieldName = "КодКафедры"
        Me.GridColumn65.Name = "GridColumn65"
        Me.GridColumn65.OptionsColumn.FixedWidth = True
        Me.GridColumn65.Visible = True
        Me.GridColumn65.VisibleIndex = 2
        Me.GridColumn65.Width = 60
        Me.GridColumn69.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn69.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn69.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn69.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn69.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn69.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn69.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn69.Caption = "Студентов"
        Me.GridColumn69.FieldName = "КоличествоСтудентов"
        Me.GridColumn69.Name = "GridColumn69"
        Me.GridColumn69.OptionsColumn.FixedWidth = True
        Me.GridColumn69.Visible = True
        Me.GridColumn69.VisibleIndex = 3
        Me.GridColumn69.Width = 70
        Me.GridColumn66.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn66.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn66.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn66.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn66.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn66.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn66.Caption = "Норматив"
        Me.GridColumn66.FieldName = "Норматив"
        Me.GridColumn66.Name = "GridColumn66"
        Me.GridColumn66.OptionsColumn.FixedWidth = True
        Me.GridColumn66.Visible = True
        Me.GridColumn66.VisibleIndex = 4
        Me.GridColumn66.Width = 90
        Me.GridColumn70.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn70.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn70.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn70.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn70.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn70.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn70.Caption = "Часов"
        Me.GridColumn70.FieldName = "Часов"
        Me.GridColumn70.Name = "GridColumn70"
        Me.GridColumn70.OptionsColumn.FixedWidth = True
        Me.GridColumn70.Visible = True
        Me.GridColumn70.VisibleIndex = 5
        Me.GridColumn70.Width = 60
        Me.GridColumn72.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn72.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn72.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn72.AppearanceHeader.Options.UseImage = True
        Me.GridColumn72.Caption = "х"
        Me.GridColumn72.FieldName = "Delete"
        Me.GridColumn72.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.GridColumn72.ImageOptions.ImageIndex = 6
        Me.GridColumn72.Name = "GridColumn72"
        Me.GridColumn72.OptionsColumn.AllowEdit = False
        Me.GridColumn72.OptionsColumn.FixedWidth = True
        Me.GridColumn72.ToolTip = "Удалить"
        Me.GridColumn72.Visible = True
        Me.GridColumn72.VisibleIndex = 6
        Me.GridColumn72.Width = 20
        Me.RepositoryItemLookUpEdit4.AutoHeight = False
        Me.RepositoryItemLookUpEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit4.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
        Me.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4"
        Me.RepositoryItemLookUpEdit4.NullText = ""
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.LabelUPNameAsDoc, DevExpress.Utils.DefaultBoolean.[Default])
        Me.LabelUPNameAsDoc.AutoSize = True
        Me.LabelUPNameAsDoc.BackColor = System.Drawing.Color.Transparent
        Me.LabelUPNameAsDoc.Font = New System.Drawing.Font("Arial Narrow", 15.0!, System.Drawing.FontStyle.Bold)
        Me.LabelUPNameAsDoc.ForeColor = System.Drawing.Color.DarkBlue
        Me.LabelUPNameAsDoc.Location = New System.Drawing.Point(5, 166)
        Me.LabelUPNameAsDoc.Name = "LabelUPNameAsDoc"
        Me.LabelUPNameAsDoc.Size = New System.Drawing.Size(147, 24)
        Me.LabelUPNameAsDoc.TabIndex = 228
        Me.LabelUPNameAsDoc.Text = "УЧЕБНЫЙ ПЛАН"
        Me.ttNote.SetToolTip(Me.LabelUPNameAsDoc, "Сменить формулировку можно в настройках (Сервис - Параметры - Общее или двойной клик мыши на данном тексте)")
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.bAddProfile, DevExpress.Utils.DefaultBoolean.[Default])
        Me.bAddProfile.Image = CType(resources.GetObject("bAddProfile.Image"), System.Drawing.Image)
        Me.bAddProfile.Location = New System.Drawing.Point(6, 66)
        Me.bAddProfile.Name = "bAddProfile"
        Me.bAddProfile.Size = New System.Drawing.Size(29, 26)
        Me.bAddProfile.TabIndex = 287
        Me.ttNote.SetTitle(Me.bAddProfile, "Добавить/редактировать")
        Me.bAddProfile.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnWhoRatifEdit, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnWhoRatifEdit.Image = CType(resources.GetObject("btnWhoRatifEdit.Image"), System.Drawing.Image)
        Me.btnWhoRatifEdit.Location = New System.Drawing.Point(390, 16)
        Me.btnWhoRatifEdit.Name = "btnWhoRatifEdit"
        Me.btnWhoRatifEdit.Size = New System.Drawing.Size(29, 44)
        Me.btnWhoRatifEdit.TabIndex = 243
        Me.ttNote.SetToolTip(Me.btnWhoRatifEdit, "Изменить значение по умолчанию")
        Me.btnWhoRatifEdit.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.bEditPerson, DevExpress.Utils.DefaultBoolean.[Default])
        Me.bEditPerson.BackColor = System.Drawing.SystemColors.Control
        Me.bEditPerson.BackgroundImage = CType(resources.GetObject("bEditPerson.BackgroundImage"), System.Drawing.Image)
        Me.bEditPerson.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.bEditPerson.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bEditPerson.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bEditPerson.Location = New System.Drawing.Point(207, 0)
        Me.bEditPerson.Name = "bEditPerson"
        Me.bEditPerson.Size = New System.Drawing.Size(16, 16)
        Me.bEditPerson.TabIndex = 280
        Me.ttNote.SetToolTip(Me.bEditPerson, "Открыть редактор должностных лиц")
        Me.bEditPerson.UseVisualStyleBackColor = False
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnAddModulesForVD, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnAddModulesForVD.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddModulesForVD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAddModulesForVD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddModulesForVD.Image = My.Resources.Resources.tree
        Me.btnAddModulesForVD.Location = New System.Drawing.Point(332, 0)
        Me.btnAddModulesForVD.Name = "btnAddModulesForVD"
        Me.btnAddModulesForVD.Size = New System.Drawing.Size(33, 20)
        ToolTipItem1.Text = "Добавить в лист План профессиональные модули для выбранных видов деятельности"
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.ttNote.SetSuperTip(Me.btnAddModulesForVD, SuperToolTip1)
        Me.btnAddModulesForVD.TabIndex = 292
        Me.btnAddModulesForVD.UseVisualStyleBackColor = False
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsSpecComis, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsSpecComis.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSpecComis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel5, Me.tsbAddSpecComis, Me.tsbEditSpecComis, Me.tsbDelSpecComis, Me.ToolStripSeparator20, Me.ToolStripLabel6, Me.tsbAddMember})
        Me.tsSpecComis.Location = New System.Drawing.Point(0, 0)
        Me.tsSpecComis.Name = "tsSpecComis"
        Me.tsSpecComis.Size = New System.Drawing.Size(1000, 25)
        Me.tsSpecComis.TabIndex = 0
        Me.tsSpecComis.Text = "ToolStrip2"
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(70, 22)
        Me.ToolStripLabel5.Text = "Комиссии"
        Me.tsbAddSpecComis.Image = CType(resources.GetObject("tsbAddSpecComis.Image"), System.Drawing.Image)
        Me.tsbAddSpecComis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddSpecComis.Name = "tsbAddSpecComis"
        Me.tsbAddSpecComis.Size = New System.Drawing.Size(79, 22)
        Me.tsbAddSpecComis.Text = "Добавить"
        Me.tsbEditSpecComis.Image = CType(resources.GetObject("tsbEditSpecComis.Image"), System.Drawing.Image)
        Me.tsbEditSpecComis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditSpecComis.Name = "tsbEditSpecComis"
        Me.tsbEditSpecComis.Size = New System.Drawing.Size(107, 22)
        Me.tsbEditSpecComis.Text = "Редактировать"
        Me.tsbEditSpecComis.Visible = False
        Me.tsbDelSpecComis.Image = CType(resources.GetObject("tsbDelSpecComis.Image"), System.Drawing.Image)
        Me.tsbDelSpecComis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelSpecComis.Name = "tsbDelSpecComis"
        Me.tsbDelSpecComis.Size = New System.Drawing.Size(71, 22)
        Me.tsbDelSpecComis.Text = "Удалить"
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripLabel6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(116, 22)
        Me.ToolStripLabel6.Text = "Члены комиссии"
        Me.tsbAddMember.Image = CType(resources.GetObject("tsbAddMember.Image"), System.Drawing.Image)
        Me.tsbAddMember.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddMember.Name = "tsbAddMember"
        Me.tsbAddMember.Size = New System.Drawing.Size(79, 22)
        Me.tsbAddMember.Text = "Добавить"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpIGA, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpIGA.BackColor = System.Drawing.Color.White
        Me.tpIGA.Controls.Add(Me.TabIGA)
        Me.tpIGA.Controls.Add(Me.tsIGA)
        Me.tpIGA.ForeColor = System.Drawing.Color.Black
        Me.tpIGA.Location = New System.Drawing.Point(4, 26)
        Me.tpIGA.Name = "tpIGA"
        Me.tpIGA.Size = New System.Drawing.Size(1000, 585)
        Me.tpIGA.TabIndex = 14
        Me.tpIGA.Text = "ГИА"
        Me.tpIGA.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.TabIGA, DevExpress.Utils.DefaultBoolean.[Default])
        Me.TabIGA.Controls.Add(Me.tpIGA_GAK)
        Me.TabIGA.Controls.Add(Me.tpIGA_GEK)
        Me.TabIGA.Controls.Add(Me.tpIGA_VEx)
        Me.TabIGA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabIGA.Location = New System.Drawing.Point(0, 0)
        Me.TabIGA.Name = "TabIGA"
        Me.TabIGA.Padding = New System.Drawing.Point(20, 3)
        Me.TabIGA.SelectedIndex = 0
        Me.TabIGA.Size = New System.Drawing.Size(1000, 585)
        Me.TabIGA.TabIndex = 47
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpIGA_GAK, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpIGA_GAK.Controls.Add(Me.gridGAK)
        Me.tpIGA_GAK.Location = New System.Drawing.Point(4, 24)
        Me.tpIGA_GAK.Name = "tpIGA_GAK"
        Me.tpIGA_GAK.Padding = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.tpIGA_GAK.Size = New System.Drawing.Size(992, 557)
        Me.tpIGA_GAK.TabIndex = 0
        Me.tpIGA_GAK.Text = "ГЭК"
        Me.tpIGA_GAK.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridGAK, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGAK.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridGAK.BackColorBkg = System.Drawing.Color.White
        Me.gridGAK.BackColorFixed = System.Drawing.Color.White
        Me.gridGAK.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridGAK.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGAK.BoldFixedCell = False
        Me.gridGAK.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridGAK.CellBorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.gridGAK.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGAK.CheckedImage = CType(resources.GetObject("gridGAK.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGAK.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridGAK.DefaultRowHeight = CType(20, Short)
        Me.gridGAK.DisplayFocusRect = False
        Me.gridGAK.DisplayRowArrow = True
        Me.gridGAK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGAK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGAK.GridColor = System.Drawing.Color.White
        Me.gridGAK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGAK.Location = New System.Drawing.Point(3, 4)
        Me.gridGAK.Name = "gridGAK"
        Me.gridGAK.Size = New System.Drawing.Size(986, 550)
        Me.gridGAK.TabIndex = 3
        Me.gridGAK.UncheckedImage = CType(resources.GetObject("gridGAK.UncheckedImage"), System.Drawing.Bitmap)
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpIGA_GEK, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpIGA_GEK.Controls.Add(Me.gridGExK)
        Me.tpIGA_GEK.Location = New System.Drawing.Point(4, 24)
        Me.tpIGA_GEK.Name = "tpIGA_GEK"
        Me.tpIGA_GEK.Padding = New System.Windows.Forms.Padding(3)
        Me.tpIGA_GEK.Size = New System.Drawing.Size(992, 557)
        Me.tpIGA_GEK.TabIndex = 1
        Me.tpIGA_GEK.Text = "ГЭК"
        Me.tpIGA_GEK.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridGExK, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridGExK.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridGExK.BackColorBkg = System.Drawing.Color.White
        Me.gridGExK.BackColorFixed = System.Drawing.Color.White
        Me.gridGExK.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridGExK.BackColorSel = System.Drawing.Color.Transparent
        Me.gridGExK.BoldFixedCell = False
        Me.gridGExK.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridGExK.CellBorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.gridGExK.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridGExK.CheckedImage = CType(resources.GetObject("gridGExK.CheckedImage"), System.Drawing.Bitmap)
        Me.gridGExK.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridGExK.DefaultRowHeight = CType(20, Short)
        Me.gridGExK.DisplayFocusRect = False
        Me.gridGExK.DisplayRowArrow = True
        Me.gridGExK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGExK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridGExK.GridColor = System.Drawing.Color.White
        Me.gridGExK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridGExK.Location = New System.Drawing.Point(3, 3)
        Me.gridGExK.Name = "gridGExK"
        Me.gridGExK.Size = New System.Drawing.Size(986, 551)
        Me.gridGExK.TabIndex = 4
        Me.gridGExK.UncheckedImage = CType(resources.GetObject("gridGExK.UncheckedImage"), System.Drawing.Bitmap)
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpIGA_VEx, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpIGA_VEx.Controls.Add(Me.gridVEx)
        Me.tpIGA_VEx.Controls.Add(Me.Panel4)
        Me.tpIGA_VEx.Location = New System.Drawing.Point(4, 24)
        Me.tpIGA_VEx.Name = "tpIGA_VEx"
        Me.tpIGA_VEx.Size = New System.Drawing.Size(992, 557)
        Me.tpIGA_VEx.TabIndex = 2
        Me.tpIGA_VEx.Text = "Экзамены"
        Me.tpIGA_VEx.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridVEx, DevExpress.Utils.DefaultBoolean.[Default])
        Me.gridVEx.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.gridVEx.BackColorBkg = System.Drawing.Color.White
        Me.gridVEx.BackColorFixed = System.Drawing.Color.White
        Me.gridVEx.BackColorFixedSel = System.Drawing.Color.Moccasin
        Me.gridVEx.BackColorSel = System.Drawing.Color.Transparent
        Me.gridVEx.BoldFixedCell = False
        Me.gridVEx.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.gridVEx.CellBorderColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.gridVEx.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.gridVEx.CheckedImage = CType(resources.GetObject("gridVEx.CheckedImage"), System.Drawing.Bitmap)
        Me.gridVEx.DefaultFont = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gridVEx.DefaultRowHeight = CType(20, Short)
        Me.gridVEx.DisplayFocusRect = False
        Me.gridVEx.DisplayRowArrow = True
        Me.gridVEx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridVEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.gridVEx.GridColor = System.Drawing.Color.White
        Me.gridVEx.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.gridVEx.Location = New System.Drawing.Point(0, 39)
        Me.gridVEx.Name = "gridVEx"
        Me.gridVEx.Size = New System.Drawing.Size(992, 518)
        Me.gridVEx.TabIndex = 5
        Me.gridVEx.UncheckedImage = CType(resources.GetObject("gridVEx.UncheckedImage"), System.Drawing.Bitmap)
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel4, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel4.Controls.Add(Me.lookРукНаучПрог)
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(992, 39)
        Me.Panel4.TabIndex = 251
        Me.lookРукНаучПрог.Location = New System.Drawing.Point(304, 7)
        Me.lookРукНаучПрог.Name = "lookРукНаучПрог"
        Me.lookРукНаучПрог.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.lookРукНаучПрог.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lookРукНаучПрог.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookРукНаучПрог.Properties.Appearance.Options.UseBackColor = True
        Me.lookРукНаучПрог.Properties.Appearance.Options.UseFont = True
        Me.lookРукНаучПрог.Properties.Appearance.Options.UseTextOptions = True
        Me.lookРукНаучПрог.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lookРукНаучПрог.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookРукНаучПрог.Properties.AppearanceDisabled.Options.UseFont = True
        Me.lookРукНаучПрог.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookРукНаучПрог.Properties.AppearanceDropDown.Options.UseFont = True
        Me.lookРукНаучПрог.Properties.AppearanceDropDownHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookРукНаучПрог.Properties.AppearanceDropDownHeader.Options.UseFont = True
        Me.lookРукНаучПрог.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookРукНаучПрог.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", "Код", 30, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 500, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.lookРукНаучПрог.Properties.NullText = ""
        Me.lookРукНаучПрог.Size = New System.Drawing.Size(50, 22)
        Me.lookРукНаучПрог.TabIndex = 259
        Me.lookРукНаучПрог.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label33, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(8, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(293, 15)
        Me.Label33.TabIndex = 246
        Me.Label33.Text = "Руководство научной программой (код кафедры)"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsIGA, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsIGA.AutoSize = False
        Me.tsIGA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsIGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.tsIGA.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.tsbIGAsem, Me.ToolStripSeparator73, Me.ToolStripLabel1, Me.tsbIGAstud, Me.ToolStripSeparator72, Me.tsbIGAsettings})
        Me.tsIGA.Location = New System.Drawing.Point(0, 0)
        Me.tsIGA.Name = "tsIGA"
        Me.tsIGA.Size = New System.Drawing.Size(1014, 28)
        Me.tsIGA.TabIndex = 46
        Me.tsIGA.Text = "Меню ИГА"
        Me.tsIGA.Visible = False
        Me.ToolStripLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(131, 25)
        Me.ToolStripLabel2.Text = "Выпускной семестр ="
        Me.tsbIGAsem.BackColor = System.Drawing.Color.Yellow
        Me.tsbIGAsem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbIGAsem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbIGAsem.ForeColor = System.Drawing.Color.Blue
        Me.tsbIGAsem.Name = "tsbIGAsem"
        Me.tsbIGAsem.Size = New System.Drawing.Size(16, 25)
        Me.tsbIGAsem.Text = "1"
        Me.ToolStripSeparator73.Name = "ToolStripSeparator73"
        Me.ToolStripSeparator73.Size = New System.Drawing.Size(6, 28)
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(196, 25)
        Me.ToolStripLabel1.Text = "Студентов на выпускном курсе ="
        Me.tsbIGAstud.BackColor = System.Drawing.Color.Yellow
        Me.tsbIGAstud.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbIGAstud.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsbIGAstud.ForeColor = System.Drawing.Color.Blue
        Me.tsbIGAstud.Name = "tsbIGAstud"
        Me.tsbIGAstud.Size = New System.Drawing.Size(16, 25)
        Me.tsbIGAstud.Text = "1"
        Me.ToolStripSeparator72.Name = "ToolStripSeparator72"
        Me.ToolStripSeparator72.Size = New System.Drawing.Size(6, 28)
        Me.tsbIGAsettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsbIGAsettings.Image = CType(resources.GetObject("tsbIGAsettings.Image"), System.Drawing.Image)
        Me.tsbIGAsettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIGAsettings.Name = "tsbIGAsettings"
        Me.tsbIGAsettings.Size = New System.Drawing.Size(96, 25)
        Me.tsbIGAsettings.Text = "Параметры"
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpPractices, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpPractices.AutoScroll = True
        Me.tpPractices.BackColor = System.Drawing.Color.White
        Me.tpPractices.Controls.Add(Me.GridControlPractices)
        Me.tpPractices.Controls.Add(Me.Panel2)
        Me.tpPractices.ForeColor = System.Drawing.Color.Black
        Me.tpPractices.Location = New System.Drawing.Point(4, 26)
        Me.tpPractices.Name = "tpPractices"
        Me.tpPractices.Size = New System.Drawing.Size(1000, 585)
        Me.tpPractices.TabIndex = 15
        Me.tpPractices.Text = "Практики"
        Me.tpPractices.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel2.Controls.Add(Me.chkShowDatePr)
        Me.Panel2.Controls.Add(Me.chkShowTrud)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 558)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 27)
        Me.Panel2.TabIndex = 268
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkShowDatePr, DevExpress.Utils.DefaultBoolean.[Default])
        Me.chkShowDatePr.AutoSize = True
        Me.chkShowDatePr.Location = New System.Drawing.Point(694, 7)
        Me.chkShowDatePr.Name = "chkShowDatePr"
        Me.chkShowDatePr.Size = New System.Drawing.Size(212, 19)
        Me.chkShowDatePr.TabIndex = 15
        Me.chkShowDatePr.Text = "Отображать ""Период практики"""
        Me.chkShowDatePr.UseVisualStyleBackColor = True
        Me.chkShowDatePr.Visible = False
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkShowTrud, DevExpress.Utils.DefaultBoolean.[Default])
        Me.chkShowTrud.AutoSize = True
        Me.chkShowTrud.Location = New System.Drawing.Point(429, 6)
        Me.chkShowTrud.Name = "chkShowTrud"
        Me.chkShowTrud.Size = New System.Drawing.Size(244, 19)
        Me.chkShowTrud.TabIndex = 14
        Me.chkShowTrud.Text = "Отображать столбец ""Трудоемкость"""
        Me.chkShowTrud.UseVisualStyleBackColor = True
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label25, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Image = CType(resources.GetObject("Label25.Image"), System.Drawing.Image)
        Me.Label25.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label25.Location = New System.Drawing.Point(3, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(420, 24)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "        - Включать недели практики текущей строки в общую сумму"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    End Sub
End Class
