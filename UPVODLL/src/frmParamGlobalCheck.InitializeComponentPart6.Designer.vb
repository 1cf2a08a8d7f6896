Partial Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamGlobalCheck))
        Me.tlBlocks.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.tlBlocks.Appearance.Empty.Options.UseBackColor = True
        Me.tlBlocks.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tlBlocks.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.EvenRow.Options.UseBackColor = True
        Me.tlBlocks.Appearance.EvenRow.Options.UseForeColor = True
        Me.tlBlocks.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.tlBlocks.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.FocusedCell.Options.UseBackColor = True
        Me.tlBlocks.Appearance.FocusedCell.Options.UseForeColor = True
        Me.tlBlocks.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.tlBlocks.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.tlBlocks.Appearance.FocusedRow.Options.UseBackColor = True
        Me.tlBlocks.Appearance.FocusedRow.Options.UseForeColor = True
        Me.tlBlocks.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tlBlocks.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.tlBlocks.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tlBlocks.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.tlBlocks.Appearance.FooterPanel.Options.UseBackColor = True
        Me.tlBlocks.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.tlBlocks.Appearance.FooterPanel.Options.UseForeColor = True
        Me.tlBlocks.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tlBlocks.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tlBlocks.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.GroupButton.Options.UseBackColor = True
        Me.tlBlocks.Appearance.GroupButton.Options.UseBorderColor = True
        Me.tlBlocks.Appearance.GroupButton.Options.UseForeColor = True
        Me.tlBlocks.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tlBlocks.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.tlBlocks.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.GroupFooter.Options.UseBackColor = True
        Me.tlBlocks.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.tlBlocks.Appearance.GroupFooter.Options.UseForeColor = True
        Me.tlBlocks.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tlBlocks.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.tlBlocks.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.tlBlocks.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.tlBlocks.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.tlBlocks.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.tlBlocks.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.tlBlocks.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.tlBlocks.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.tlBlocks.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.tlBlocks.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.tlBlocks.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.tlBlocks.Appearance.HorzLine.Options.UseBackColor = True
        Me.tlBlocks.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.tlBlocks.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.OddRow.Options.UseBackColor = True
        Me.tlBlocks.Appearance.OddRow.Options.UseForeColor = True
        Me.tlBlocks.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tlBlocks.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tlBlocks.Appearance.Preview.Options.UseBackColor = True
        Me.tlBlocks.Appearance.Preview.Options.UseForeColor = True
        Me.tlBlocks.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.tlBlocks.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.tlBlocks.Appearance.Row.Options.UseBackColor = True
        Me.tlBlocks.Appearance.Row.Options.UseForeColor = True
        Me.tlBlocks.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.tlBlocks.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.tlBlocks.Appearance.SelectedRow.Options.UseBackColor = True
        Me.tlBlocks.Appearance.SelectedRow.Options.UseForeColor = True
        Me.tlBlocks.Appearance.TreeLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.tlBlocks.Appearance.TreeLine.Options.UseBackColor = True
        Me.tlBlocks.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.tlBlocks.Appearance.VertLine.Options.UseBackColor = True
        Me.tlBlocks.ColumnPanelRowHeight = 35
        Me.tlBlocks.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colКод, Me.colКодРодителя, Me.colКодПлана, Me.colКодООП, Me.colТипБлока, Me.colТипОбъекта, Me.colФизкультура, Me.colФакультативы, Me.colНомер, Me.colИдентификатор, Me.colЦикл, Me.colЗЕТмин, Me.colЗЕТмакс, Me.colAudMin, Me.colAudMax})
        Me.tlBlocks.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlBlocks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlBlocks.Location = New System.Drawing.Point(3, 18)
        Me.tlBlocks.Name = "tlBlocks"
        Me.tlBlocks.OptionsBehavior.PopulateServiceColumns = True
        Me.tlBlocks.OptionsNavigation.AutoFocusNewNode = True
        Me.tlBlocks.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.tlBlocks.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.tlBlocks.OptionsView.EnableAppearanceEvenRow = True
        Me.tlBlocks.OptionsView.EnableAppearanceOddRow = True
        Me.tlBlocks.OptionsView.ShowCheckBoxes = True
        Me.tlBlocks.OptionsView.ShowIndicator = False
        Me.tlBlocks.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit4, Me.RepositoryItemLookUpEdit5, Me.RepositoryItemSpinEdit1, Me.RepositoryItemMemoEdit1})
        Me.tlBlocks.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowForFocusedRow
        Me.tlBlocks.Size = New System.Drawing.Size(554, 129)
        Me.tlBlocks.TabIndex = 4
        '
        'colКод
        '
        Me.colКод.FieldName = "Код"
        Me.colКод.Name = "colКод"
        Me.colКод.OptionsColumn.ReadOnly = True
        Me.colКод.Width = 58
        '
        'colКодРодителя
        '
        Me.colКодРодителя.FieldName = "КодРодителя"
        Me.colКодРодителя.Name = "colКодРодителя"
        Me.colКодРодителя.Width = 58
        '
        'colКодПлана
        '
        Me.colКодПлана.FieldName = "КодПлана"
        Me.colКодПлана.Name = "colКодПлана"
        Me.colКодПлана.Width = 58
        '
        'colКодООП
        '
        Me.colКодООП.FieldName = "КодООП"
        Me.colКодООП.Name = "colКодООП"
        Me.colКодООП.Width = 58
        '
        'colТипБлока
        '
        Me.colТипБлока.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипБлока.AppearanceCell.Options.UseFont = True
        Me.colТипБлока.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипБлока.AppearanceHeader.Options.UseFont = True
        Me.colТипБлока.AppearanceHeader.Options.UseTextOptions = True
        Me.colТипБлока.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colТипБлока.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colТипБлока.Caption = "Тип блока/части"
        Me.colТипБлока.ColumnEdit = Me.RepositoryItemLookUpEdit4
        Me.colТипБлока.FieldName = "ТипБлока"
        Me.colТипБлока.Name = "colТипБлока"
        Me.colТипБлока.OptionsColumn.AllowEdit = False
        Me.colТипБлока.OptionsColumn.FixedWidth = True
        Me.colТипБлока.Width = 120
        '
        'RepositoryItemLookUpEdit4
        '
        Me.RepositoryItemLookUpEdit4.AutoHeight = False
        Me.RepositoryItemLookUpEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit4.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 58, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.RepositoryItemLookUpEdit4.DisplayMember = "Название"
        Me.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4"
        Me.RepositoryItemLookUpEdit4.ValueMember = "Код"
        '
        'colТипОбъекта
        '
        Me.colТипОбъекта.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colТипОбъекта.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипОбъекта.AppearanceCell.Options.UseBackColor = True
        Me.colТипОбъекта.AppearanceCell.Options.UseFont = True
        Me.colТипОбъекта.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипОбъекта.AppearanceHeader.Options.UseFont = True
        Me.colТипОбъекта.AppearanceHeader.Options.UseTextOptions = True
        Me.colТипОбъекта.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colТипОбъекта.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colТипОбъекта.Caption = "Тип объектов в блоке/части"
        Me.colТипОбъекта.ColumnEdit = Me.RepositoryItemLookUpEdit5
        Me.colТипОбъекта.FieldName = "ТипОбъекта"
        Me.colТипОбъекта.Name = "colТипОбъекта"
        Me.colТипОбъекта.OptionsColumn.FixedWidth = True
        Me.colТипОбъекта.Width = 120
        '
        'RepositoryItemLookUpEdit5
        '
        Me.RepositoryItemLookUpEdit5.AutoHeight = False
        Me.RepositoryItemLookUpEdit5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit5.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 58, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)})
        Me.RepositoryItemLookUpEdit5.DisplayMember = "Название"
        Me.RepositoryItemLookUpEdit5.Name = "RepositoryItemLookUpEdit5"
        Me.RepositoryItemLookUpEdit5.ValueMember = "Код"
        '
        'colФизкультура
        '
        Me.colФизкультура.FieldName = "Физкультура"
        Me.colФизкультура.Name = "colФизкультура"
        Me.colФизкультура.Width = 59
        '
        'colФакультативы
        '
        Me.colФакультативы.FieldName = "Факультативы"
        Me.colФакультативы.Name = "colФакультативы"
        Me.colФакультативы.Width = 59
        '
        'colНомер
        '
        Me.colНомер.FieldName = "Номер"
        Me.colНомер.Name = "colНомер"
        Me.colНомер.Width = 59
        '
        'colИдентификатор
        '
        Me.colИдентификатор.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colИдентификатор.AppearanceHeader.Options.UseFont = True
        Me.colИдентификатор.AppearanceHeader.Options.UseTextOptions = True
        Me.colИдентификатор.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colИдентификатор.Caption = "Индекс"
        Me.colИдентификатор.FieldName = "Идентификатор"
        Me.colИдентификатор.MinWidth = 32
        Me.colИдентификатор.Name = "colИдентификатор"
        Me.colИдентификатор.OptionsColumn.AllowEdit = False
        Me.colИдентификатор.OptionsColumn.FixedWidth = True
        Me.colИдентификатор.Visible = True
        Me.colИдентификатор.VisibleIndex = 0
        Me.colИдентификатор.Width = 80
        '
        'colЦикл
        '
        Me.colЦикл.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colЦикл.AppearanceHeader.Options.UseFont = True
        Me.colЦикл.AppearanceHeader.Options.UseTextOptions = True
        Me.colЦикл.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colЦикл.Caption = "Наименование"
        Me.colЦикл.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.colЦикл.FieldName = "Цикл"
        Me.colЦикл.Name = "colЦикл"
        Me.colЦикл.OptionsColumn.AllowEdit = False
        Me.colЦикл.Visible = True
        Me.colЦикл.VisibleIndex = 1
        Me.colЦикл.Width = 242
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'colЗЕТмин
        '
        Me.colЗЕТмин.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colЗЕТмин.AppearanceCell.Options.UseBackColor = True
        Me.colЗЕТмин.AppearanceCell.Options.UseTextOptions = True
        Me.colЗЕТмин.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colЗЕТмин.AppearanceHeader.Options.UseTextOptions = True
        Me.colЗЕТмин.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colЗЕТмин.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colЗЕТмин.Caption = "Объем ОП (мин)"
        Me.colЗЕТмин.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.colЗЕТмин.FieldName = "ЗЕТмин"
        Me.colЗЕТмин.Name = "colЗЕТмин"
        Me.colЗЕТмин.OptionsColumn.FixedWidth = True
        Me.colЗЕТмин.Visible = True
        Me.colЗЕТмин.VisibleIndex = 2
        Me.colЗЕТмин.Width = 65
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.IsFloatValue = False
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "N00"
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        Me.RepositoryItemSpinEdit1.NullText = "0"
        Me.RepositoryItemSpinEdit1.NullValuePrompt = "0"
        Me.RepositoryItemSpinEdit1.NullValuePromptShowForEmptyValue = True
        '
        'colЗЕТмакс
        '
        Me.colЗЕТмакс.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colЗЕТмакс.AppearanceCell.Options.UseBackColor = True
        Me.colЗЕТмакс.AppearanceCell.Options.UseTextOptions = True
        Me.colЗЕТмакс.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colЗЕТмакс.AppearanceHeader.Options.UseTextOptions = True
        Me.colЗЕТмакс.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colЗЕТмакс.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colЗЕТмакс.Caption = "Объем ОП (макс)"
        Me.colЗЕТмакс.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.colЗЕТмакс.FieldName = "ЗЕТмакс"
        Me.colЗЕТмакс.Name = "colЗЕТмакс"
        Me.colЗЕТмакс.OptionsColumn.FixedWidth = True
        Me.colЗЕТмакс.Visible = True
        Me.colЗЕТмакс.VisibleIndex = 3
        Me.colЗЕТмакс.Width = 65
        '
        'colAudMin
        '
        Me.colAudMin.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colAudMin.AppearanceCell.Options.UseBackColor = True
        Me.colAudMin.AppearanceCell.Options.UseTextOptions = True
        Me.colAudMin.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colAudMin.AppearanceHeader.Options.UseTextOptions = True
        Me.colAudMin.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colAudMin.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colAudMin.Caption = "С преп. (мин)"
        Me.colAudMin.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.colAudMin.FieldName = "АудМин"
        Me.colAudMin.Name = "colAudMin"
        Me.colAudMin.OptionsColumn.FixedWidth = True
        Me.colAudMin.Visible = True
        Me.colAudMin.VisibleIndex = 4
        Me.colAudMin.Width = 50
        '
        'colAudMax
        '
        Me.colAudMax.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colAudMax.AppearanceCell.Options.UseBackColor = True
        Me.colAudMax.AppearanceCell.Options.UseTextOptions = True
        Me.colAudMax.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colAudMax.AppearanceHeader.Options.UseTextOptions = True
        Me.colAudMax.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colAudMax.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.colAudMax.Caption = "С преп. (макс)"
        Me.colAudMax.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.colAudMax.FieldName = "АудМакс"
        Me.colAudMax.Name = "colAudMax"
        Me.colAudMax.OptionsColumn.FixedWidth = True
        Me.colAudMax.Visible = True
        Me.colAudMax.VisibleIndex = 5
        Me.colAudMax.Width = 50
        '
        'gbTotalNagr
        '
        Me.gbTotalNagr.Controls.Add(Me.numAudItogoMin)
        Me.gbTotalNagr.Controls.Add(Me.numMaxItogoMin)
        Me.gbTotalNagr.Controls.Add(Me.numAudItogoMax)
        Me.gbTotalNagr.Controls.Add(Me.numMaxItogoMax)
        Me.gbTotalNagr.Controls.Add(Me.chkAudItogo)
        Me.gbTotalNagr.Controls.Add(Me.chkMaxItogo)
        Me.gbTotalNagr.Controls.Add(Me.lblMaxItogo)
        Me.gbTotalNagr.Controls.Add(Me.lblAudItogo)
        Me.gbTotalNagr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gbTotalNagr.Location = New System.Drawing.Point(6, 83)
        Me.gbTotalNagr.Name = "gbTotalNagr"
        Me.gbTotalNagr.Size = New System.Drawing.Size(560, 66)
        Me.gbTotalNagr.TabIndex = 74
        Me.gbTotalNagr.TabStop = False
        Me.gbTotalNagr.Text = "Общий объём учебной нагрузки"
        '
        'numAudItogoMin
        '
        Me.numAudItogoMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numAudItogoMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numAudItogoMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numAudItogoMin.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numAudItogoMin.Location = New System.Drawing.Point(372, 40)
        Me.numAudItogoMin.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.numAudItogoMin.Name = "numAudItogoMin"
        Me.numAudItogoMin.Size = New System.Drawing.Size(55, 21)
        Me.numAudItogoMin.TabIndex = 62
        Me.numAudItogoMin.Value = New Decimal(New Integer() {2260, 0, 0, 0})
        '
        'numMaxItogoMin
        '
        Me.numMaxItogoMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numMaxItogoMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numMaxItogoMin.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numMaxItogoMin.Location = New System.Drawing.Point(372, 17)
        Me.numMaxItogoMin.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.numMaxItogoMin.Name = "numMaxItogoMin"
        Me.numMaxItogoMin.Size = New System.Drawing.Size(55, 21)
        Me.numMaxItogoMin.TabIndex = 60
        Me.numMaxItogoMin.Value = New Decimal(New Integer() {3400, 0, 0, 0})
        '
        'numAudItogoMax
        '
        Me.numAudItogoMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numAudItogoMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numAudItogoMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numAudItogoMax.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numAudItogoMax.Location = New System.Drawing.Point(464, 40)
        Me.numAudItogoMax.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.numAudItogoMax.Name = "numAudItogoMax"
        Me.numAudItogoMax.Size = New System.Drawing.Size(55, 21)
        Me.numAudItogoMax.TabIndex = 20
        Me.numAudItogoMax.Value = New Decimal(New Integer() {2260, 0, 0, 0})
        '
        'numMaxItogoMax
        '
        Me.numMaxItogoMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numMaxItogoMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numMaxItogoMax.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numMaxItogoMax.Location = New System.Drawing.Point(464, 17)
        Me.numMaxItogoMax.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.numMaxItogoMax.Name = "numMaxItogoMax"
        Me.numMaxItogoMax.Size = New System.Drawing.Size(55, 21)
        Me.numMaxItogoMax.TabIndex = 27
        Me.numMaxItogoMax.Value = New Decimal(New Integer() {3400, 0, 0, 0})
        '
        'chkAudItogo
        '
        Me.chkAudItogo.Checked = True
        Me.chkAudItogo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAudItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAudItogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAudItogo.Location = New System.Drawing.Point(9, 40)
        Me.chkAudItogo.Name = "chkAudItogo"
        Me.chkAudItogo.Size = New System.Drawing.Size(295, 20)
        Me.chkAudItogo.TabIndex = 57
        Me.chkAudItogo.Text = "Обязательная учебная нагрузка"
        Me.chkAudItogo.UseVisualStyleBackColor = True
        '
        'chkMaxItogo
        '
        Me.chkMaxItogo.Checked = True
        Me.chkMaxItogo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaxItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMaxItogo.Location = New System.Drawing.Point(9, 17)
        Me.chkMaxItogo.Name = "chkMaxItogo"
        Me.chkMaxItogo.Size = New System.Drawing.Size(330, 20)
        Me.chkMaxItogo.TabIndex = 58
        Me.chkMaxItogo.Text = "Объем максимальной учебной нагрузки"
        Me.chkMaxItogo.UseVisualStyleBackColor = True
        '
        'lblMaxItogo
        '
        Me.lblMaxItogo.AutoSize = True
        Me.lblMaxItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblMaxItogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxItogo.Location = New System.Drawing.Point(347, 19)
        Me.lblMaxItogo.Name = "lblMaxItogo"
        Me.lblMaxItogo.Size = New System.Drawing.Size(207, 15)
        Me.lblMaxItogo.TabIndex = 59
        Me.lblMaxItogo.Text = "от                         до                         час."
        '
        'lblAudItogo
        '
        Me.lblAudItogo.AutoSize = True
        Me.lblAudItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblAudItogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAudItogo.Location = New System.Drawing.Point(347, 42)
        Me.lblAudItogo.Name = "lblAudItogo"
        Me.lblAudItogo.Size = New System.Drawing.Size(207, 15)
        Me.lblAudItogo.TabIndex = 61
        Me.lblAudItogo.Text = "от                         до                         час."
        '
        'tpSPO3
        '
        Me.tpSPO3.Controls.Add(Me.chkDiscSPO)
        Me.tpSPO3.Location = New System.Drawing.Point(4, 22)
        Me.tpSPO3.Name = "tpSPO3"
        Me.tpSPO3.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSPO3.Size = New System.Drawing.Size(596, 495)
        Me.tpSPO3.TabIndex = 9
        Me.tpSPO3.Text = "СПО 3"
        Me.tpSPO3.UseVisualStyleBackColor = True
        '
        'chkDiscSPO
        '
        Me.chkDiscSPO.AutoSize = True
        Me.chkDiscSPO.Location = New System.Drawing.Point(7, 7)
        Me.chkDiscSPO.Name = "chkDiscSPO"
        Me.chkDiscSPO.Size = New System.Drawing.Size(257, 17)
        Me.chkDiscSPO.TabIndex = 0
        Me.chkDiscSPO.Text = "Проверять наличие обязательных дисциплин"
        Me.chkDiscSPO.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Button1.Location = New System.Drawing.Point(397, 535)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 30)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Проверить"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(508, 535)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 30)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Отмена"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDefault.Location = New System.Drawing.Point(286, 535)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(105, 30)
        Me.btnDefault.TabIndex = 4
        Me.btnDefault.Text = "По умолчанию"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 553)
        Me.ProgressBar1.Maximum = 10
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(192, 10)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 5
        Me.ProgressBar1.Visible = False
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.Location = New System.Drawing.Point(13, 533)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(199, 15)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "Выполняется процедура проверки ..."
        Me.Label28.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsddbOp})
        Me.ToolStrip1.Location = New System.Drawing.Point(549, 2)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(41, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'tsddbOp
        '
        Me.tsddbOp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddbOp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ОтметитьВсеToolStripMenuItem, Me.СнятьВсеToolStripMenuItem})
        Me.tsddbOp.Image = My.Resources.Resources.settings
        Me.tsddbOp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbOp.Name = "tsddbOp"
        Me.tsddbOp.Size = New System.Drawing.Size(29, 22)
        Me.tsddbOp.Text = "ToolStripDropDownButton1"
        '
        'ОтметитьВсеToolStripMenuItem
        '
        Me.ОтметитьВсеToolStripMenuItem.Image = My.Resources.Resources.checkedcombobox_edit
        Me.ОтметитьВсеToolStripMenuItem.Name = "ОтметитьВсеToolStripMenuItem"
        Me.ОтметитьВсеToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.ОтметитьВсеToolStripMenuItem.ShowShortcutKeys = False
        Me.ОтметитьВсеToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ОтметитьВсеToolStripMenuItem.Text = "Отметить все"
        '
        'СнятьВсеToolStripMenuItem
        '
        Me.СнятьВсеToolStripMenuItem.Image = My.Resources.Resources.uncheck
        Me.СнятьВсеToolStripMenuItem.Name = "СнятьВсеToolStripMenuItem"
        Me.СнятьВсеToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.СнятьВсеToolStripMenuItem.ShowShortcutKeys = False
        Me.СнятьВсеToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.СнятьВсеToolStripMenuItem.Text = "Снять все"
        '
        'bLoadFromLocalDB
        '
        Me.bLoadFromLocalDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bLoadFromLocalDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.bLoadFromLocalDB.Location = New System.Drawing.Point(240, 535)
        Me.bLoadFromLocalDB.Name = "bLoadFromLocalDB"
        Me.bLoadFromLocalDB.Size = New System.Drawing.Size(151, 30)
        Me.bLoadFromLocalDB.TabIndex = 8
        Me.bLoadFromLocalDB.Text = "Импортировать данные" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " из ФГОС"
        Me.ToolTip1.SetToolTip(Me.bLoadFromLocalDB, "Загрузить значения параметров проверки из локальной базы Лаборатории DRASAVIA")
        Me.bLoadFromLocalDB.UseCompatibleTextRendering = True
        Me.bLoadFromLocalDB.UseVisualStyleBackColor = True
        '
        'frmParamGlobalCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 568)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControlGlCheck)
        Me.Controls.Add(Me.bLoadFromLocalDB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmParamGlobalCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Параметры проверки"
        Me.TabControlGlCheck.ResumeLayout(False)
        Me.tpGeneralOne.ResumeLayout(False)
        Me.grbDV.ResumeLayout(False)
        CType(Me.NumericUpDown45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown44, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbSrokO.ResumeLayout(False)
        Me.grbSrokO.PerformLayout()
        CType(Me.numSrokOWeeks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSrokOYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSrokOMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGeneralTwo.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.numKontB1PercentMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKontB1PercentMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaxSemOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaxLecOP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHinWEx54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinKontact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numEqZET36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numInterMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numInterMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLectMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLectMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHinAuditSrMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHinAuditSrMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHinWAuditMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHinWAuditMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHinW54, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpControl.ResumeLayout(False)
        Me.tpControl.PerformLayout()
        Me.GroupBoxKontRH.ResumeLayout(False)
        Me.GroupBoxKontRH.PerformLayout()
        CType(Me.numKontRHObjMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKontRHYearMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numKR_KPSemCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKR_KPAllCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKR_KPYearMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlZHoursMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlZHoursMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.numCntrlExMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlExMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlExSemMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlZachMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlZachMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlZachSemMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.numKPSemCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKPAllCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKPYearMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.numKRSemCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKRAllCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKRYearMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNormHoursZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNormHoursEx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlMaxKonR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlExHoursMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCntrlExHoursMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHours.ResumeLayout(False)
        Me.grbHoursSemTrue.ResumeLayout(False)
        Me.grbHoursSemTrue.PerformLayout()
        CType(Me.numHoursKSRForKPMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHoursKSRForKPMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHoursKSRForKRMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHoursKSRForKRMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbHoursKratNed.ResumeLayout(False)
        Me.tpPractAndKanik.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.grbGYPSymbInSession.ResumeLayout(False)
        CType(Me.CcbSymGYPinSession.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.numHolidaysWeeksMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHolidaysWeeksMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.numHolidaysWinterWeeksMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHolidaysWinterWeeksMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbPereatt.ResumeLayout(False)
        CType(Me.numZETPereatt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbGYPLastAtt.ResumeLayout(False)
        Me.grbGYPLastAtt.PerformLayout()
        CType(Me.numGYPLastAttMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CcbSymGYP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGYPLastAttMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDisciplines.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.gcDiscSPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDiscSPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picHideFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grbPE.ResumeLayout(False)
        CType(Me.numElectPhysHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPhysHoursPract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPhysHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPhysZET, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCmpt.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.chkTypeCmpt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbPKDB.ResumeLayout(False)
        Me.grbPKDB.PerformLayout()
        Me.grbGexCmpt.ResumeLayout(False)
        Me.grbGexCmpt.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.tpGeneralOneSPO.ResumeLayout(False)
        CType(Me.numKanikItogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPVKR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numVKR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPAtt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        CType(Me.numPr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDPr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numYPr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSrokOP_Weeks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSrokEduCycle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGeneralTwoSPO.ResumeLayout(False)
        CType(Me.numPercentMaxBaseG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPercentPractInProfC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPercentEduAndPract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPercentVar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPercentAud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCycle.ResumeLayout(False)
        CType(Me.tlBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTotalNagr.ResumeLayout(False)
        Me.gbTotalNagr.PerformLayout()
        CType(Me.numAudItogoMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaxItogoMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAudItogoMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaxItogoMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSPO3.ResumeLayout(False)
        Me.tpSPO3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
