Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    'Примечание: следующая процедура является обязательной для конструктора форм Windows
    'Для ее изменения используйте конструктор форм Windows.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim formatConditionRuleExpression17 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim formatConditionRuleExpression17a As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim formatConditionRuleExpression18 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim formatConditionRuleExpression18a As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.MainGridFooter.Appearance.FooterPanel.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.FooterPanel.Options.UseFont = True
        Me.MainGridFooter.Appearance.FooterPanel.Options.UseTextOptions = True
        Me.MainGridFooter.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.MainGridFooter.Appearance.GroupButton.BackColor = System.Drawing.Color.LightGray
        Me.MainGridFooter.Appearance.GroupButton.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.GroupFooter.BackColor = System.Drawing.Color.LightGray
        Me.MainGridFooter.Appearance.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.MainGridFooter.Appearance.GroupFooter.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.GroupFooter.Options.UseFont = True
        Me.MainGridFooter.Appearance.GroupFooter.Options.UseTextOptions = True
        Me.MainGridFooter.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MainGridFooter.Appearance.GroupPanel.BackColor = System.Drawing.Color.LightGray
        Me.MainGridFooter.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.GroupPanel.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.GroupPanel.Options.UseForeColor = True
        Me.MainGridFooter.Appearance.GroupRow.BackColor = System.Drawing.Color.Gainsboro
        Me.MainGridFooter.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.GroupRow.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.GroupRow.Options.UseFont = True
        Me.MainGridFooter.Appearance.GroupRow.Options.UseForeColor = True
        Me.MainGridFooter.Appearance.GroupRow.Options.UseTextOptions = True
        Me.MainGridFooter.Appearance.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.MainGridFooter.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Silver
        Me.MainGridFooter.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.HeaderPanel.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.MainGridFooter.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.MainGridFooter.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.MainGridFooter.Appearance.HeaderPanel.Options.UseFont = True
        Me.MainGridFooter.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.MainGridFooter.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MainGridFooter.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.MainGridFooter.Appearance.HeaderPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.HeaderPanelBackground.Options.UseBorderColor = True
        Me.MainGridFooter.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.HorzLine.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.Preview.BorderColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.Preview.Options.UseBorderColor = True
        Me.MainGridFooter.Appearance.Preview.Options.UseTextOptions = True
        Me.MainGridFooter.Appearance.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.MainGridFooter.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainGridFooter.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.Row.Options.UseBackColor = True
        Me.MainGridFooter.Appearance.Row.Options.UseBorderColor = True
        Me.MainGridFooter.Appearance.Row.Options.UseFont = True
        Me.MainGridFooter.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.MainGridFooter.Appearance.VertLine.Options.UseBackColor = True
        Me.MainGridFooter.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.MainGridFooter.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.MainGridFooter.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White
        Me.MainGridFooter.AppearancePrint.FooterPanel.BorderColor = System.Drawing.Color.Black
        Me.MainGridFooter.AppearancePrint.FooterPanel.Options.UseBackColor = True
        Me.MainGridFooter.AppearancePrint.FooterPanel.Options.UseBorderColor = True
        Me.MainGridFooter.AppearancePrint.FooterPanel.Options.UseTextOptions = True
        Me.MainGridFooter.AppearancePrint.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MainGridFooter.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.Gainsboro
        Me.MainGridFooter.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.MainGridFooter.AppearancePrint.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.MainGridFooter.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.MainGridFooter.AppearancePrint.GroupRow.Options.UseFont = True
        Me.MainGridFooter.AppearancePrint.GroupRow.Options.UseForeColor = True
        Me.MainGridFooter.AppearancePrint.GroupRow.Options.UseTextOptions = True
        Me.MainGridFooter.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.MainGridFooter.AppearancePrint.HeaderPanel.Options.UseTextOptions = True
        Me.MainGridFooter.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.MainGridFooter.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.MainGridFooter.AppearancePrint.Preview.Options.UseBackColor = True
        Me.MainGridFooter.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.MainGridFooter.AppearancePrint.Row.Options.UseBackColor = True
        Me.MainGridFooter.AppearancePrint.Row.Options.UseTextOptions = True
        Me.MainGridFooter.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MainGridFooter.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.MainGridFooter.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand8, Me.grCheckBandF, Me.grIndexBandF, Me.grNameBandF, Me.grBlockBandF, Me.grLevelBandF, Me.grSubjectBandF, Me.grControlBandF, Me.grZETBandF, Me.grBandHinZETF, Me.gridHoursBandF, Me.gridPereattBandF, Me.gridOstIzuchBandF, Me.GridBand36})
        Me.MainGridFooter.ColumnPanelRowHeight = 40
        Me.MainGridFooter.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BandedGridColumn89, Me.BandedGridColumn111, Me.BandedGridColumn112, Me.BandedGridColumn113, Me.BandedGridColumn114, Me.BandedGridColumn90, Me.BandedGridColumn91, Me.BandedGridColumn92, Me.BandedGridColumn93, Me.BandedGridColumn3, Me.BandedGridColumn2, Me.BandedGridColumn94, Me.BandedGridColumn95, Me.BandedGridColumn96, Me.BandedGridColumn97, Me.BandedGridColumn98, Me.BandedGridColumn99, Me.BandedGridColumn100, Me.BandedGridColumn101, Me.BandedGridColumn102, Me.BandedGridColumn103, Me.BandedGridColumn104, Me.BandedGridColumn105, Me.BandedGridColumn106, Me.BandedGridColumn107, Me.BandedGridColumn108, Me.BandedGridColumn109, Me.BandedGridColumn110})
        Me.MainGridFooter.FixedLineWidth = 1
        formatConditionRuleExpression17.Appearance.BackColor = System.Drawing.Color.Tomato
        formatConditionRuleExpression17.Appearance.Options.UseBackColor = True
        formatConditionRuleExpression17.Appearance.Options.UseTextOptions = True
        formatConditionRuleExpression17.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        formatConditionRuleExpression17.Column = Me.BandedGridColumn105
        formatConditionRuleExpression17.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        formatConditionRuleExpression17.Expression = "[ZETFact] != [ZETExp]"
        formatConditionRuleExpression17a.Appearance.BackColor = System.Drawing.Color.Silver
        formatConditionRuleExpression17a.Appearance.Options.UseBackColor = True
        formatConditionRuleExpression17a.Appearance.Options.UseTextOptions = True
        formatConditionRuleExpression17a.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        formatConditionRuleExpression17a.Column = Me.BandedGridColumn105
        formatConditionRuleExpression17a.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        formatConditionRuleExpression17a.Expression = "[ZETFact] == [ZETExp]"
        formatConditionRuleExpression18.Appearance.BackColor = System.Drawing.Color.Tomato
        formatConditionRuleExpression18.Appearance.Options.UseBackColor = True
        formatConditionRuleExpression18.Appearance.Options.UseTextOptions = True
        formatConditionRuleExpression18.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        formatConditionRuleExpression18.Column = Me.BandedGridColumn108
        formatConditionRuleExpression18.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        formatConditionRuleExpression18.Expression = "[HPlanItogo] != [HoursItogo]"
        formatConditionRuleExpression18a.Appearance.BackColor = System.Drawing.Color.Silver
        formatConditionRuleExpression18a.Appearance.Options.UseBackColor = True
        formatConditionRuleExpression18a.Appearance.Options.UseTextOptions = True
        formatConditionRuleExpression18a.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        formatConditionRuleExpression18a.Column = Me.BandedGridColumn108
        formatConditionRuleExpression18a.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        formatConditionRuleExpression18a.Expression = "[HPlanItogo] == [HoursItogo]"
        Me.MainGridFooter.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {formatConditionRuleExpression17, formatConditionRuleExpression17a, formatConditionRuleExpression18, formatConditionRuleExpression18a})
        Me.MainGridFooter.GridControl = Me.GridControlFooter
        Me.MainGridFooter.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "ZETExp", Me.BandedGridColumn104, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "ZETFact", Me.BandedGridColumn105, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "HoursItogo", Me.BandedGridColumn107, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "HPlanItogo", Me.BandedGridColumn108, "")})
        Me.MainGridFooter.HorzScrollStep = 50
        Me.MainGridFooter.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        Me.MainGridFooter.LevelIndent = 9
        Me.MainGridFooter.Name = "MainGridFooter"
        Me.MainGridFooter.OptionsBehavior.AutoExpandAllGroups = True
        Me.MainGridFooter.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.MainGridFooter.OptionsCustomization.AllowSort = False
        Me.MainGridFooter.OptionsDetail.ShowDetailTabs = False
        Me.MainGridFooter.OptionsMenu.EnableFooterMenu = False
        Me.MainGridFooter.OptionsPrint.AutoWidth = False
        Me.MainGridFooter.OptionsPrint.ExpandAllGroups = False
        Me.MainGridFooter.OptionsPrint.PrintBandHeader = False
        Me.MainGridFooter.OptionsPrint.PrintFilterInfo = True
        Me.MainGridFooter.OptionsPrint.PrintGroupFooter = False
        Me.MainGridFooter.OptionsPrint.PrintHeader = False
        Me.MainGridFooter.OptionsPrint.PrintHorzLines = False
        Me.MainGridFooter.OptionsPrint.PrintSelectedRowsOnly = True
        Me.MainGridFooter.OptionsPrint.PrintVertLines = False
        Me.MainGridFooter.OptionsPrint.ShowPrintExportProgress = False
        Me.MainGridFooter.OptionsSelection.MultiSelect = True
        Me.MainGridFooter.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.MainGridFooter.OptionsView.ColumnAutoWidth = False
        Me.MainGridFooter.OptionsView.ShowBands = False
        Me.MainGridFooter.OptionsView.ShowColumnHeaders = False
        Me.MainGridFooter.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.MainGridFooter.OptionsView.ShowFooter = True
        Me.MainGridFooter.OptionsView.ShowGroupPanel = False
        Me.MainGridFooter.OptionsView.ShowIndicator = False
        Me.MainGridFooter.RowHeight = 1
        Me.MainGridFooter.RowSeparatorHeight = 1
        Me.MainGridFooter.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.LiveHorzScroll
        Me.MainGridFooter.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn113, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn112, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BandedGridColumn114, DevExpress.Data.ColumnSortOrder.Descending)})
        Me.MainGridFooter.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        '
        'GridBand8
        '
        Me.GridBand8.Caption = "gridBand7"
        Me.GridBand8.Columns.Add(Me.BandedGridColumn89)
        Me.GridBand8.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.GridBand8.MinWidth = 20
        Me.GridBand8.Name = "GridBand8"
        Me.GridBand8.Visible = False
        Me.GridBand8.VisibleIndex = -1
        Me.GridBand8.Width = 75
        '
        'BandedGridColumn89
        '
        Me.BandedGridColumn89.Caption = "IDProfil"
        Me.BandedGridColumn89.FieldName = "IDProfil"
        Me.BandedGridColumn89.Name = "BandedGridColumn89"
        '
        'grCheckBandF
        '
        Me.grCheckBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.grCheckBandF.AppearanceHeader.Options.UseFont = True
        Me.grCheckBandF.Caption = "-"
        Me.grCheckBandF.Columns.Add(Me.BandedGridColumn90)
        Me.grCheckBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grCheckBandF.MinWidth = 20
        Me.grCheckBandF.Name = "grCheckBandF"
        Me.grCheckBandF.Visible = False
        Me.grCheckBandF.VisibleIndex = -1
        Me.grCheckBandF.Width = 35
        '
        'BandedGridColumn90
        '
        Me.BandedGridColumn90.AppearanceCell.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn90.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn90.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BandedGridColumn90.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.BandedGridColumn90.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn90.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn90.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn90.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn90.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn90.Caption = "Считать в плане"
        Me.BandedGridColumn90.FieldName = "IsSelect"
        Me.BandedGridColumn90.Name = "BandedGridColumn90"
        Me.BandedGridColumn90.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.BandedGridColumn90.Width = 35
        '
        'grIndexBandF
        '
        Me.grIndexBandF.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.grIndexBandF.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grIndexBandF.AppearanceHeader.Options.UseBorderColor = True
        Me.grIndexBandF.AppearanceHeader.Options.UseFont = True
        Me.grIndexBandF.Caption = "-"
        Me.grIndexBandF.Columns.Add(Me.BandedGridColumn91)
        Me.grIndexBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grIndexBandF.MinWidth = 50
        Me.grIndexBandF.Name = "grIndexBandF"
        Me.grIndexBandF.VisibleIndex = 0
        Me.grIndexBandF.Width = 75
        '
        'BandedGridColumn91
        '
        Me.BandedGridColumn91.AppearanceCell.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn91.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn91.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn91.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BandedGridColumn91.AppearanceHeader.Options.UseBackColor = True
        Me.BandedGridColumn91.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn91.Caption = "Индекс"
        Me.BandedGridColumn91.FieldName = "Index"
        Me.BandedGridColumn91.Name = "BandedGridColumn91"
        Me.BandedGridColumn91.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn91.Visible = True
        '
        'grNameBandF
        '
        Me.grNameBandF.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.grNameBandF.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grNameBandF.AppearanceHeader.Options.UseBorderColor = True
        Me.grNameBandF.AppearanceHeader.Options.UseFont = True
        Me.grNameBandF.AppearanceHeader.Options.UseTextOptions = True
        Me.grNameBandF.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grNameBandF.Caption = "-"
        Me.grNameBandF.Columns.Add(Me.BandedGridColumn92)
        Me.grNameBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grNameBandF.MinWidth = 200
        Me.grNameBandF.Name = "grNameBandF"
        Me.grNameBandF.VisibleIndex = 1
        Me.grNameBandF.Width = 229
        '
        'BandedGridColumn92
        '
        Me.BandedGridColumn92.AppearanceCell.Options.HighPriority = True
        Me.BandedGridColumn92.AppearanceCell.Options.UseFont = True
        Me.BandedGridColumn92.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn92.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn92.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn92.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn92.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn92.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.BandedGridColumn92.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.BandedGridColumn92.AppearanceHeader.Options.UseBackColor = True
        Me.BandedGridColumn92.AppearanceHeader.Options.UseBorderColor = True
        Me.BandedGridColumn92.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn92.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn92.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn92.Caption = "Наименование"
        Me.BandedGridColumn92.FieldName = "Name"
        Me.BandedGridColumn92.Name = "BandedGridColumn92"
        Me.BandedGridColumn92.Visible = True
        Me.BandedGridColumn92.Width = 229
        '
        'grBlockBandF
        '
        Me.grBlockBandF.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grBlockBandF.AppearanceHeader.Options.UseFont = True
        Me.grBlockBandF.AppearanceHeader.Options.UseTextOptions = True
        Me.grBlockBandF.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBlockBandF.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grBlockBandF.Caption = "-"
        Me.grBlockBandF.Columns.Add(Me.BandedGridColumn93)
        Me.grBlockBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grBlockBandF.MinWidth = 40
        Me.grBlockBandF.Name = "grBlockBandF"
        Me.grBlockBandF.OptionsBand.FixedWidth = True
        Me.grBlockBandF.RowCount = 2
        Me.grBlockBandF.VisibleIndex = 2
        Me.grBlockBandF.Width = 40
        '
        'BandedGridColumn93
        '
        Me.BandedGridColumn93.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn93.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn93.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn93.Caption = "Блок/часть"
        Me.BandedGridColumn93.FieldName = "IDPart"
        Me.BandedGridColumn93.Name = "BandedGridColumn93"
        Me.BandedGridColumn93.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn93.OptionsFilter.AllowAutoFilter = False
        Me.BandedGridColumn93.OptionsFilter.AllowFilter = False
        Me.BandedGridColumn93.Visible = True
        Me.BandedGridColumn93.Width = 40
        '
        'grLevelBandF
        '
        Me.grLevelBandF.Caption = "-"
        Me.grLevelBandF.Columns.Add(Me.BandedGridColumn2)
        Me.grLevelBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grLevelBandF.MinWidth = 40
        Me.grLevelBandF.Name = "grLevelBandF"
        Me.grLevelBandF.OptionsBand.FixedWidth = True
        Me.grLevelBandF.VisibleIndex = 3
        Me.grLevelBandF.Width = 40
        '
        'BandedGridColumn2
        '
        Me.BandedGridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn2.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn2.Caption = "Уро-  вень"
        Me.BandedGridColumn2.FieldName = "Level"
        Me.BandedGridColumn2.Name = "BandedGridColumn2"
        Me.BandedGridColumn2.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn2.OptionsFilter.AllowAutoFilter = False
        Me.BandedGridColumn2.OptionsFilter.AllowFilter = False
        Me.BandedGridColumn2.Visible = True
        Me.BandedGridColumn2.Width = 40
        '
        'grSubjectBandF
        '
        Me.grSubjectBandF.Caption = "-"
        Me.grSubjectBandF.Columns.Add(Me.BandedGridColumn3)
        Me.grSubjectBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grSubjectBandF.MinWidth = 80
        Me.grSubjectBandF.Name = "grSubjectBandF"
        Me.grSubjectBandF.OptionsBand.FixedWidth = True
        Me.grSubjectBandF.VisibleIndex = 4
        Me.grSubjectBandF.Width = 80
        '
        'BandedGridColumn3
        '
        Me.BandedGridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn3.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn3.Caption = "Предметная область"
        Me.BandedGridColumn3.FieldName = "Subject"
        Me.BandedGridColumn3.MinWidth = 80
        Me.BandedGridColumn3.Name = "BandedGridColumn3"
        Me.BandedGridColumn3.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn3.OptionsFilter.AllowAutoFilter = False
        Me.BandedGridColumn3.OptionsFilter.AllowFilter = False
        Me.BandedGridColumn3.Visible = True
        '
        'grControlBandF
        '
        Me.grControlBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grControlBandF.AppearanceHeader.Options.UseFont = True
        Me.grControlBandF.AppearanceHeader.Options.UseTextOptions = True
        Me.grControlBandF.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grControlBandF.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.grControlBandF.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grControlBandF.Caption = "Форма контроля"
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn94)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn95)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn96)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn97)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn98)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn99)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn100)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn101)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn102)
        Me.grControlBandF.Columns.Add(Me.BandedGridColumn103)
        Me.grControlBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grControlBandF.MinWidth = 20
        Me.grControlBandF.Name = "grControlBandF"
        Me.grControlBandF.Visible = False
        Me.grControlBandF.VisibleIndex = -1
        Me.grControlBandF.Width = 350
        '
        'BandedGridColumn94
        '
        Me.BandedGridColumn94.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn94.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn94.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn94.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn94.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn94.AppearanceHeader.Options.UseBackColor = True
        Me.BandedGridColumn94.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn94.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn94.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn94.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn94.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn94.Caption = "Экзамен"
        Me.BandedGridColumn94.FieldName = "Ex"
        Me.BandedGridColumn94.Name = "BandedGridColumn94"
        Me.BandedGridColumn94.Visible = True
        Me.BandedGridColumn94.Width = 35
        '
        'BandedGridColumn95
        '
        Me.BandedGridColumn95.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn95.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn95.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn95.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn95.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn95.AppearanceHeader.Options.UseBackColor = True
        Me.BandedGridColumn95.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn95.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn95.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn95.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn95.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn95.Caption = "Зачет"
        Me.BandedGridColumn95.FieldName = "Zach"
        Me.BandedGridColumn95.Name = "BandedGridColumn95"
        Me.BandedGridColumn95.Visible = True
        Me.BandedGridColumn95.Width = 36
        '
        'BandedGridColumn96
        '
        Me.BandedGridColumn96.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn96.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn96.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn96.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn96.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn96.AppearanceHeader.Options.UseBackColor = True
        Me.BandedGridColumn96.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn96.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn96.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn96.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn96.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn96.Caption = "Зач. с оц."
        Me.BandedGridColumn96.FieldName = "ZachO"
        Me.BandedGridColumn96.Name = "BandedGridColumn96"
        Me.BandedGridColumn96.Visible = True
        Me.BandedGridColumn96.Width = 36
        '
        'BandedGridColumn97
        '
        Me.BandedGridColumn97.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn97.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn97.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn97.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn97.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn97.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn97.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn97.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn97.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn97.Caption = "КП"
        Me.BandedGridColumn97.FieldName = "KP"
        Me.BandedGridColumn97.Name = "BandedGridColumn97"
        Me.BandedGridColumn97.Visible = True
        Me.BandedGridColumn97.Width = 35
        '
        'BandedGridColumn98
        '
        Me.BandedGridColumn98.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn98.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn98.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn98.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn98.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn98.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn98.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn98.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn98.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn98.Caption = "КР"
        Me.BandedGridColumn98.FieldName = "KR"
        Me.BandedGridColumn98.Name = "BandedGridColumn98"
        Me.BandedGridColumn98.Visible = True
        Me.BandedGridColumn98.Width = 35
        '
        'BandedGridColumn99
        '
        Me.BandedGridColumn99.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn99.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn99.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn99.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn99.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn99.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn99.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn99.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn99.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn99.Caption = "Контрольная"
        Me.BandedGridColumn99.FieldName = "Kontr"
        Me.BandedGridColumn99.Name = "BandedGridColumn99"
        Me.BandedGridColumn99.Visible = True
        Me.BandedGridColumn99.Width = 33
        '
        'BandedGridColumn100
        '
        Me.BandedGridColumn100.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn100.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn100.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn100.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn100.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn100.AppearanceHeader.Options.UseBackColor = True
        Me.BandedGridColumn100.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn100.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn100.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn100.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn100.Caption = "Оценка"
        Me.BandedGridColumn100.FieldName = "Ocenka"
        Me.BandedGridColumn100.Name = "BandedGridColumn100"
        Me.BandedGridColumn100.Visible = True
        Me.BandedGridColumn100.Width = 34
        '
        'BandedGridColumn101
        '
        Me.BandedGridColumn101.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn101.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn101.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn101.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn101.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn101.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn101.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn101.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn101.Caption = "Реферат"
        Me.BandedGridColumn101.FieldName = "Ref"
        Me.BandedGridColumn101.Name = "BandedGridColumn101"
        Me.BandedGridColumn101.Visible = True
        Me.BandedGridColumn101.Width = 35
        '
        'BandedGridColumn102
        '
        Me.BandedGridColumn102.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn102.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn102.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn102.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn102.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn102.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn102.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn102.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn102.Caption = "Эссе"
        Me.BandedGridColumn102.FieldName = "Ecce"
        Me.BandedGridColumn102.Name = "BandedGridColumn102"
        Me.BandedGridColumn102.Visible = True
        Me.BandedGridColumn102.Width = 35
        '
        'BandedGridColumn103
        '
        Me.BandedGridColumn103.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn103.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn103.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn103.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BandedGridColumn103.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn103.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn103.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn103.Caption = "РГР"
        Me.BandedGridColumn103.FieldName = "RGR"
        Me.BandedGridColumn103.Name = "BandedGridColumn103"
        Me.BandedGridColumn103.Visible = True
        Me.BandedGridColumn103.Width = 36
        '
        'grZETBandF
        '
        Me.grZETBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grZETBandF.AppearanceHeader.Options.UseFont = True
        Me.grZETBandF.Caption = "з.е."
        Me.grZETBandF.Columns.Add(Me.BandedGridColumn104)
        Me.grZETBandF.Columns.Add(Me.BandedGridColumn105)
        Me.grZETBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grZETBandF.MinWidth = 20
        Me.grZETBandF.Name = "grZETBandF"
        Me.grZETBandF.VisibleIndex = 5
        Me.grZETBandF.Width = 80
        '
        'grBandHinZETF
        '
        Me.grBandHinZETF.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grBandHinZETF.AppearanceHeader.Options.UseFont = True
        Me.grBandHinZETF.AppearanceHeader.Options.UseTextOptions = True
        Me.grBandHinZETF.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBandHinZETF.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
    End Sub

End Class
