<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucOPStruct
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.clOPMinH = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clOPMaxH = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcOPStructure = New UPVODLL.MyXtraGrid.MyGridControl()
        Me.gvOPStructure = New UPVODLL.MyXtraGrid.MyBandedGridView()
        Me.gridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.clOPName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.bPlanning = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.clOPRupHExpert = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.clOPRupBaseH = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand6 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.clOPRupH = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn6 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ttddbView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiOnlyMin = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiMinMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddOOHrsInSum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbLoadFromDB = New System.Windows.Forms.ToolStripButton()
        Me.bsiTypeViewSvod = New DevExpress.XtraBars.BarSubItem()
        CType(Me.gcOPStructure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvOPStructure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'clOPMinH
        '
        Me.clOPMinH.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.clOPMinH.AppearanceCell.Options.UseBackColor = True
        Me.clOPMinH.AppearanceCell.Options.UseTextOptions = True
        Me.clOPMinH.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPMinH.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clOPMinH.AppearanceHeader.Options.UseTextOptions = True
        Me.clOPMinH.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPMinH.Caption = "минимум"
        Me.clOPMinH.FieldName = "MinH"
        Me.clOPMinH.Name = "clOPMinH"
        Me.clOPMinH.Visible = True
        Me.clOPMinH.Width = 80
        '
        'clOPMaxH
        '
        Me.clOPMaxH.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.clOPMaxH.AppearanceCell.Options.UseBackColor = True
        Me.clOPMaxH.AppearanceCell.Options.UseTextOptions = True
        Me.clOPMaxH.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPMaxH.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clOPMaxH.AppearanceHeader.Options.UseTextOptions = True
        Me.clOPMaxH.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPMaxH.Caption = "максимум"
        Me.clOPMaxH.FieldName = "MaxH"
        Me.clOPMaxH.Name = "clOPMaxH"
        Me.clOPMaxH.Visible = True
        Me.clOPMaxH.Width = 80
        '
        'gcOPStructure
        '
        Me.gcOPStructure.AllowDrop = True
        Me.gcOPStructure.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcOPStructure.Location = New System.Drawing.Point(0, 25)
        Me.gcOPStructure.MainView = Me.gvOPStructure
        Me.gcOPStructure.Name = "gcOPStructure"
        Me.gcOPStructure.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.gcOPStructure.Size = New System.Drawing.Size(839, 568)
        Me.gcOPStructure.TabIndex = 3
        Me.gcOPStructure.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvOPStructure})
        '
        'gvOPStructure
        '
        Me.gvOPStructure.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvOPStructure.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvOPStructure.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvOPStructure.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvOPStructure.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.gvOPStructure.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gvOPStructure.AppearancePrint.GroupRow.Options.UseTextOptions = True
        Me.gvOPStructure.AppearancePrint.GroupRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvOPStructure.AppearancePrint.HeaderPanel.Options.UseTextOptions = True
        Me.gvOPStructure.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gvOPStructure.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvOPStructure.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvOPStructure.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand1, Me.gridBand2})
        Me.gvOPStructure.ColumnPanelRowHeight = 20
        Me.gvOPStructure.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BandedGridColumn1, Me.clOPName, Me.clOPMinH, Me.clOPMaxH, Me.clOPRupH, Me.clOPRupBaseH, Me.clOPRupHExpert, Me.BandedGridColumn6})
        Me.gvOPStructure.FixedLineWidth = 1
        Me.gvOPStructure.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.gvOPStructure.GridControl = Me.gcOPStructure
        Me.gvOPStructure.GroupCount = 1
        Me.gvOPStructure.GroupFormat = "[#image]{1} {2}"
        Me.gvOPStructure.GroupRowHeight = 20
        Me.gvOPStructure.HorzScrollStep = 5
        Me.gvOPStructure.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.gvOPStructure.LevelIndent = 9
        Me.gvOPStructure.Name = "gvOPStructure"
        Me.gvOPStructure.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvOPStructure.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gvOPStructure.OptionsCustomization.AllowBandMoving = False
        Me.gvOPStructure.OptionsCustomization.AllowGroup = False
        Me.gvOPStructure.OptionsCustomization.AllowSort = False
        Me.gvOPStructure.OptionsDetail.ShowDetailTabs = False
        Me.gvOPStructure.OptionsFind.FindFilterColumns = "Name"
        Me.gvOPStructure.OptionsPrint.AutoWidth = False
        Me.gvOPStructure.OptionsPrint.ExpandAllDetails = True
        Me.gvOPStructure.OptionsPrint.PrintDetails = True
        Me.gvOPStructure.OptionsPrint.PrintGroupFooter = False
        Me.gvOPStructure.OptionsPrint.ShowPrintExportProgress = False
        Me.gvOPStructure.OptionsPrint.SplitCellPreviewAcrossPages = True
        Me.gvOPStructure.OptionsSelection.MultiSelect = True
        Me.gvOPStructure.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.gvOPStructure.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvOPStructure.OptionsView.ColumnAutoWidth = False
        Me.gvOPStructure.OptionsView.RowAutoHeight = True
        Me.gvOPStructure.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvOPStructure.OptionsView.ShowGroupPanel = False
        Me.gvOPStructure.OptionsView.ShowIndicator = False
        Me.gvOPStructure.RowHeight = 20
        Me.gvOPStructure.RowSeparatorHeight = 1
        Me.gvOPStructure.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.None
        Me.gvOPStructure.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn6, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gridBand1
        '
        Me.gridBand1.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBand1.AppearanceHeader.Options.UseFont = True
        Me.gridBand1.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand1.Caption = "Структура образовательной программы"
        Me.gridBand1.Columns.Add(Me.clOPName)
        Me.gridBand1.Name = "gridBand1"
        Me.gridBand1.VisibleIndex = 0
        Me.gridBand1.Width = 420
        '
        'clOPName
        '
        Me.clOPName.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clOPName.AppearanceCell.Options.UseBackColor = True
        Me.clOPName.AppearanceCell.Options.UseTextOptions = True
        Me.clOPName.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clOPName.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clOPName.AppearanceHeader.Options.UseTextOptions = True
        Me.clOPName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPName.Caption = "наименование"
        Me.clOPName.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.clOPName.FieldName = "Наименование"
        Me.clOPName.Name = "clOPName"
        Me.clOPName.OptionsColumn.AllowEdit = False
        Me.clOPName.OptionsColumn.ShowCaption = False
        Me.clOPName.Visible = True
        Me.clOPName.Width = 420
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'gridBand2
        '
        Me.gridBand2.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gridBand2.AppearanceHeader.Options.UseFont = True
        Me.gridBand2.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBand2.Caption = "Объем образовательной программы в академических часах"
        Me.gridBand2.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand3, Me.gridBand4})
        Me.gridBand2.Name = "gridBand2"
        Me.gridBand2.RowCount = 2
        Me.gridBand2.VisibleIndex = 1
        Me.gridBand2.Width = 400
        '
        'gridBand3
        '
        Me.gridBand3.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gridBand3.AppearanceHeader.Options.UseFont = True
        Me.gridBand3.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand3.Caption = "ФГОС"
        Me.gridBand3.Columns.Add(Me.clOPMinH)
        Me.gridBand3.Columns.Add(Me.clOPMaxH)
        Me.gridBand3.Name = "gridBand3"
        Me.gridBand3.VisibleIndex = 0
        Me.gridBand3.Width = 160
        '
        'gridBand4
        '
        Me.gridBand4.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gridBand4.AppearanceHeader.Options.UseFont = True
        Me.gridBand4.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand4.Caption = "УП"
        Me.gridBand4.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.bPlanning, Me.gridBand6})
        Me.gridBand4.Name = "gridBand4"
        Me.gridBand4.VisibleIndex = 1
        Me.gridBand4.Width = 240
        '
        'bPlanning
        '
        Me.bPlanning.AppearanceHeader.Options.UseTextOptions = True
        Me.bPlanning.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bPlanning.Caption = "Планируемое"
        Me.bPlanning.Columns.Add(Me.clOPRupHExpert)
        Me.bPlanning.Columns.Add(Me.clOPRupBaseH)
        Me.bPlanning.Name = "bPlanning"
        Me.bPlanning.VisibleIndex = 0
        Me.bPlanning.Width = 160
        '
        'clOPRupHExpert
        '
        Me.clOPRupHExpert.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.clOPRupHExpert.AppearanceCell.Options.UseBackColor = True
        Me.clOPRupHExpert.AppearanceCell.Options.UseTextOptions = True
        Me.clOPRupHExpert.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPRupHExpert.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clOPRupHExpert.AppearanceHeader.Options.UseTextOptions = True
        Me.clOPRupHExpert.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPRupHExpert.Caption = "всего"
        Me.clOPRupHExpert.FieldName = "HoursInRUPExpert"
        Me.clOPRupHExpert.Name = "clOPRupHExpert"
        Me.clOPRupHExpert.OptionsColumn.AllowEdit = False
        Me.clOPRupHExpert.Visible = True
        Me.clOPRupHExpert.Width = 70
        '
        'clOPRupBaseH
        '
        Me.clOPRupBaseH.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.clOPRupBaseH.AppearanceCell.Options.UseBackColor = True
        Me.clOPRupBaseH.AppearanceCell.Options.UseTextOptions = True
        Me.clOPRupBaseH.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPRupBaseH.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clOPRupBaseH.AppearanceHeader.Options.UseTextOptions = True
        Me.clOPRupBaseH.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPRupBaseH.Caption = "обязательные"
        Me.clOPRupBaseH.FieldName = "HoursInRUPBaseH"
        Me.clOPRupBaseH.Name = "clOPRupBaseH"
        Me.clOPRupBaseH.OptionsColumn.AllowEdit = False
        Me.clOPRupBaseH.Visible = True
        Me.clOPRupBaseH.Width = 90
        '
        'gridBand6
        '
        Me.gridBand6.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand6.Caption = "Фактическое"
        Me.gridBand6.Columns.Add(Me.clOPRupH)
        Me.gridBand6.Name = "gridBand6"
        Me.gridBand6.VisibleIndex = 1
        Me.gridBand6.Width = 80
        '
        'clOPRupH
        '
        Me.clOPRupH.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clOPRupH.AppearanceCell.Options.UseBackColor = True
        Me.clOPRupH.AppearanceCell.Options.UseTextOptions = True
        Me.clOPRupH.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPRupH.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clOPRupH.AppearanceHeader.Options.UseTextOptions = True
        Me.clOPRupH.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clOPRupH.Caption = "-"
        Me.clOPRupH.FieldName = "HoursInRUP"
        Me.clOPRupH.Name = "clOPRupH"
        Me.clOPRupH.OptionsColumn.AllowEdit = False
        Me.clOPRupH.Visible = True
        Me.clOPRupH.Width = 80
        '
        'BandedGridColumn1
        '
        Me.BandedGridColumn1.FieldName = "Id"
        Me.BandedGridColumn1.Name = "BandedGridColumn1"
        Me.BandedGridColumn1.Visible = True
        '
        'BandedGridColumn6
        '
        Me.BandedGridColumn6.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn6.Caption = "GroupId"
        Me.BandedGridColumn6.FieldName = "GroupId"
        Me.BandedGridColumn6.Name = "BandedGridColumn6"
        Me.BandedGridColumn6.Visible = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.tsbLoadFromDB})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(839, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ttddbView, Me.ToolStripMenuItem1})
        Me.ToolStripButton1.Image = My.Resources.Resources.settings1
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripButton1.Text = "Настройки"
        '
        'ttddbView
        '
        Me.ttddbView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOnlyMin, Me.tsmiMinMax})
        Me.ttddbView.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ttddbView.Name = "ttddbView"
        Me.ttddbView.Size = New System.Drawing.Size(120, 22)
        Me.ttddbView.Text = "Вид"
        '
        'tsmiOnlyMin
        '
        Me.tsmiOnlyMin.Image = My.Resources.Resources.Свод_Вид_3
        Me.tsmiOnlyMin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiOnlyMin.Name = "tsmiOnlyMin"
        Me.tsmiOnlyMin.Size = New System.Drawing.Size(305, 22)
        Me.tsmiOnlyMin.Text = "Показывать только минимум"
        '
        'tsmiMinMax
        '
        Me.tsmiMinMax.Image = My.Resources.Resources.Свод_Вид_1
        Me.tsmiMinMax.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiMinMax.Name = "tsmiMinMax"
        Me.tsmiMinMax.Size = New System.Drawing.Size(305, 22)
        Me.tsmiMinMax.Text = "Показывать минимум и максимум"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddOOHrsInSum})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripMenuItem1.Text = "Расчеты"
        '
        'tsmiAddOOHrsInSum
        '
        Me.tsmiAddOOHrsInSum.Name = "tsmiAddOOHrsInSum"
        Me.tsmiAddOOHrsInSum.Size = New System.Drawing.Size(610, 22)
        Me.tsmiAddOOHrsInSum.Text = "Включать часы общеобразовательной подготовки (цикла) в сумму часов Дисциплины (м" & _
    "одули)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbLoadFromDB
        '
        Me.tsbLoadFromDB.Image = My.Resources.Resources.database_go16
        Me.tsbLoadFromDB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLoadFromDB.Name = "tsbLoadFromDB"
        Me.tsbLoadFromDB.Size = New System.Drawing.Size(191, 22)
        Me.tsbLoadFromDB.Text = "Загрузить объем ОП из ФГОС"
        '
        'bsiTypeViewSvod
        '
        Me.bsiTypeViewSvod.Caption = "Вид"
        Me.bsiTypeViewSvod.Id = 29
        Me.bsiTypeViewSvod.ImageOptions.Image = My.Resources.Resources.Свод_Вид_1
        Me.bsiTypeViewSvod.Name = "bsiTypeViewSvod"
        Me.bsiTypeViewSvod.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'ucOPStruct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gcOPStructure)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ucOPStruct"
        Me.Size = New System.Drawing.Size(839, 593)
        CType(Me.gcOPStructure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvOPStructure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gcOPStructure As MyXtraGrid.MyGridControl
    Friend WithEvents gvOPStructure As MyXtraGrid.MyBandedGridView
    Friend WithEvents clOPName As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clOPMinH As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clOPRupH As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clOPMaxH As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BandedGridColumn6 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbLoadFromDB As System.Windows.Forms.ToolStripButton
    Friend WithEvents bsiTypeViewSvod As DevExpress.XtraBars.BarSubItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ttddbView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOnlyMin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiMinMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddOOHrsInSum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clOPRupHExpert As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents bPlanning As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clOPRupBaseH As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand6 As DevExpress.XtraGrid.Views.BandedGrid.GridBand

End Class
