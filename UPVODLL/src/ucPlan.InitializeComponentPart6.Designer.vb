Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPlan))
        Me.grBandHinZETF.Caption = "-"
        Me.grBandHinZETF.Columns.Add(Me.BandedGridColumn106)
        Me.grBandHinZETF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.grBandHinZETF.MinWidth = 20
        Me.grBandHinZETF.Name = "grBandHinZETF"
        Me.grBandHinZETF.VisibleIndex = 6
        Me.grBandHinZETF.Width = 40
        '
        'BandedGridColumn106
        '
        Me.BandedGridColumn106.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn106.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn106.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn106.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn106.Caption = "Часов в з.е."
        Me.BandedGridColumn106.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.BandedGridColumn106.FieldName = "HinZET"
        Me.BandedGridColumn106.Name = "BandedGridColumn106"
        Me.BandedGridColumn106.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn106.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn106.OptionsFilter.AllowFilter = False
        Me.BandedGridColumn106.Visible = True
        Me.BandedGridColumn106.Width = 40
        '
        'gridHoursBandF
        '
        Me.gridHoursBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gridHoursBandF.AppearanceHeader.Options.UseFont = True
        Me.gridHoursBandF.Caption = "Итого акад.часов"
        Me.gridHoursBandF.Columns.Add(Me.BandedGridColumn107)
        Me.gridHoursBandF.Columns.Add(Me.BandedGridColumn108)
        Me.gridHoursBandF.Columns.Add(Me.BandedGridColumn109)
        Me.gridHoursBandF.Columns.Add(Me.BandedGridColumn110)
        Me.gridHoursBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridHoursBandF.MinWidth = 20
        Me.gridHoursBandF.Name = "gridHoursBandF"
        Me.gridHoursBandF.VisibleIndex = 7
        Me.gridHoursBandF.Width = 120
        '
        'BandedGridColumn109
        '
        Me.BandedGridColumn109.AppearanceCell.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn109.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn109.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn109.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn109.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn109.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn109.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn109.Caption = "Ауд."
        Me.BandedGridColumn109.FieldName = "HPlanAud"
        Me.BandedGridColumn109.Name = "BandedGridColumn109"
        Me.BandedGridColumn109.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn109.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn109.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn109.Visible = True
        Me.BandedGridColumn109.Width = 40
        '
        'BandedGridColumn110
        '
        Me.BandedGridColumn110.AppearanceCell.BackColor = System.Drawing.Color.Silver
        Me.BandedGridColumn110.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn110.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn110.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn110.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn110.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn110.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.BandedGridColumn110.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn110.Caption = "Интерактивные"
        Me.BandedGridColumn110.FieldName = "HPlanInter"
        Me.BandedGridColumn110.Name = "BandedGridColumn110"
        Me.BandedGridColumn110.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn110.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn110.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn110.Width = 40
        '
        'gridPereattBandF
        '
        Me.gridPereattBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gridPereattBandF.AppearanceHeader.Options.UseFont = True
        Me.gridPereattBandF.Caption = "Изучено и переаттестовано"
        Me.gridPereattBandF.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridCtrlPereattBandF, Me.gridZETPereattBandF})
        Me.gridPereattBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridPereattBandF.MinWidth = 20
        Me.gridPereattBandF.Name = "gridPereattBandF"
        Me.gridPereattBandF.VisibleIndex = 8
        Me.gridPereattBandF.Width = 441
        '
        'gridCtrlPereattBandF
        '
        Me.gridCtrlPereattBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gridCtrlPereattBandF.AppearanceHeader.Options.UseFont = True
        Me.gridCtrlPereattBandF.Caption = "Формы контроля"
        Me.gridCtrlPereattBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridCtrlPereattBandF.Name = "gridCtrlPereattBandF"
        Me.gridCtrlPereattBandF.VisibleIndex = 0
        Me.gridCtrlPereattBandF.Width = 399
        '
        'gridZETPereattBandF
        '
        Me.gridZETPereattBandF.Caption = "-"
        Me.gridZETPereattBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridZETPereattBandF.Name = "gridZETPereattBandF"
        Me.gridZETPereattBandF.OptionsBand.FixedWidth = True
        Me.gridZETPereattBandF.VisibleIndex = 1
        Me.gridZETPereattBandF.Width = 42
        '
        'gridOstIzuchBandF
        '
        Me.gridOstIzuchBandF.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gridOstIzuchBandF.AppearanceHeader.Options.UseFont = True
        Me.gridOstIzuchBandF.AppearanceHeader.Options.UseTextOptions = True
        Me.gridOstIzuchBandF.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridOstIzuchBandF.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridOstIzuchBandF.Caption = "Подлежит изучению"
        Me.gridOstIzuchBandF.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        Me.gridOstIzuchBandF.MinWidth = 20
        Me.gridOstIzuchBandF.Name = "gridOstIzuchBandF"
        Me.gridOstIzuchBandF.OptionsBand.FixedWidth = True
        Me.gridOstIzuchBandF.VisibleIndex = 9
        Me.gridOstIzuchBandF.Width = 88
        '
        'GridBand36
        '
        Me.GridBand36.Caption = "ID"
        Me.GridBand36.MinWidth = 20
        Me.GridBand36.Name = "GridBand36"
        Me.GridBand36.Visible = False
        Me.GridBand36.VisibleIndex = -1
        Me.GridBand36.Width = 75
        '
        'BandedGridColumn111
        '
        Me.BandedGridColumn111.AppearanceHeader.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.BandedGridColumn111.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn111.Caption = "Блок"
        Me.BandedGridColumn111.FieldName = "BlockName"
        Me.BandedGridColumn111.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.BandedGridColumn111.Name = "BandedGridColumn111"
        Me.BandedGridColumn111.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'BandedGridColumn112
        '
        Me.BandedGridColumn112.Caption = "Часть"
        Me.BandedGridColumn112.FieldName = "PartName"
        Me.BandedGridColumn112.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.BandedGridColumn112.Name = "BandedGridColumn112"
        Me.BandedGridColumn112.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'BandedGridColumn113
        '
        Me.BandedGridColumn113.Caption = "BandedGridColumn1"
        Me.BandedGridColumn113.FieldName = "VidObject"
        Me.BandedGridColumn113.Name = "BandedGridColumn113"
        Me.BandedGridColumn113.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'BandedGridColumn114
        '
        Me.BandedGridColumn114.Caption = "IsNotEmpty"
        Me.BandedGridColumn114.FieldName = "IsNotEmpty"
        Me.BandedGridColumn114.Name = "BandedGridColumn114"
        Me.BandedGridColumn114.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'tsPlan2
        '
        Me.tsPlan2.AutoSize = False
        Me.tsPlan2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsPlan2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.tsbtOnImestr, Me.tsbtOnCourse, Me.ToolStripSeparator71, Me.tsbtHours, Me.tsbtHoursInW, Me.ToolStripSeparator13, Me.tsbtPjZETParam, Me.tsbtPjExport, Me.ToolStripSeparator17, Me.tslProcess})
        Me.tsPlan2.Location = New System.Drawing.Point(0, 0)
        Me.tsPlan2.Name = "tsPlan2"
        Me.tsPlan2.Size = New System.Drawing.Size(1000, 26)
        Me.tsPlan2.TabIndex = 9
        Me.tsPlan2.Text = "ToolStrip1"
        Me.tsPlan2.Visible = False
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(75, 23)
        Me.ToolStripLabel3.Text = "Вид плана:   "
        '
        'tsbtOnImestr
        '
        Me.tsbtOnImestr.Image = CType(resources.GetObject("tsbtOnImestr.Image"), System.Drawing.Image)
        Me.tsbtOnImestr.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsbtOnImestr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtOnImestr.Name = "tsbtOnImestr"
        Me.tsbtOnImestr.Size = New System.Drawing.Size(106, 23)
        Me.tsbtOnImestr.Text = "По семестрам"
        '
        'tsbtOnCourse
        '
        Me.tsbtOnCourse.Image = CType(resources.GetObject("tsbtOnCourse.Image"), System.Drawing.Image)
        Me.tsbtOnCourse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsbtOnCourse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtOnCourse.Name = "tsbtOnCourse"
        Me.tsbtOnCourse.Size = New System.Drawing.Size(86, 23)
        Me.tsbtOnCourse.Text = "По курсам"
        '
        'ToolStripSeparator71
        '
        Me.ToolStripSeparator71.Name = "ToolStripSeparator71"
        Me.ToolStripSeparator71.Size = New System.Drawing.Size(6, 26)
        '
        'tsbtHours
        '
        Me.tsbtHours.Image = CType(resources.GetObject("tsbtHours.Image"), System.Drawing.Image)
        Me.tsbtHours.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsbtHours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtHours.Name = "tsbtHours"
        Me.tsbtHours.Size = New System.Drawing.Size(227, 23)
        Me.tsbtHours.Text = "Акад. часы в объемных показателях"
        '
        'tsbtHoursInW
        '
        Me.tsbtHoursInW.Image = CType(resources.GetObject("tsbtHoursInW.Image"), System.Drawing.Image)
        Me.tsbtHoursInW.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsbtHoursInW.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtHoursInW.Name = "tsbtHoursInW"
        Me.tsbtHoursInW.Size = New System.Drawing.Size(141, 23)
        Me.tsbtHoursInW.Text = "Акад. часы в неделю"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 26)
        '
        'tsbtPjZETParam
        '
        Me.tsbtPjZETParam.AutoSize = False
        Me.tsbtPjZETParam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPjZETParam.Image = CType(resources.GetObject("tsbtPjZETParam.Image"), System.Drawing.Image)
        Me.tsbtPjZETParam.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPjZETParam.Name = "tsbtPjZETParam"
        Me.tsbtPjZETParam.Size = New System.Drawing.Size(27, 27)
        Me.tsbtPjZETParam.Text = "Параметры распределения з.е."
        Me.tsbtPjZETParam.ToolTipText = "Параметры распределения з.е."
        '
        'tsbtPjExport
        '
        Me.tsbtPjExport.AutoSize = False
        Me.tsbtPjExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPjExport.Image = CType(resources.GetObject("tsbtPjExport.Image"), System.Drawing.Image)
        Me.tsbtPjExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPjExport.Name = "tsbtPjExport"
        Me.tsbtPjExport.Size = New System.Drawing.Size(27, 27)
        Me.tsbtPjExport.ToolTipText = "Скорректировать часы СР и на экзамены"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 26)
        '
        'tslProcess
        '
        Me.tslProcess.ActiveLinkColor = System.Drawing.Color.Blue
        Me.tslProcess.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tslProcess.ForeColor = System.Drawing.Color.Blue
        Me.tslProcess.Name = "tslProcess"
        Me.tslProcess.Size = New System.Drawing.Size(298, 15)
        Me.tslProcess.Text = "Выполняется процесс... Пожалуйста, подождите..."
        Me.tslProcess.Visible = False
        '
        'tsPlan1
        '
        Me.tsPlan1.AutoSize = False
        Me.tsPlan1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsPlan1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbBlock, Me.tsbModul, Me.tsbDisciplines, Me.tsbModuleView, Me.tsbServiceModule, Me.ToolStripSeparator11, Me.tsbtSearchPanel, Me.ToolStripSeparator58, Me.tsbtDeleteObj, Me.ToolStripSeparator70, Me.tsbtПреобразоватьВЗаголовок, Me.tsbtПреобразоватьВДисциплину, Me.ToolStripSeparator59, Me.tsbtPlanIncludeDiscControls, Me.tsbtPlanIncludeDiscKontakt, Me.tsbtNotCalcInNagr, Me.ToolStripSeparator10, Me.tsbImportObject, Me.tsmiImportLinkOfKaf, Me.tsddbImportLinkOfKaf, Me.tsbMoveObject, Me.tsbImportCmptFromPlan, Me.ToolStripSeparator63, Me.tsbtWithoutZET, Me.tsbtIzPhizkult, Me.tsbtAdaptation, Me.tsbtElectiveDisc, Me.tsbtUseOnlineCourse, Me.ToolStripSeparator64, Me.tsbtPractDiff, Me.tsbtParamPr, Me.ToolStripSeparator3, Me.tsbAutoZapKontrol, Me.tsbtDistributeHoursCtrl, Me.tsbClearKontactH, Me.ToolStripSeparator7, Me.tsbtPlanInterHours, Me.tsbtInterElectHours, Me.tsbtPlanDistHours, Me.tsbtPlanPrPreparingHours, Me.tsbtPrPreparingHours, Me.ToolStripSeparator23, Me.tsbtPlanNavUPDisc, Me.tsbtPlanNavDownDisc, Me.ToolStripSeparator41, Me.tsbtPlanHBack, Me.tsbtPlanHForward, Me.ToolStripSeparator69, Me.tsbtPlanVisEmptyRows, Me.tsbtPlanVisDetailRows, Me.tsbFilter, Me.ToolStripSeparator9, Me.tsbtHelpPlan, Me.tsbDiagramm, Me.tsbRalmetecRPD, Me.tsbImportInfoForBeltaRen, Me.tsbUpdateIndex, Me.tsbTracks, Me.tsbCheckTracks, Me.ToolStripComboBoxZoomPercent})
        Me.tsPlan1.Location = New System.Drawing.Point(0, 0)
        Me.tsPlan1.Name = "tsPlan1"
        Me.tsPlan1.Size = New System.Drawing.Size(1000, 25)
        Me.tsPlan1.TabIndex = 8
        Me.tsPlan1.Text = "ToolStrip3"
        '
        'tsbBlock
        '
        Me.tsbBlock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbBlock.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbParamBlocks, Me.ToolStripSeparator66, Me.tsbCreateNewBlockAltD, Me.tsbDeleteBlockAltD, Me.ToolStripSeparator1, Me.tsbAddNewBlockForCALTANIX})
        Me.tsbBlock.Image = CType(resources.GetObject("tsbBlock.Image"), System.Drawing.Image)
        Me.tsbBlock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBlock.Name = "tsbBlock"
        Me.tsbBlock.Size = New System.Drawing.Size(47, 22)
        Me.tsbBlock.Text = "Блок"
        '
        'tsbParamBlocks
        '
        Me.tsbParamBlocks.Image = CType(resources.GetObject("tsbParamBlocks.Image"), System.Drawing.Image)
        Me.tsbParamBlocks.Name = "tsbParamBlocks"
        Me.tsbParamBlocks.Size = New System.Drawing.Size(522, 22)
        Me.tsbParamBlocks.Text = "Параметры блоков"
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        Me.ToolStripSeparator66.Size = New System.Drawing.Size(519, 6)
        '
        'tsbCreateNewBlockAltD
        '
        Me.tsbCreateNewBlockAltD.Image = CType(resources.GetObject("tsbCreateNewBlockAltD.Image"), System.Drawing.Image)
        Me.tsbCreateNewBlockAltD.Name = "tsbCreateNewBlockAltD"
        Me.tsbCreateNewBlockAltD.Size = New System.Drawing.Size(522, 22)
        Me.tsbCreateNewBlockAltD.Text = "Создать блок по выбору"
        '
        'tsbDeleteBlockAltD
        '
        Me.tsbDeleteBlockAltD.Image = CType(resources.GetObject("tsbDeleteBlockAltD.Image"), System.Drawing.Image)
        Me.tsbDeleteBlockAltD.Name = "tsbDeleteBlockAltD"
        Me.tsbDeleteBlockAltD.Size = New System.Drawing.Size(522, 22)
        Me.tsbDeleteBlockAltD.Text = "Удалить блок по выбору"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(519, 6)
        '
        'tsbAddNewBlockForCALTANIX
        '
        Me.tsbAddNewBlockForCALTANIX.Image = CType(resources.GetObject("tsbAddNewBlockForCALTANIX.Image"), System.Drawing.Image)
        Me.tsbAddNewBlockForCALTANIX.Name = "tsbAddNewBlockForCALTANIX"
        Me.tsbAddNewBlockForCALTANIX.Size = New System.Drawing.Size(522, 22)
        Me.tsbAddNewBlockForCALTANIX.Text = "Создать блоки (Универсальный, Общепрофессиональный, Профессиональный)"
        '
        'tsbModul
        '
        Me.tsbModul.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbModul.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddNewModule, Me.ToolStripSeparator19, Me.tsbMergeInMod, Me.tsbAddControlMod, Me.tsbShowControlMod, Me.tsbHideControlMod, Me.tsmiUpdateIndexOfChilds})
        Me.tsbModul.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbModul.Name = "tsbModul"
        Me.tsbModul.Size = New System.Drawing.Size(63, 22)
        Me.tsbModul.Text = "Модуль"
        '
        'tsbAddNewModule
        '
        Me.tsbAddNewModule.Image = CType(resources.GetObject("tsbAddNewModule.Image"), System.Drawing.Image)
        Me.tsbAddNewModule.Name = "tsbAddNewModule"
        Me.tsbAddNewModule.Size = New System.Drawing.Size(323, 22)
        Me.tsbAddNewModule.Text = "Создать новый модуль"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(320, 6)
        '
        'tsbMergeInMod
        '
        Me.tsbMergeInMod.Image = CType(resources.GetObject("tsbMergeInMod.Image"), System.Drawing.Image)
        Me.tsbMergeInMod.Name = "tsbMergeInMod"
        Me.tsbMergeInMod.Size = New System.Drawing.Size(323, 22)
        Me.tsbMergeInMod.Text = "Объединить дисциплины/практики в модуль"
        '
        'tsbAddControlMod
        '
        Me.tsbAddControlMod.Image = CType(resources.GetObject("tsbAddControlMod.Image"), System.Drawing.Image)
        Me.tsbAddControlMod.Name = "tsbAddControlMod"
        Me.tsbAddControlMod.Size = New System.Drawing.Size(323, 22)
        Me.tsbAddControlMod.Text = "Добавить контроль по модулю"
        '
        'tsbShowControlMod
        '
        Me.tsbShowControlMod.Image = CType(resources.GetObject("tsbShowControlMod.Image"), System.Drawing.Image)
        Me.tsbShowControlMod.Name = "tsbShowControlMod"
        Me.tsbShowControlMod.Size = New System.Drawing.Size(323, 22)
        Me.tsbShowControlMod.Text = "Показать все формы контроля по модулю"
        '
        'tsbHideControlMod
        '
        Me.tsbHideControlMod.Image = CType(resources.GetObject("tsbHideControlMod.Image"), System.Drawing.Image)
        Me.tsbHideControlMod.Name = "tsbHideControlMod"
        Me.tsbHideControlMod.Size = New System.Drawing.Size(323, 22)
        Me.tsbHideControlMod.Text = "Скрыть контроль по модулю"
        '
        'tsmiUpdateIndexOfChilds
        '
        Me.tsmiUpdateIndexOfChilds.Image = My.Resources.Resources.customdraw_node_images
        Me.tsmiUpdateIndexOfChilds.Name = "tsmiUpdateIndexOfChilds"
        Me.tsmiUpdateIndexOfChilds.Size = New System.Drawing.Size(323, 22)
        Me.tsmiUpdateIndexOfChilds.Text = "Пересчитать индексы компонентов модуля"
        '
        'tsbDisciplines
        '
        Me.tsbDisciplines.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbDisciplines.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbПреобразоватьВЗаголовок, Me.tsbПреобразоватьВДисциплину, Me.ToolStripSeparator46, Me.tsbWithoutZET, Me.tsbIzPhizkult})
        Me.tsbDisciplines.Image = CType(resources.GetObject("tsbDisciplines.Image"), System.Drawing.Image)
        Me.tsbDisciplines.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDisciplines.Name = "tsbDisciplines"
        Me.tsbDisciplines.Size = New System.Drawing.Size(89, 22)
        Me.tsbDisciplines.Text = "Дисциплина"
        '
        'tsbПреобразоватьВЗаголовок
        '
        Me.tsbПреобразоватьВЗаголовок.Image = CType(resources.GetObject("tsbПреобразоватьВЗаголовок.Image"), System.Drawing.Image)
        Me.tsbПреобразоватьВЗаголовок.Name = "tsbПреобразоватьВЗаголовок"
        Me.tsbПреобразоватьВЗаголовок.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbПреобразоватьВЗаголовок.Size = New System.Drawing.Size(535, 24)
        Me.tsbПреобразоватьВЗаголовок.Text = "Преобразовать дисциплину в заголовок раздела"
        '
        'tsbПреобразоватьВДисциплину
        '
        Me.tsbПреобразоватьВДисциплину.Image = CType(resources.GetObject("tsbПреобразоватьВДисциплину.Image"), System.Drawing.Image)
        Me.tsbПреобразоватьВДисциплину.Name = "tsbПреобразоватьВДисциплину"
        Me.tsbПреобразоватьВДисциплину.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbПреобразоватьВДисциплину.Size = New System.Drawing.Size(535, 24)
        Me.tsbПреобразоватьВДисциплину.Text = "Преобразовать заголовок раздела в дисциплину"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(532, 6)
        '
        'tsbWithoutZET
        '
        Me.tsbWithoutZET.Image = CType(resources.GetObject("tsbWithoutZET.Image"), System.Drawing.Image)
        Me.tsbWithoutZET.Name = "tsbWithoutZET"
        Me.tsbWithoutZET.Size = New System.Drawing.Size(535, 22)
        Me.tsbWithoutZET.Text = "Установить/снять признак ""расчет без з.е."" (для прикладной физической культуры" & _
    ")"
        '
        'tsbIzPhizkult
        '
        Me.tsbIzPhizkult.Image = CType(resources.GetObject("tsbIzPhizkult.Image"), System.Drawing.Image)
        Me.tsbIzPhizkult.Name = "tsbIzPhizkult"
        Me.tsbIzPhizkult.Size = New System.Drawing.Size(535, 22)
        Me.tsbIzPhizkult.Text = "Установить признак дисциплины ""Физическая культура"""
        '
        'tsbModuleView
        '
        Me.tsbModuleView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbModuleView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiHideShowItogi, Me.tsiShowHideItogiBlock, Me.ToolStripSeparator67, Me.tsbModuleBaseControls, Me.tsbModuleAllControls, Me.ToolStripSeparator68, Me.tsbSetViewPlan, Me.tsbZoomView, Me.tsmiPlanVisEmptyRows, Me.tsmiFixedColumns})
        Me.tsbModuleView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbModuleView.Name = "tsbModuleView"
        Me.tsbModuleView.Size = New System.Drawing.Size(40, 22)
        Me.tsbModuleView.Text = "Вид"
        '
        'tsiHideShowItogi
        '
        Me.tsiHideShowItogi.Image = CType(resources.GetObject("tsiHideShowItogi.Image"), System.Drawing.Image)
        Me.tsiHideShowItogi.Name = "tsiHideShowItogi"
        Me.tsiHideShowItogi.Size = New System.Drawing.Size(328, 22)
        Me.tsiHideShowItogi.Text = "Скрыть итоги"
        '
        'tsiShowHideItogiBlock
        '
        Me.tsiShowHideItogiBlock.Image = CType(resources.GetObject("tsiShowHideItogiBlock.Image"), System.Drawing.Image)
        Me.tsiShowHideItogiBlock.Name = "tsiShowHideItogiBlock"
        Me.tsiShowHideItogiBlock.Size = New System.Drawing.Size(328, 22)
        Me.tsiShowHideItogiBlock.Text = "Скрыть/Показать итоговые строки по блокам"
        Me.tsiShowHideItogiBlock.Visible = False
        '
        'ToolStripSeparator67
        '
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        Me.ToolStripSeparator67.Size = New System.Drawing.Size(325, 6)
        '
        'tsbModuleBaseControls
        '
        Me.tsbModuleBaseControls.Image = CType(resources.GetObject("tsbModuleBaseControls.Image"), System.Drawing.Image)
        Me.tsbModuleBaseControls.Name = "tsbModuleBaseControls"
        Me.tsbModuleBaseControls.Size = New System.Drawing.Size(328, 22)
        Me.tsbModuleBaseControls.Text = "Основные формы контроля"
        '
        'tsbModuleAllControls
        '
        Me.tsbModuleAllControls.Image = CType(resources.GetObject("tsbModuleAllControls.Image"), System.Drawing.Image)
        Me.tsbModuleAllControls.Name = "tsbModuleAllControls"
        Me.tsbModuleAllControls.Size = New System.Drawing.Size(328, 22)
        Me.tsbModuleAllControls.Text = "Все формы контроля"
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New System.Drawing.Size(325, 6)
        '
        'tsbSetViewPlan
        '
        Me.tsbSetViewPlan.Image = CType(resources.GetObject("tsbSetViewPlan.Image"), System.Drawing.Image)
        Me.tsbSetViewPlan.Name = "tsbSetViewPlan"
        Me.tsbSetViewPlan.Size = New System.Drawing.Size(328, 22)
        Me.tsbSetViewPlan.Text = "Настроить вид плана"
        '
        'tsbZoomView
        '
        Me.tsbZoomView.Image = CType(resources.GetObject("tsbZoomView.Image"), System.Drawing.Image)
        Me.tsbZoomView.Name = "tsbZoomView"
        Me.tsbZoomView.Size = New System.Drawing.Size(328, 22)
        Me.tsbZoomView.Text = "Масштаб"
        Me.tsbZoomView.Visible = False
        '
        'tsmiPlanVisEmptyRows
        '
        Me.tsmiPlanVisEmptyRows.Image = CType(resources.GetObject("tsmiPlanVisEmptyRows.Image"), System.Drawing.Image)
        Me.tsmiPlanVisEmptyRows.Name = "tsmiPlanVisEmptyRows"
        Me.tsmiPlanVisEmptyRows.Size = New System.Drawing.Size(328, 22)
        Me.tsmiPlanVisEmptyRows.Text = "Скрыть пустые строки"
        '
        'tsmiFixedColumns
        '
        Me.tsmiFixedColumns.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ИндексToolStripMenuItem})
        Me.tsmiFixedColumns.Image = CType(resources.GetObject("tsmiFixedColumns.Image"), System.Drawing.Image)
        Me.tsmiFixedColumns.Name = "tsmiFixedColumns"
        Me.tsmiFixedColumns.Size = New System.Drawing.Size(328, 22)
        Me.tsmiFixedColumns.Text = "Фиксировать столбцы по..."
        '
        'ИндексToolStripMenuItem
        '
        Me.ИндексToolStripMenuItem.Name = "ИндексToolStripMenuItem"
        Me.ИндексToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.ИндексToolStripMenuItem.Text = "Индекс"
        '
        'tsbServiceModule
        '
        Me.tsbServiceModule.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbServiceModule.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbPlanHBack, Me.tsbPlanHForward, Me.ToolStripSeparatorPhysCult, Me.tsbPlanNavUPDisc, Me.tsbPlanNavDownDisc, Me.tsbPlanInsertNewRow, Me.ToolStripSeparator18, Me.tsbExportExcel, Me.tsbDetailGIA, Me.tsmiPlanIGA, Me.ToolStripSeparator8, Me.tsbHoursPercent, Me.tsmiPercentKaf})
        Me.tsbServiceModule.Image = CType(resources.GetObject("tsbServiceModule.Image"), System.Drawing.Image)
        Me.tsbServiceModule.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbServiceModule.Name = "tsbServiceModule"
        Me.tsbServiceModule.Size = New System.Drawing.Size(60, 22)
        Me.tsbServiceModule.Text = "Сервис"
        '
        'tsbPlanHBack
        '
        Me.tsbPlanHBack.Image = CType(resources.GetObject("tsbPlanHBack.Image"), System.Drawing.Image)
        Me.tsbPlanHBack.Name = "tsbPlanHBack"
        Me.tsbPlanHBack.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanHBack.Size = New System.Drawing.Size(428, 24)
        Me.tsbPlanHBack.Text = "Перенести часы, з.е. и формы контроля в предыдущий семестр"
        '
        'tsbPlanHForward
        '
        Me.tsbPlanHForward.Image = CType(resources.GetObject("tsbPlanHForward.Image"), System.Drawing.Image)
        Me.tsbPlanHForward.Name = "tsbPlanHForward"
        Me.tsbPlanHForward.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanHForward.Size = New System.Drawing.Size(428, 24)
        Me.tsbPlanHForward.Text = "Перенести часы, з.е. и формы контроля в следующий семестр"
        '
        'ToolStripSeparatorPhysCult
        '
        Me.ToolStripSeparatorPhysCult.Name = "ToolStripSeparatorPhysCult"
        Me.ToolStripSeparatorPhysCult.Size = New System.Drawing.Size(425, 6)
        '
        'tsbPlanNavUPDisc
        '
        Me.tsbPlanNavUPDisc.Image = CType(resources.GetObject("tsbPlanNavUPDisc.Image"), System.Drawing.Image)
        Me.tsbPlanNavUPDisc.Name = "tsbPlanNavUPDisc"
        Me.tsbPlanNavUPDisc.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanNavUPDisc.Size = New System.Drawing.Size(428, 24)
        Me.tsbPlanNavUPDisc.Text = "Поднять дисциплину/практику/модуль/блок вверх"
        '
        'tsbPlanNavDownDisc
        '
        Me.tsbPlanNavDownDisc.Image = CType(resources.GetObject("tsbPlanNavDownDisc.Image"), System.Drawing.Image)
        Me.tsbPlanNavDownDisc.Name = "tsbPlanNavDownDisc"
        Me.tsbPlanNavDownDisc.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.tsbPlanNavDownDisc.Size = New System.Drawing.Size(428, 24)
        Me.tsbPlanNavDownDisc.Text = "Опустить дисциплину/практику/модуль/блок вниз"
        '
        'tsbPlanInsertNewRow
        '
        Me.tsbPlanInsertNewRow.Image = CType(resources.GetObject("tsbPlanInsertNewRow.Image"), System.Drawing.Image)
        Me.tsbPlanInsertNewRow.Name = "tsbPlanInsertNewRow"
        Me.tsbPlanInsertNewRow.Size = New System.Drawing.Size(428, 22)
        Me.tsbPlanInsertNewRow.Text = "Вставить пустую строку перед выделенной"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(425, 6)
        '
        'tsbExportExcel
        '
        Me.tsbExportExcel.Image = CType(resources.GetObject("tsbExportExcel.Image"), System.Drawing.Image)
        Me.tsbExportExcel.Name = "tsbExportExcel"
        Me.tsbExportExcel.Size = New System.Drawing.Size(428, 22)
        Me.tsbExportExcel.Text = "Экспорт в Excel"
        Me.tsbExportExcel.Visible = False
        '
        'tsbDetailGIA
        '
        Me.tsbDetailGIA.Image = CType(resources.GetObject("tsbDetailGIA.Image"), System.Drawing.Image)
        Me.tsbDetailGIA.Name = "tsbDetailGIA"
        Me.tsbDetailGIA.Size = New System.Drawing.Size(428, 22)
        Me.tsbDetailGIA.Text = "Включить детализацию блока ГИА"
        '
        'tsmiPlanIGA
        '
        Me.tsmiPlanIGA.Image = CType(resources.GetObject("tsmiPlanIGA.Image"), System.Drawing.Image)
        Me.tsmiPlanIGA.Name = "tsmiPlanIGA"
        Me.tsmiPlanIGA.Size = New System.Drawing.Size(428, 22)
        Me.tsmiPlanIGA.Text = "Параметры ИГА (магистры)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(425, 6)
        '
        'tsbHoursPercent
        '
        Me.tsbHoursPercent.Image = CType(resources.GetObject("tsbHoursPercent.Image"), System.Drawing.Image)
        Me.tsbHoursPercent.Name = "tsbHoursPercent"
        Me.tsbHoursPercent.Size = New System.Drawing.Size(428, 22)
        Me.tsbHoursPercent.Text = "Показать долю контактной работы по дисциплинам"
        '
        'tsmiPercentKaf
        '
        Me.tsmiPercentKaf.Image = CType(resources.GetObject("tsmiPercentKaf.Image"), System.Drawing.Image)
        Me.tsmiPercentKaf.Name = "tsmiPercentKaf"
        Me.tsmiPercentKaf.Size = New System.Drawing.Size(428, 22)
        Me.tsmiPercentKaf.Text = "Доля нагрузки по ОПОП по кафедрам"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtSearchPanel
        '
        Me.tsbtSearchPanel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtSearchPanel.Image = CType(resources.GetObject("tsbtSearchPanel.Image"), System.Drawing.Image)
        Me.tsbtSearchPanel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtSearchPanel.Name = "tsbtSearchPanel"
        Me.tsbtSearchPanel.Size = New System.Drawing.Size(23, 22)
        Me.tsbtSearchPanel.Text = "Поиск дисциплины/практики"
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.BackColor = System.Drawing.Color.AliceBlue
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        Me.ToolStripSeparator58.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtDeleteObj
        '
        Me.tsbtDeleteObj.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtDeleteObj.Image = CType(resources.GetObject("tsbtDeleteObj.Image"), System.Drawing.Image)
        Me.tsbtDeleteObj.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtDeleteObj.Name = "tsbtDeleteObj"
        Me.tsbtDeleteObj.Size = New System.Drawing.Size(23, 22)
        Me.tsbtDeleteObj.Text = "Удалить строку"
        '
        'ToolStripSeparator70
        '
        Me.ToolStripSeparator70.Name = "ToolStripSeparator70"
        Me.ToolStripSeparator70.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtПреобразоватьВЗаголовок
        '
        Me.tsbtПреобразоватьВЗаголовок.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtПреобразоватьВЗаголовок.Image = CType(resources.GetObject("tsbtПреобразоватьВЗаголовок.Image"), System.Drawing.Image)
        Me.tsbtПреобразоватьВЗаголовок.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtПреобразоватьВЗаголовок.Name = "tsbtПреобразоватьВЗаголовок"
        Me.tsbtПреобразоватьВЗаголовок.Size = New System.Drawing.Size(23, 22)
        Me.tsbtПреобразоватьВЗаголовок.ToolTipText = "Преобразовать дисциплину в модуль/заговолок"
        '
        'tsbtПреобразоватьВДисциплину
        '
        Me.tsbtПреобразоватьВДисциплину.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtПреобразоватьВДисциплину.Image = CType(resources.GetObject("tsbtПреобразоватьВДисциплину.Image"), System.Drawing.Image)
        Me.tsbtПреобразоватьВДисциплину.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtПреобразоватьВДисциплину.Name = "tsbtПреобразоватьВДисциплину"
        Me.tsbtПреобразоватьВДисциплину.Size = New System.Drawing.Size(23, 22)
        Me.tsbtПреобразоватьВДисциплину.ToolTipText = "Преобразовать модуль/заголовок раздела в дисциплину"
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.ToolStripSeparator59.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtPlanIncludeDiscControls
        '
        Me.tsbtPlanIncludeDiscControls.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanIncludeDiscControls.Image = CType(resources.GetObject("tsbtPlanIncludeDiscControls.Image"), System.Drawing.Image)
        Me.tsbtPlanIncludeDiscControls.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanIncludeDiscControls.Name = "tsbtPlanIncludeDiscControls"
        Me.tsbtPlanIncludeDiscControls.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPlanIncludeDiscControls.Text = "Исключить/Включить контроль по дисциплине в сумму обязательных"
        '
        'tsbtPlanIncludeDiscKontakt
        '
        Me.tsbtPlanIncludeDiscKontakt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanIncludeDiscKontakt.Image = CType(resources.GetObject("tsbtPlanIncludeDiscKontakt.Image"), System.Drawing.Image)
        Me.tsbtPlanIncludeDiscKontakt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanIncludeDiscKontakt.Name = "tsbtPlanIncludeDiscKontakt"
        Me.tsbtPlanIncludeDiscKontakt.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPlanIncludeDiscKontakt.Text = "Исключить/Включить контактные часы по дисциплине в сумму обязательных"
        Me.tsbtPlanIncludeDiscKontakt.ToolTipText = "Исключить/Включить контактные и аудиторные часы по дисциплине в сумму обязательны" & _
    "х"
        '
        'tsbtNotCalcInNagr
        '
        Me.tsbtNotCalcInNagr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtNotCalcInNagr.Image = CType(resources.GetObject("tsbtNotCalcInNagr.Image"), System.Drawing.Image)
        Me.tsbtNotCalcInNagr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtNotCalcInNagr.Name = "tsbtNotCalcInNagr"
        Me.tsbtNotCalcInNagr.Size = New System.Drawing.Size(23, 22)
        Me.tsbtNotCalcInNagr.Text = "Не включать в расчет нагрузки"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'tsbImportObject
        '
        Me.tsbImportObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImportObject.Image = CType(resources.GetObject("tsbImportObject.Image"), System.Drawing.Image)
        Me.tsbImportObject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImportObject.Name = "tsbImportObject"
        Me.tsbImportObject.Size = New System.Drawing.Size(23, 22)
        Me.tsbImportObject.Text = "Импорт дисциплин/модулей/практик из другого плана"
        '
        'tsmiImportLinkOfKaf
        '
        Me.tsmiImportLinkOfKaf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmiImportLinkOfKaf.Image = CType(resources.GetObject("tsmiImportLinkOfKaf.Image"), System.Drawing.Image)
        Me.tsmiImportLinkOfKaf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiImportLinkOfKaf.Name = "tsmiImportLinkOfKaf"
        Me.tsmiImportLinkOfKaf.Size = New System.Drawing.Size(23, 22)
        Me.tsmiImportLinkOfKaf.Text = "Импорт закреплений дисциплин за кафедрами из другого плана"
        '
        'tsddbImportLinkOfKaf
        '
        Me.tsddbImportLinkOfKaf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbImportLinkOfKaf.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportLinkOfKafFromFile, Me.tsmiImportLinkOfKafFromDB})
        Me.tsddbImportLinkOfKaf.Image = CType(resources.GetObject("tsddbImportLinkOfKaf.Image"), System.Drawing.Image)
        Me.tsddbImportLinkOfKaf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbImportLinkOfKaf.Name = "tsddbImportLinkOfKaf"
        Me.tsddbImportLinkOfKaf.Size = New System.Drawing.Size(29, 22)
        Me.tsddbImportLinkOfKaf.Text = "Импорт закреплений дисциплин за кафедрами из другого плана"
        '
        'tsmiImportLinkOfKafFromFile
        '
        Me.tsmiImportLinkOfKafFromFile.Image = CType(resources.GetObject("tsmiImportLinkOfKafFromFile.Image"), System.Drawing.Image)
        Me.tsmiImportLinkOfKafFromFile.Name = "tsmiImportLinkOfKafFromFile"
        Me.tsmiImportLinkOfKafFromFile.Size = New System.Drawing.Size(524, 22)
        Me.tsmiImportLinkOfKafFromFile.Text = "Импорт закреплений дисциплин за кафедрами из файла учебного плана"
        '
        'tsmiImportLinkOfKafFromDB
        '
        Me.tsmiImportLinkOfKafFromDB.Image = CType(resources.GetObject("tsmiImportLinkOfKafFromDB.Image"), System.Drawing.Image)
        Me.tsmiImportLinkOfKafFromDB.Name = "tsmiImportLinkOfKafFromDB"
        Me.tsmiImportLinkOfKafFromDB.Size = New System.Drawing.Size(524, 22)
        Me.tsmiImportLinkOfKafFromDB.Text = "Импорт закреплений дисциплин за кафедрами из  учебного плана в базе данных"
        '
        'tsbMoveObject
        '
        Me.tsbMoveObject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbMoveObject.Image = CType(resources.GetObject("tsbMoveObject.Image"), System.Drawing.Image)
        Me.tsbMoveObject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMoveObject.Name = "tsbMoveObject"
        Me.tsbMoveObject.Size = New System.Drawing.Size(23, 22)
        Me.tsbMoveObject.Text = "Переместить/скопировать дисциплину/практику"
        '
        'tsbImportCmptFromPlan
        '
        Me.tsbImportCmptFromPlan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImportCmptFromPlan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImportCmptFromPlan.Name = "tsbImportCmptFromPlan"
        Me.tsbImportCmptFromPlan.Size = New System.Drawing.Size(23, 22)
        Me.tsbImportCmptFromPlan.Text = "Импорт компетенций из другого плана"
        Me.tsbImportCmptFromPlan.Visible = False
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        Me.ToolStripSeparator63.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtWithoutZET
        '
        Me.tsbtWithoutZET.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtWithoutZET.Image = CType(resources.GetObject("tsbtWithoutZET.Image"), System.Drawing.Image)
        Me.tsbtWithoutZET.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtWithoutZET.Name = "tsbtWithoutZET"
        Me.tsbtWithoutZET.Size = New System.Drawing.Size(23, 22)
        Me.tsbtWithoutZET.ToolTipText = "Установить/Снять признак ""расчет без з.е."" (для физической культуры и спорта)"
        '
        'tsbtIzPhizkult
        '
        Me.tsbtIzPhizkult.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtIzPhizkult.Image = CType(resources.GetObject("tsbtIzPhizkult.Image"), System.Drawing.Image)
        Me.tsbtIzPhizkult.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtIzPhizkult.Name = "tsbtIzPhizkult"
        Me.tsbtIzPhizkult.Size = New System.Drawing.Size(23, 22)
        Me.tsbtIzPhizkult.ToolTipText = "Установить признак дисциплины ""Прикладная физическая культура"""
        '
        'tsbtAdaptation
        '
        Me.tsbtAdaptation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtAdaptation.Image = CType(resources.GetObject("tsbtAdaptation.Image"), System.Drawing.Image)
        Me.tsbtAdaptation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtAdaptation.Name = "tsbtAdaptation"
        Me.tsbtAdaptation.Size = New System.Drawing.Size(23, 22)
        Me.tsbtAdaptation.Text = "Адаптационная дисциплина/практика"
        '
        'tsbtElectiveDisc
        '
        Me.tsbtElectiveDisc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtElectiveDisc.Image = CType(resources.GetObject("tsbtElectiveDisc.Image"), System.Drawing.Image)
        Me.tsbtElectiveDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtElectiveDisc.Name = "tsbtElectiveDisc"
        Me.tsbtElectiveDisc.Size = New System.Drawing.Size(23, 22)
        Me.tsbtElectiveDisc.Text = "Факультатив"
        Me.tsbtElectiveDisc.ToolTipText = "Факультатив"
        '
        'tsbtUseOnlineCourse
        '
        Me.tsbtUseOnlineCourse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtUseOnlineCourse.Image = CType(resources.GetObject("tsbtUseOnlineCourse.Image"), System.Drawing.Image)
        Me.tsbtUseOnlineCourse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtUseOnlineCourse.Name = "tsbtUseOnlineCourse"
        Me.tsbtUseOnlineCourse.Size = New System.Drawing.Size(23, 22)
        Me.tsbtUseOnlineCourse.Text = "Реализуется с использованием онлайн-курса"
        Me.tsbtUseOnlineCourse.ToolTipText = "Реализуется с использованием онлайн-курса"
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        Me.ToolStripSeparator64.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtPractDiff
        '
        Me.tsbtPractDiff.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPractDiff.Image = CType(resources.GetObject("tsbtPractDiff.Image"), System.Drawing.Image)
        Me.tsbtPractDiff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPractDiff.Name = "tsbtPractDiff"
        Me.tsbtPractDiff.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPractDiff.ToolTipText = "Установить/Снять признак рассредоточенной практики/НИР"
        '
        'tsbtParamPr
        '
        Me.tsbtParamPr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtParamPr.Image = CType(resources.GetObject("tsbtParamPr.Image"), System.Drawing.Image)
        Me.tsbtParamPr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtParamPr.Name = "tsbtParamPr"
        Me.tsbtParamPr.Size = New System.Drawing.Size(23, 22)
        Me.tsbtParamPr.Text = "Параметры дисциплины/практики/ГИА"
        Me.tsbtParamPr.ToolTipText = "Параметры дисциплины/практики/ГИА"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbAutoZapKontrol
        '
        Me.tsbAutoZapKontrol.CheckOnClick = True
        Me.tsbAutoZapKontrol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAutoZapKontrol.Image = CType(resources.GetObject("tsbAutoZapKontrol.Image"), System.Drawing.Image)
        Me.tsbAutoZapKontrol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAutoZapKontrol.Name = "tsbAutoZapKontrol"
        Me.tsbAutoZapKontrol.Size = New System.Drawing.Size(23, 22)
        Me.tsbAutoZapKontrol.ToolTipText = "Автоматически заполнять поля Контроль при вводе форм контроля"
        '
        'tsbtDistributeHoursCtrl
        '
        Me.tsbtDistributeHoursCtrl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtDistributeHoursCtrl.Image = CType(resources.GetObject("tsbtDistributeHoursCtrl.Image"), System.Drawing.Image)
        Me.tsbtDistributeHoursCtrl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtDistributeHoursCtrl.Name = "tsbtDistributeHoursCtrl"
        Me.tsbtDistributeHoursCtrl.Size = New System.Drawing.Size(23, 22)
        Me.tsbtDistributeHoursCtrl.Text = "Распределение часов контактной работы (аттестация) по дисциплинам"
        '
        'tsbClearKontactH
        '
        Me.tsbClearKontactH.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClearKontactH.Image = CType(resources.GetObject("tsbClearKontactH.Image"), System.Drawing.Image)
        Me.tsbClearKontactH.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClearKontactH.Name = "tsbClearKontactH"
        Me.tsbClearKontactH.Size = New System.Drawing.Size(23, 22)
        Me.tsbClearKontactH.ToolTipText = "Очистить столбцы контактной работы"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtPlanInterHours
        '
        Me.tsbtPlanInterHours.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanInterHours.Image = CType(resources.GetObject("tsbtPlanInterHours.Image"), System.Drawing.Image)
        Me.tsbtPlanInterHours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanInterHours.Name = "tsbtPlanInterHours"
        Me.tsbtPlanInterHours.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPlanInterHours.Text = "Показать/скрыть часы в интерактивной форме"
        Me.tsbtPlanInterHours.ToolTipText = "Показать/скрыть часы в интерактивной форме"
        '
        'tsbtInterElectHours
        '
        Me.tsbtInterElectHours.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtInterElectHours.Image = CType(resources.GetObject("tsbtInterElectHours.Image"), System.Drawing.Image)
        Me.tsbtInterElectHours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtInterElectHours.Name = "tsbtInterElectHours"
        Me.tsbtInterElectHours.Size = New System.Drawing.Size(23, 22)
        Me.tsbtInterElectHours.Text = "Выделить часы в интерактивной и электронной форме"
        '
        'tsbtPlanDistHours
        '
        Me.tsbtPlanDistHours.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanDistHours.Image = CType(resources.GetObject("tsbtPlanDistHours.Image"), System.Drawing.Image)
        Me.tsbtPlanDistHours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanDistHours.Name = "tsbtPlanDistHours"
        Me.tsbtPlanDistHours.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPlanDistHours.Text = "Показать/скрыть часы в электронной форме"
        Me.tsbtPlanDistHours.ToolTipText = "Показать/скрыть часы в электронной форме"
        '
        'tsbtPlanPrPreparingHours
        '
        Me.tsbtPlanPrPreparingHours.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanPrPreparingHours.Image = CType(resources.GetObject("tsbtPlanPrPreparingHours.Image"), System.Drawing.Image)
        Me.tsbtPlanPrPreparingHours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanPrPreparingHours.Name = "tsbtPlanPrPreparingHours"
        Me.tsbtPlanPrPreparingHours.Size = New System.Drawing.Size(23, 22)
        Me.tsbtPlanPrPreparingHours.Text = "Показать/скрыть часы на практическую подготовку"
        Me.tsbtPlanPrPreparingHours.ToolTipText = "Показать/скрыть часы на практическую подготовку"
        '
        'tsbtPrPreparingHours
        '
        Me.tsbtPrPreparingHours.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPrPreparingHours.Image = CType(resources.GetObject("tsbtPrPreparingHours.Image"), System.Drawing.Image)
        Me.tsbtPrPreparingHours.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPrPreparingHours.Name = "tsbtPrPreparingHours"
        Me.tsbtPrPreparingHours.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPrPreparingHours.Text = "Выделить часы на практическую подготовку"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtPlanNavUPDisc
        '
        Me.tsbtPlanNavUPDisc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanNavUPDisc.Image = CType(resources.GetObject("tsbtPlanNavUPDisc.Image"), System.Drawing.Image)
        Me.tsbtPlanNavUPDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanNavUPDisc.Name = "tsbtPlanNavUPDisc"
        Me.tsbtPlanNavUPDisc.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPlanNavUPDisc.Text = "Поднять строку вверх"
        '
        'tsbtPlanNavDownDisc
        '
        Me.tsbtPlanNavDownDisc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanNavDownDisc.Image = CType(resources.GetObject("tsbtPlanNavDownDisc.Image"), System.Drawing.Image)
        Me.tsbtPlanNavDownDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanNavDownDisc.Name = "tsbtPlanNavDownDisc"
        Me.tsbtPlanNavDownDisc.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPlanNavDownDisc.Text = "Опустить строку вниз"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtPlanHBack
        '
        Me.tsbtPlanHBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanHBack.Image = CType(resources.GetObject("tsbtPlanHBack.Image"), System.Drawing.Image)
        Me.tsbtPlanHBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanHBack.Name = "tsbtPlanHBack"
        Me.tsbtPlanHBack.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPlanHBack.ToolTipText = "Перенести часы, з.е. и формы контроля в предыдущий семестр"
        '
        'tsbtPlanHForward
        '
        Me.tsbtPlanHForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanHForward.Image = CType(resources.GetObject("tsbtPlanHForward.Image"), System.Drawing.Image)
        Me.tsbtPlanHForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanHForward.Name = "tsbtPlanHForward"
        Me.tsbtPlanHForward.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPlanHForward.ToolTipText = "Перенести часы, з.е. и формы контроля в следующий семестр"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtPlanVisEmptyRows
        '
        Me.tsbtPlanVisEmptyRows.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanVisEmptyRows.Image = CType(resources.GetObject("tsbtPlanVisEmptyRows.Image"), System.Drawing.Image)
        Me.tsbtPlanVisEmptyRows.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanVisEmptyRows.Name = "tsbtPlanVisEmptyRows"
        Me.tsbtPlanVisEmptyRows.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPlanVisEmptyRows.Text = "Скрыть пустые строки"
        '
        'tsbtPlanVisDetailRows
        '
        Me.tsbtPlanVisDetailRows.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtPlanVisDetailRows.Image = CType(resources.GetObject("tsbtPlanVisDetailRows.Image"), System.Drawing.Image)
        Me.tsbtPlanVisDetailRows.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtPlanVisDetailRows.Name = "tsbtPlanVisDetailRows"
        Me.tsbtPlanVisDetailRows.Size = New System.Drawing.Size(23, 20)
        Me.tsbtPlanVisDetailRows.Text = "Скрыть все вложенные строки"
        '
        'tsbFilter
        '
        Me.tsbFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFilter.Image = CType(resources.GetObject("tsbFilter.Image"), System.Drawing.Image)
        Me.tsbFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFilter.Name = "tsbFilter"
        Me.tsbFilter.Size = New System.Drawing.Size(23, 20)
        Me.tsbFilter.Text = "Отобразить/скрыть панель быстрых фильтров"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtHelpPlan
        '
        Me.tsbtHelpPlan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtHelpPlan.Image = CType(resources.GetObject("tsbtHelpPlan.Image"), System.Drawing.Image)
        Me.tsbtHelpPlan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtHelpPlan.Name = "tsbtHelpPlan"
        Me.tsbtHelpPlan.Size = New System.Drawing.Size(23, 20)
        Me.tsbtHelpPlan.Text = "ToolStripButton2"
        Me.tsbtHelpPlan.ToolTipText = "Как ускорить работу вкладки План"
        Me.tsbtHelpPlan.Visible = False
        '
        'tsbDiagramm
        '
        Me.tsbDiagramm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDiagramm.Image = CType(resources.GetObject("tsbDiagramm.Image"), System.Drawing.Image)
        Me.tsbDiagramm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDiagramm.Name = "tsbDiagramm"
        Me.tsbDiagramm.Size = New System.Drawing.Size(23, 20)
        Me.tsbDiagramm.Text = "Диаграммы плана"
        '
        'tsbRalmetecRPD
        '
        Me.tsbRalmetecRPD.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRalmetecRPD.Image = CType(resources.GetObject("tsbRalmetecRPD.Image"), System.Drawing.Image)
        Me.tsbRalmetecRPD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRalmetecRPD.Name = "tsbRalmetecRPD"
        Me.tsbRalmetecRPD.Size = New System.Drawing.Size(23, 20)
        Me.tsbRalmetecRPD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsbRalmetecRPD.ToolTipText = "Создание РПД для Университета Пример"
        '
        'tsbImportInfoForBeltaRen
        '
        Me.tsbImportInfoForBeltaRen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbImportInfoForBeltaRen.Image = CType(resources.GetObject("tsbImportInfoForBeltaRen.Image"), System.Drawing.Image)
        Me.tsbImportInfoForBeltaRen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbImportInfoForBeltaRen.Name = "tsbImportInfoForBeltaRen"
        Me.tsbImportInfoForBeltaRen.Size = New System.Drawing.Size(23, 20)
        Me.tsbImportInfoForBeltaRen.ToolTipText = "Импорт информации в плане (часы, компетенции)"
        '
        'tsbUpdateIndex
        '
        Me.tsbUpdateIndex.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUpdateIndex.Image = CType(resources.GetObject("tsbUpdateIndex.Image"), System.Drawing.Image)
        Me.tsbUpdateIndex.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUpdateIndex.Name = "tsbUpdateIndex"
        Me.tsbUpdateIndex.Size = New System.Drawing.Size(23, 20)
        Me.tsbUpdateIndex.ToolTipText = "Обновить индексы дисциплин/практик/ГИА"
        '
        'tsbTracks
        '
        Me.tsbTracks.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbTracks.Image = CType(resources.GetObject("tsbTracks.Image"), System.Drawing.Image)
        Me.tsbTracks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbTracks.Name = "tsbTracks"
        Me.tsbTracks.Size = New System.Drawing.Size(23, 20)
        Me.tsbTracks.Text = "Закрепить за треками"
        '
        'tsbCheckTracks
        '
        Me.tsbCheckTracks.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCheckTracks.Image = CType(resources.GetObject("tsbCheckTracks.Image"), System.Drawing.Image)
    End Sub

End Class
