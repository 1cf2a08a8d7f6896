Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart2()
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition4 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        '
        'gridMainModules
        '
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.Appearance.Options.UseTextOptions = True
        StyleFormatCondition1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition1.Column = Me.ZETFact
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition1.Expression = "[ZETFact] != [ZETExp]"
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Silver
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.Appearance.Options.UseForeColor = True
        StyleFormatCondition2.Appearance.Options.UseTextOptions = True
        StyleFormatCondition2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition2.Column = Me.ZETFact
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition2.Expression = "[ZETFact] == [ZETExp]"
        StyleFormatCondition3.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition3.Appearance.Options.UseBackColor = True
        StyleFormatCondition3.Appearance.Options.UseForeColor = True
        StyleFormatCondition3.Appearance.Options.UseTextOptions = True
        StyleFormatCondition3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition3.Column = Me.HPlanItogo
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition3.Expression = "[HPlanItogo] != [HoursItogo]"
        StyleFormatCondition4.Appearance.BackColor = System.Drawing.Color.Silver
        StyleFormatCondition4.Appearance.Options.UseBackColor = True
        StyleFormatCondition4.Appearance.Options.UseFont = True
        StyleFormatCondition4.Appearance.Options.UseTextOptions = True
        StyleFormatCondition4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        StyleFormatCondition4.Column = Me.HPlanItogo
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition4.Expression = "[HPlanItogo] == [HoursItogo]"
        Me.gridMainModules.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3, StyleFormatCondition4})
        Me.gridMainModules.GridControl = Me.GridControlPlan
        Me.gridMainModules.GroupCount = 2
        Me.gridMainModules.GroupFormat = "[#image]{1} {2}"
        Me.gridMainModules.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "ZETExp", Me.ZETExp, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "ZETFact", Me.ZETFact, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "HoursItogo", Me.HoursItogo, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "HPlanItogo", Me.HPlanItogo, "")})
        Me.gridMainModules.HorzScrollStep = 5
        Me.gridMainModules.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.gridMainModules.LevelIndent = 9
        Me.gridMainModules.Name = "gridMainModules"
        Me.gridMainModules.OptionsBehavior.AutoExpandAllGroups = True
        Me.gridMainModules.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gridMainModules.OptionsCustomization.AllowBandMoving = False
        Me.gridMainModules.OptionsCustomization.AllowGroup = False
        Me.gridMainModules.OptionsCustomization.AllowSort = False
        Me.gridMainModules.OptionsDetail.ShowDetailTabs = False
        Me.gridMainModules.OptionsFind.FindFilterColumns = "Name"
        Me.gridMainModules.OptionsPrint.AutoWidth = False
        Me.gridMainModules.OptionsPrint.ExpandAllDetails = True
        Me.gridMainModules.OptionsPrint.PrintDetails = True
        Me.gridMainModules.OptionsPrint.PrintGroupFooter = False
        Me.gridMainModules.OptionsPrint.ShowPrintExportProgress = False
        Me.gridMainModules.OptionsPrint.SplitCellPreviewAcrossPages = True
        Me.gridMainModules.OptionsSelection.MultiSelect = True
        Me.gridMainModules.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.gridMainModules.OptionsView.AutoCalcPreviewLineCount = True
        Me.gridMainModules.OptionsView.ColumnAutoWidth = False
        Me.gridMainModules.OptionsView.ShowBands = False
        Me.gridMainModules.OptionsView.ShowColumnHeaders = False
        Me.gridMainModules.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gridMainModules.OptionsView.ShowGroupPanel = False
        Me.gridMainModules.OptionsView.ShowIndicator = False
        Me.gridMainModules.RowHeight = 18
        Me.gridMainModules.RowSeparatorHeight = 1
        Me.gridMainModules.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.None
        Me.gridMainModules.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BlockName, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.PartName, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.TypeObject, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IsNotEmpty, DevExpress.Data.ColumnSortOrder.Descending)})
        Me.gridMainModules.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never

        '
        'gridNumVBBand
        '
        Me.gridNumVBBand.Caption = "gridBand7"
        Me.gridNumVBBand.Columns.Add(Me.IDProfil)
        Me.gridNumVBBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridNumVBBand.MinWidth = 20
        Me.gridNumVBBand.Name = "gridNumVBBand"
        Me.gridNumVBBand.Visible = False
        Me.gridNumVBBand.VisibleIndex = -1
        Me.gridNumVBBand.Width = 75
        '
        'IDProfil
        '
        Me.IDProfil.AppearanceCell.Options.UseFont = True
        Me.IDProfil.Caption = "IDProfil"
        Me.IDProfil.FieldName = "IDProfil"
        Me.IDProfil.Name = "IDProfil"
        '
        'grAdaptBand
        '
        Me.grAdaptBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.grAdaptBand.AppearanceHeader.Options.UseFont = True
        Me.grAdaptBand.Caption = "-"
        Me.grAdaptBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grAdaptBand.Name = "grAdaptBand"
        Me.grAdaptBand.Visible = False
        Me.grAdaptBand.VisibleIndex = -1
        Me.grAdaptBand.Width = 30
        '
        'grCheckBand
        '
        Me.grCheckBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.grCheckBand.AppearanceHeader.Options.UseFont = True
        Me.grCheckBand.Caption = "-"
        Me.grCheckBand.Columns.Add(Me.IsSelect)
        Me.grCheckBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grCheckBand.MinWidth = 20
        Me.grCheckBand.Name = "grCheckBand"
        Me.grCheckBand.Visible = False
        Me.grCheckBand.VisibleIndex = -1
        Me.grCheckBand.Width = 35
        '
        'IsSelect
        '
        Me.IsSelect.AppearanceCell.BackColor = System.Drawing.Color.Silver
        Me.IsSelect.AppearanceCell.Options.UseBackColor = True
        Me.IsSelect.AppearanceCell.Options.UseTextOptions = True
        Me.IsSelect.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IsSelect.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.IsSelect.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.IsSelect.AppearanceHeader.Options.UseFont = True
        Me.IsSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.IsSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IsSelect.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.IsSelect.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.IsSelect.Caption = "Считать в плане"
        Me.IsSelect.FieldName = "IsSelect"
        Me.IsSelect.Name = "IsSelect"
        Me.IsSelect.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
        Me.IsSelect.Width = 35
        '
        'grIndexBand
        '
        Me.grIndexBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.grIndexBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grIndexBand.AppearanceHeader.Options.UseBorderColor = True
        Me.grIndexBand.AppearanceHeader.Options.UseFont = True
        Me.grIndexBand.Caption = "-"
        Me.grIndexBand.Columns.Add(Me.Index)
        Me.grIndexBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grIndexBand.MinWidth = 50
        Me.grIndexBand.Name = "grIndexBand"
        Me.grIndexBand.VisibleIndex = 0
        Me.grIndexBand.Width = 75
        '
        'Index
        '
        Me.Index.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.Index.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Index.AppearanceHeader.Options.UseBackColor = True
        Me.Index.AppearanceHeader.Options.UseFont = True
        Me.Index.Caption = "Индекс"
        Me.Index.FieldName = "Index"
        Me.Index.Name = "Index"
        Me.Index.OptionsColumn.AllowEdit = False
        Me.Index.Visible = True
        '
        'grNameBand
        '
        Me.grNameBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.grNameBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grNameBand.AppearanceHeader.Options.UseBorderColor = True
        Me.grNameBand.AppearanceHeader.Options.UseFont = True
        Me.grNameBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grNameBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grNameBand.Caption = "-"
        Me.grNameBand.Columns.Add(Me.NameObj)
        Me.grNameBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grNameBand.MinWidth = 200
        Me.grNameBand.Name = "grNameBand"
        Me.grNameBand.VisibleIndex = 1
        Me.grNameBand.Width = 200
        '
        'NameObj
        '
        Me.NameObj.AppearanceCell.Options.HighPriority = True
        Me.NameObj.AppearanceCell.Options.UseFont = True
        Me.NameObj.AppearanceCell.Options.UseTextOptions = True
        Me.NameObj.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameObj.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameObj.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.NameObj.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.NameObj.AppearanceHeader.BorderColor = System.Drawing.Color.Black
        Me.NameObj.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.NameObj.AppearanceHeader.Options.UseBackColor = True
        Me.NameObj.AppearanceHeader.Options.UseBorderColor = True
        Me.NameObj.AppearanceHeader.Options.UseFont = True
        Me.NameObj.AppearanceHeader.Options.UseTextOptions = True
        Me.NameObj.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameObj.Caption = "Наименование"
        Me.NameObj.FieldName = "Name"
        Me.NameObj.Name = "NameObj"
        Me.NameObj.Visible = True
        Me.NameObj.Width = 200
        '
        'grBlockBand
        '
        Me.grBlockBand.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold)
        Me.grBlockBand.AppearanceHeader.Options.UseFont = True
        Me.grBlockBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grBlockBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBlockBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.grBlockBand.Caption = "-"
        Me.grBlockBand.Columns.Add(Me.IDPart)
        Me.grBlockBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grBlockBand.MinWidth = 40
        Me.grBlockBand.Name = "grBlockBand"
        Me.grBlockBand.OptionsBand.FixedWidth = True
        Me.grBlockBand.RowCount = 2
        Me.grBlockBand.VisibleIndex = 2
        Me.grBlockBand.Width = 40
        '
        'IDPart
        '
        Me.IDPart.AppearanceHeader.Options.UseTextOptions = True
        Me.IDPart.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.IDPart.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.IDPart.Caption = "Блок/ часть"
        Me.IDPart.FieldName = "IDPart"
        Me.IDPart.Name = "IDPart"
        Me.IDPart.OptionsColumn.FixedWidth = True
        Me.IDPart.OptionsFilter.AllowAutoFilter = False
        Me.IDPart.OptionsFilter.AllowFilter = False
        Me.IDPart.Visible = True
        Me.IDPart.Width = 40
        '
        'grLevelBand
        '
        Me.grLevelBand.Caption = "-"
        Me.grLevelBand.Columns.Add(Me.LevelDisc)
        Me.grLevelBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grLevelBand.MinWidth = 40
        Me.grLevelBand.Name = "grLevelBand"
        Me.grLevelBand.OptionsBand.FixedWidth = True
        Me.grLevelBand.VisibleIndex = 3
        Me.grLevelBand.Width = 40
        '
        'LevelDisc
        '
        Me.LevelDisc.AppearanceHeader.Options.UseTextOptions = True
        Me.LevelDisc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LevelDisc.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.LevelDisc.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LevelDisc.Caption = "Уро-  вень"
        Me.LevelDisc.FieldName = "Level"
        Me.LevelDisc.Name = "LevelDisc"
        Me.LevelDisc.OptionsColumn.FixedWidth = True
        Me.LevelDisc.OptionsFilter.AllowAutoFilter = False
        Me.LevelDisc.OptionsFilter.AllowFilter = False
        Me.LevelDisc.Visible = True
        Me.LevelDisc.Width = 40
        '
        'grSubjectBand
        '
        Me.grSubjectBand.Caption = "-"
        Me.grSubjectBand.Columns.Add(Me.SubjectDisc)
        Me.grSubjectBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grSubjectBand.MinWidth = 80
        Me.grSubjectBand.Name = "grSubjectBand"
        Me.grSubjectBand.VisibleIndex = 4
        Me.grSubjectBand.Width = 80
        '
        'SubjectDisc
        '
        Me.SubjectDisc.AppearanceCell.Options.HighPriority = True
        Me.SubjectDisc.AppearanceCell.Options.UseTextOptions = True
        Me.SubjectDisc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.SubjectDisc.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.SubjectDisc.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SubjectDisc.AppearanceHeader.Options.UseTextOptions = True
        Me.SubjectDisc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SubjectDisc.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.SubjectDisc.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SubjectDisc.Caption = "Предметная область"
        Me.SubjectDisc.FieldName = "Subject"
        Me.SubjectDisc.Name = "SubjectDisc"
        Me.SubjectDisc.OptionsColumn.FixedWidth = True
        Me.SubjectDisc.OptionsFilter.AllowAutoFilter = False
        Me.SubjectDisc.OptionsFilter.AllowFilter = False
        Me.SubjectDisc.Visible = True
        Me.SubjectDisc.Width = 80
        '
        'grControlBand
        '
        Me.grControlBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grControlBand.AppearanceHeader.Options.UseFont = True
        Me.grControlBand.AppearanceHeader.Options.UseTextOptions = True
        Me.grControlBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grControlBand.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.grControlBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.grControlBand.Caption = "Формы пром. атт."
        Me.grControlBand.Columns.Add(Me.Ex)
        Me.grControlBand.Columns.Add(Me.Zach)
        Me.grControlBand.Columns.Add(Me.ZachO)
        Me.grControlBand.Columns.Add(Me.KP)
        Me.grControlBand.Columns.Add(Me.KR)
        Me.grControlBand.Columns.Add(Me.Kontr)
        Me.grControlBand.Columns.Add(Me.Ocenka)
        Me.grControlBand.Columns.Add(Me.Ref)
        Me.grControlBand.Columns.Add(Me.Ecce)
        Me.grControlBand.Columns.Add(Me.RGR)
        Me.grControlBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grControlBand.MinWidth = 20
        Me.grControlBand.Name = "grControlBand"
        Me.grControlBand.ToolTip = "Формы промежуточной аттестации"
        Me.grControlBand.VisibleIndex = 5
        Me.grControlBand.Width = 350
        '
        'Ex
        '
        Me.Ex.AppearanceCell.Options.UseTextOptions = True
        Me.Ex.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ex.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ex.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Ex.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.Ex.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Ex.AppearanceHeader.Options.UseBackColor = True
        Me.Ex.AppearanceHeader.Options.UseTextOptions = True
        Me.Ex.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ex.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ex.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Ex.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Ex.Caption = "Экзамен"
        Me.Ex.FieldName = "Ex"
        Me.Ex.Name = "Ex"
        Me.Ex.Visible = True
        Me.Ex.Width = 35
        '
        'Zach
        '
        Me.Zach.AppearanceCell.Options.UseTextOptions = True
        Me.Zach.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Zach.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Zach.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Zach.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.Zach.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Zach.AppearanceHeader.Options.UseBackColor = True
        Me.Zach.AppearanceHeader.Options.UseTextOptions = True
        Me.Zach.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Zach.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Zach.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Zach.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Zach.Caption = "Зачет"
        Me.Zach.FieldName = "Zach"
        Me.Zach.Name = "Zach"
        Me.Zach.Visible = True
        Me.Zach.Width = 36
        '
        'ZachO
        '
        Me.ZachO.AppearanceCell.Options.UseTextOptions = True
        Me.ZachO.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZachO.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.ZachO.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ZachO.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.ZachO.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.ZachO.AppearanceHeader.Options.UseBackColor = True
        Me.ZachO.AppearanceHeader.Options.UseTextOptions = True
        Me.ZachO.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZachO.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.ZachO.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ZachO.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ZachO.Caption = "Зач. с оц."
        Me.ZachO.FieldName = "ZachO"
        Me.ZachO.Name = "ZachO"
        Me.ZachO.Visible = True
        Me.ZachO.Width = 36
        '
        'KP
        '
        Me.KP.AppearanceCell.Options.UseTextOptions = True
        Me.KP.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KP.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.KP.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.KP.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.KP.AppearanceHeader.Options.UseTextOptions = True
        Me.KP.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KP.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.KP.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.KP.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.KP.Caption = "КП"
        Me.KP.FieldName = "KP"
        Me.KP.Name = "KP"
        Me.KP.Visible = True
        Me.KP.Width = 35
        '
        'KR
        '
        Me.KR.AppearanceCell.Options.UseTextOptions = True
        Me.KR.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KR.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.KR.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.KR.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.KR.AppearanceHeader.Options.UseTextOptions = True
        Me.KR.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.KR.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.KR.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.KR.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.KR.Caption = "КР"
        Me.KR.FieldName = "KR"
        Me.KR.Name = "KR"
        Me.KR.Visible = True
        Me.KR.Width = 35
        '
        'Kontr
        '
        Me.Kontr.AppearanceCell.Options.UseTextOptions = True
        Me.Kontr.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Kontr.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Kontr.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Kontr.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Kontr.AppearanceHeader.Options.UseTextOptions = True
        Me.Kontr.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Kontr.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Kontr.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Kontr.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Kontr.Caption = "Контрольная"
        Me.Kontr.FieldName = "Kontr"
        Me.Kontr.Name = "Kontr"
        Me.Kontr.Visible = True
        Me.Kontr.Width = 33
        '
        'Ocenka
        '
        Me.Ocenka.AppearanceCell.Options.UseTextOptions = True
        Me.Ocenka.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ocenka.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ocenka.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Ocenka.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.Ocenka.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Ocenka.AppearanceHeader.Options.UseBackColor = True
        Me.Ocenka.AppearanceHeader.Options.UseTextOptions = True
        Me.Ocenka.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ocenka.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ocenka.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Ocenka.Caption = "Оценка"
        Me.Ocenka.FieldName = "Ocenka"
        Me.Ocenka.Name = "Ocenka"
        Me.Ocenka.Visible = True
        Me.Ocenka.Width = 34
        '
        'Ref
        '
        Me.Ref.AppearanceCell.Options.UseTextOptions = True
        Me.Ref.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ref.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ref.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Ref.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Ref.AppearanceHeader.Options.UseTextOptions = True
        Me.Ref.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ref.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ref.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Ref.Caption = "Реферат"
        Me.Ref.FieldName = "Ref"
        Me.Ref.Name = "Ref"
        Me.Ref.Visible = True
        Me.Ref.Width = 35
        '
        'Ecce
        '
        Me.Ecce.AppearanceCell.Options.UseTextOptions = True
        Me.Ecce.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ecce.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ecce.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.Ecce.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Ecce.AppearanceHeader.Options.UseTextOptions = True
        Me.Ecce.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Ecce.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.Ecce.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Ecce.Caption = "Эссе"
        Me.Ecce.FieldName = "Ecce"
        Me.Ecce.Name = "Ecce"
        Me.Ecce.Visible = True
        Me.Ecce.Width = 35
        '
        'RGR
        '
        Me.RGR.AppearanceCell.Options.UseTextOptions = True
        Me.RGR.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RGR.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.RGR.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RGR.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.RGR.AppearanceHeader.Options.UseTextOptions = True
        Me.RGR.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RGR.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.RGR.Caption = "РГР"
        Me.RGR.FieldName = "RGR"
        Me.RGR.Name = "RGR"
        Me.RGR.Visible = True
        Me.RGR.Width = 36
        '
        'grZETBand
        '
        Me.grZETBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.grZETBand.AppearanceHeader.Options.UseFont = True
        Me.grZETBand.Caption = "з.е."
        Me.grZETBand.Columns.Add(Me.ZETExp)
        Me.grZETBand.Columns.Add(Me.ZETFact)
        Me.grZETBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grZETBand.MinWidth = 20
        Me.grZETBand.Name = "grZETBand"
        Me.grZETBand.VisibleIndex = 6
        Me.grZETBand.Width = 80
        '
        'ZETExp
        '
        Me.ZETExp.AppearanceCell.Options.UseTextOptions = True
        Me.ZETExp.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETExp.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.ZETExp.AppearanceHeader.Options.UseBackColor = True
        Me.ZETExp.AppearanceHeader.Options.UseTextOptions = True
        Me.ZETExp.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETExp.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.ZETExp.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ZETExp.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ZETExp.Caption = "Экспертное"
        Me.ZETExp.FieldName = "ZETExp"
        Me.ZETExp.Name = "ZETExp"
        Me.ZETExp.OptionsColumn.FixedWidth = True
        Me.ZETExp.Visible = True
        Me.ZETExp.Width = 40
        '
        'ZETFact
        '
        Me.ZETFact.AppearanceCell.Options.UseFont = True
        Me.ZETFact.AppearanceCell.Options.UseTextOptions = True
        Me.ZETFact.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETFact.AppearanceHeader.BackColor = System.Drawing.Color.Silver
        Me.ZETFact.AppearanceHeader.Options.UseBackColor = True
        Me.ZETFact.AppearanceHeader.Options.UseTextOptions = True
        Me.ZETFact.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ZETFact.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ZETFact.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ZETFact.Caption = "Факт"
        Me.ZETFact.FieldName = "ZETFact"
        Me.ZETFact.Name = "ZETFact"
        Me.ZETFact.OptionsColumn.AllowEdit = False
        Me.ZETFact.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ZETFact.OptionsColumn.FixedWidth = True
        Me.ZETFact.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.ZETFact.Visible = True
        Me.ZETFact.Width = 40
        '
        'grBandHinZET
        '
        Me.grBandHinZET.AppearanceHeader.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Bold)
        Me.grBandHinZET.AppearanceHeader.Options.UseFont = True
        Me.grBandHinZET.AppearanceHeader.Options.UseTextOptions = True
        Me.grBandHinZET.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBandHinZET.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.grBandHinZET.Caption = "-"
        Me.grBandHinZET.Columns.Add(Me.grHinZETCol)
        Me.grBandHinZET.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grBandHinZET.MinWidth = 20
        Me.grBandHinZET.Name = "grBandHinZET"
        Me.grBandHinZET.VisibleIndex = 7
        Me.grBandHinZET.Width = 40
        '
        'grHinZETCol
        '
        Me.grHinZETCol.AppearanceCell.Options.UseTextOptions = True
        Me.grHinZETCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grHinZETCol.AppearanceHeader.Options.UseTextOptions = True
        Me.grHinZETCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.grHinZETCol.Caption = "Часов в з.е."
        Me.grHinZETCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.grHinZETCol.FieldName = "HinZET"
        Me.grHinZETCol.Name = "grHinZETCol"
        Me.grHinZETCol.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.grHinZETCol.OptionsColumn.FixedWidth = True
        Me.grHinZETCol.OptionsFilter.AllowFilter = False
        Me.grHinZETCol.Visible = True
        Me.grHinZETCol.Width = 40

        '
        'gridHoursBand
        '
        Me.gridHoursBand.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gridHoursBand.AppearanceHeader.Options.UseFont = True
        Me.gridHoursBand.Caption = "Итого акад.часов"
        Me.gridHoursBand.Columns.Add(Me.HoursItogo)
        Me.gridHoursBand.Columns.Add(Me.HPlanItogo)
        Me.gridHoursBand.Columns.Add(Me.HPlanAud)
        Me.gridHoursBand.Columns.Add(Me.HPlanInter)
        Me.gridHoursBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridHoursBand.MinWidth = 20
        Me.gridHoursBand.Name = "gridHoursBand"
        Me.gridHoursBand.VisibleIndex = 8
        Me.gridHoursBand.Width = 120
        '
        'HoursItogo
        '
        Me.HoursItogo.AppearanceCell.Options.UseTextOptions = True
        Me.HoursItogo.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HoursItogo.AppearanceHeader.Options.UseTextOptions = True
        Me.HoursItogo.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HoursItogo.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.HoursItogo.Caption = "Экспер тное"
        Me.HoursItogo.FieldName = "HoursItogo"
        Me.HoursItogo.Name = "HoursItogo"
        Me.HoursItogo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.HoursItogo.OptionsColumn.FixedWidth = True
        Me.HoursItogo.Visible = True
        Me.HoursItogo.Width = 40
        '
        'HPlanItogo
        '
        Me.HPlanItogo.AppearanceCell.Options.UseTextOptions = True
        Me.HPlanItogo.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HPlanItogo.AppearanceHeader.Options.UseTextOptions = True
        Me.HPlanItogo.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HPlanItogo.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.HPlanItogo.Caption = "По плану"
        Me.HPlanItogo.FieldName = "HPlanItogo"
        Me.HPlanItogo.Name = "HPlanItogo"
        Me.HPlanItogo.OptionsColumn.AllowEdit = False
        Me.HPlanItogo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.HPlanItogo.OptionsColumn.FixedWidth = True
        Me.HPlanItogo.Visible = True
        Me.HPlanItogo.Width = 40
        '
        'HPlanAud
        '
        Me.HPlanAud.AppearanceCell.Options.UseTextOptions = True
        Me.HPlanAud.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HPlanAud.AppearanceHeader.Options.UseTextOptions = True
        Me.HPlanAud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HPlanAud.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.HPlanAud.Caption = "Ауд."
        Me.HPlanAud.FieldName = "HPlanAud"
        Me.HPlanAud.Name = "HPlanAud"
        Me.HPlanAud.OptionsColumn.AllowEdit = False
        Me.HPlanAud.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.HPlanAud.OptionsColumn.FixedWidth = True
        Me.HPlanAud.Visible = True
        Me.HPlanAud.Width = 40
        '
        'HPlanInter
        '
        Me.HPlanInter.AppearanceCell.Options.UseTextOptions = True
        Me.HPlanInter.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HPlanInter.AppearanceHeader.Options.UseTextOptions = True
        Me.HPlanInter.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HPlanInter.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
    End Sub

End Class
