Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
		Me.RepositoryItemMemoExEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.RepositoryItemMemoExEdit1.Name = "RepositoryItemMemoExEdit1"
		Me.RepositoryItemHyperLinkEdit4.AutoHeight = False
		Me.RepositoryItemHyperLinkEdit4.Name = "RepositoryItemHyperLinkEdit4"
		Me.RepositoryItemRadioGroup2.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Кратко"), New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Подробно")})
		Me.RepositoryItemRadioGroup2.Name = "RepositoryItemRadioGroup2"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpNote, DevExpress.Utils.DefaultBoolean.[Default])
		Me.tpNote.BackColor = System.Drawing.SystemColors.Control
		Me.tpNote.Controls.Add(Me.UcNote1)
		Me.tpNote.Location = New System.Drawing.Point(4, 26)
		Me.tpNote.Name = "tpNote"
		Me.tpNote.Size = New System.Drawing.Size(1000, 585)
		Me.tpNote.TabIndex = 24
		Me.tpNote.Text = "Примечания"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcNote1, DevExpress.Utils.DefaultBoolean.[Default])
		Me.UcNote1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.UcNote1.Location = New System.Drawing.Point(0, 0)
		Me.UcNote1.Name = "UcNote1"
		Me.UcNote1.Size = New System.Drawing.Size(1000, 585)
		Me.UcNote1.TabIndex = 3
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpKaf, DevExpress.Utils.DefaultBoolean.[Default])
		Me.tpKaf.Controls.Add(Me.UcKaf1)
		Me.tpKaf.ForeColor = System.Drawing.Color.Black
		Me.tpKaf.Location = New System.Drawing.Point(4, 26)
		Me.tpKaf.Name = "tpKaf"
		Me.tpKaf.Size = New System.Drawing.Size(1000, 585)
		Me.tpKaf.TabIndex = 16
		Me.tpKaf.Text = "Кафедры"
		Me.tpKaf.UseVisualStyleBackColor = True
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.UcKaf1, DevExpress.Utils.DefaultBoolean.[Default])
		Me.UcKaf1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.UcKaf1.Location = New System.Drawing.Point(0, 0)
		Me.UcKaf1.Name = "UcKaf1"
		Me.UcKaf1.Size = New System.Drawing.Size(1000, 585)
		Me.UcKaf1.TabIndex = 0
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpNorms, DevExpress.Utils.DefaultBoolean.[Default])
		Me.tpNorms.AutoScroll = True
		Me.tpNorms.AutoScrollMinSize = New System.Drawing.Size(100, 100)
		Me.tpNorms.BackColor = System.Drawing.Color.White
		Me.tpNorms.Controls.Add(Me.GroupBoxELNENO)
		Me.tpNorms.Controls.Add(Me.gbNorms_Ctrl)
		Me.tpNorms.Controls.Add(Me.gbNorms_Hours)
		Me.tpNorms.Controls.Add(Me.gbNorms_ZET)
		Me.tpNorms.ForeColor = System.Drawing.Color.Black
		Me.tpNorms.Location = New System.Drawing.Point(4, 26)
		Me.tpNorms.Name = "tpNorms"
		Me.tpNorms.Padding = New System.Windows.Forms.Padding(3)
		Me.tpNorms.Size = New System.Drawing.Size(1000, 585)
		Me.tpNorms.TabIndex = 6
		Me.tpNorms.Text = "Нормы"
		Me.tpNorms.UseVisualStyleBackColor = True
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxELNENO, DevExpress.Utils.DefaultBoolean.[Default])
		Me.GroupBoxELNENO.Controls.Add(Me.ToolStrip1)
		Me.GroupBoxELNENO.Controls.Add(Me.GridControlVZAtt)
		Me.GroupBoxELNENO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		Me.GroupBoxELNENO.ForeColor = System.Drawing.Color.DarkBlue
		Me.GroupBoxELNENO.Location = New System.Drawing.Point(581, 6)
		Me.GroupBoxELNENO.Name = "GroupBoxELNENO"
		Me.GroupBoxELNENO.Size = New System.Drawing.Size(565, 270)
		Me.GroupBoxELNENO.TabIndex = 245
		Me.GroupBoxELNENO.TabStop = False
		Me.GroupBoxELNENO.Text = "Нормы контактных часов для РЭУ им. Плеханова"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.ToolStrip1, DevExpress.Utils.DefaultBoolean.[Default])
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtAddColumnELNENO, Me.tsbtOK_ELNENO})
		Me.ToolStrip1.Location = New System.Drawing.Point(3, 17)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(559, 25)
		Me.ToolStrip1.TabIndex = 210
		Me.ToolStrip1.Text = "ToolStrip1"
		Me.tsbtAddColumnELNENO.Image = CType(resources.GetObject("tsbtAddColumnELNENO.Image"), System.Drawing.Image)
		Me.tsbtAddColumnELNENO.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbtAddColumnELNENO.Name = "tsbtAddColumnELNENO"
		Me.tsbtAddColumnELNENO.Size = New System.Drawing.Size(130, 22)
		Me.tsbtAddColumnELNENO.Text = "Добавить столбцы"
		Me.tsbtOK_ELNENO.Image = CType(resources.GetObject("tsbtOK_ELNENO.Image"), System.Drawing.Image)
		Me.tsbtOK_ELNENO.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tsbtOK_ELNENO.Name = "tsbtOK_ELNENO"
		Me.tsbtOK_ELNENO.Size = New System.Drawing.Size(90, 22)
		Me.tsbtOK_ELNENO.Text = "Применить"
		Me.GridControlVZAtt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GridControlVZAtt.Location = New System.Drawing.Point(3, 43)
		Me.GridControlVZAtt.MainView = Me.GridVZAtt
		Me.GridControlVZAtt.Name = "GridControlVZAtt"
		Me.GridControlVZAtt.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemLookUpEditTypeVZ, Me.RepositoryItemTextEdit6})
		Me.GridControlVZAtt.Size = New System.Drawing.Size(559, 221)
		Me.GridControlVZAtt.TabIndex = 209
		Me.GridControlVZAtt.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridVZAtt})
		Me.GridVZAtt.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GridVZAtt.Appearance.HeaderPanel.Options.UseFont = True
		Me.GridVZAtt.ColumnPanelRowHeight = 55
		Me.GridVZAtt.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NumberVZAttCol, Me.NameVZAttCol, Me.HoursAttCol})
		Me.GridVZAtt.GridControl = Me.GridControlVZAtt
		Me.GridVZAtt.Name = "GridVZAtt"
		Me.GridVZAtt.OptionsNavigation.AutoFocusNewRow = True
		Me.GridVZAtt.OptionsView.RowAutoHeight = True
		Me.GridVZAtt.OptionsView.ShowDetailButtons = False
		Me.GridVZAtt.OptionsView.ShowGroupPanel = False
		Me.NumberVZAttCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
		Me.NumberVZAttCol.AppearanceCell.Options.UseBackColor = True
		Me.NumberVZAttCol.AppearanceCell.Options.UseTextOptions = True
		Me.NumberVZAttCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.NumberVZAttCol.AppearanceHeader.Options.UseTextOptions = True
		Me.NumberVZAttCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.NumberVZAttCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
		Me.NumberVZAttCol.Caption = "№ п.п."
		Me.NumberVZAttCol.FieldName = "Number"
		Me.NumberVZAttCol.Name = "NumberVZAttCol"
		Me.NumberVZAttCol.OptionsColumn.AllowEdit = False
		Me.NumberVZAttCol.OptionsColumn.FixedWidth = True
		Me.NumberVZAttCol.OptionsColumn.ReadOnly = True
		Me.NumberVZAttCol.Visible = True
		Me.NumberVZAttCol.VisibleIndex = 0
		Me.NumberVZAttCol.Width = 27
		Me.NameVZAttCol.AppearanceCell.BackColor = System.Drawing.Color.Honeydew
		Me.NameVZAttCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.NameVZAttCol.AppearanceCell.Options.UseBackColor = True
		Me.NameVZAttCol.AppearanceCell.Options.UseFont = True
		Me.NameVZAttCol.AppearanceCell.Options.UseTextOptions = True
		Me.NameVZAttCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
		Me.NameVZAttCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
		Me.NameVZAttCol.AppearanceHeader.Options.UseTextOptions = True
		Me.NameVZAttCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.NameVZAttCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
		Me.NameVZAttCol.Caption = "Наименование видов работ"
		Me.NameVZAttCol.ColumnEdit = Me.RepositoryItemMemoEdit1
		Me.NameVZAttCol.FieldName = "Name"
		Me.NameVZAttCol.Name = "NameVZAttCol"
		Me.NameVZAttCol.OptionsColumn.ReadOnly = True
		Me.NameVZAttCol.Visible = True
		Me.NameVZAttCol.VisibleIndex = 1
		Me.NameVZAttCol.Width = 357
		Me.RepositoryItemMemoEdit1.AcceptsReturn = False
		Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
		Me.HoursAttCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.HoursAttCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.HoursAttCol.AppearanceCell.Options.UseBackColor = True
		Me.HoursAttCol.AppearanceCell.Options.UseFont = True
		Me.HoursAttCol.AppearanceCell.Options.UseTextOptions = True
		Me.HoursAttCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.HoursAttCol.AppearanceHeader.Options.UseTextOptions = True
		Me.HoursAttCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.HoursAttCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
		Me.HoursAttCol.Caption = "Значение норматива, час."
		Me.HoursAttCol.ColumnEdit = Me.RepositoryItemTextEdit6
		Me.HoursAttCol.FieldName = "Hours"
		Me.HoursAttCol.Name = "HoursAttCol"
		Me.HoursAttCol.OptionsColumn.FixedWidth = True
		Me.HoursAttCol.Visible = True
		Me.HoursAttCol.VisibleIndex = 2
		Me.HoursAttCol.Width = 73
		Me.RepositoryItemTextEdit6.AutoHeight = False
		Me.RepositoryItemTextEdit6.Mask.EditMask = "####.##"
		Me.RepositoryItemTextEdit6.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
		Me.RepositoryItemTextEdit6.Name = "RepositoryItemTextEdit6"
		Me.RepositoryItemTextEdit6.Tag = ""
		Me.RepositoryItemLookUpEditTypeVZ.AutoHeight = False
		Me.RepositoryItemLookUpEditTypeVZ.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
		Me.RepositoryItemLookUpEditTypeVZ.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.RepositoryItemLookUpEditTypeVZ.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
		Me.RepositoryItemLookUpEditTypeVZ.Name = "RepositoryItemLookUpEditTypeVZ"
		Me.RepositoryItemLookUpEditTypeVZ.NullText = ""
		Me.RepositoryItemLookUpEditTypeVZ.ShowFooter = False
		Me.RepositoryItemLookUpEditTypeVZ.ShowHeader = False
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.gbNorms_Ctrl, DevExpress.Utils.DefaultBoolean.[Default])
		Me.gbNorms_Ctrl.Controls.Add(Me.speNorm_HInZachO)
		Me.gbNorms_Ctrl.Controls.Add(Me.speNorm_HInZach)
		Me.gbNorms_Ctrl.Controls.Add(Me.speNorm_HInEx)
		Me.gbNorms_Ctrl.Controls.Add(Me.lblHinZo)
		Me.gbNorms_Ctrl.Controls.Add(Me.lblHinZ)
		Me.gbNorms_Ctrl.Controls.Add(Me.lblHinEx)
		Me.gbNorms_Ctrl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.gbNorms_Ctrl.ForeColor = System.Drawing.Color.DarkBlue
		Me.gbNorms_Ctrl.Location = New System.Drawing.Point(8, 206)
		Me.gbNorms_Ctrl.Name = "gbNorms_Ctrl"
		Me.gbNorms_Ctrl.Size = New System.Drawing.Size(240, 104)
		Me.gbNorms_Ctrl.TabIndex = 244
		Me.gbNorms_Ctrl.TabStop = False
		Me.gbNorms_Ctrl.Text = "Нормы часов (акад.) форм контроля"
		Me.speNorm_HInZachO.EditValue = New Decimal(New Integer() {4, 0, 0, 0})
		Me.speNorm_HInZachO.Location = New System.Drawing.Point(179, 73)
		Me.speNorm_HInZachO.MenuManager = Me.BarManagerMainMenu
		Me.speNorm_HInZachO.Name = "speNorm_HInZachO"
		Me.speNorm_HInZachO.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.speNorm_HInZachO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.speNorm_HInZachO.Properties.Appearance.Options.UseBackColor = True
		Me.speNorm_HInZachO.Properties.Appearance.Options.UseFont = True
		Me.speNorm_HInZachO.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
		Me.speNorm_HInZachO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.speNorm_HInZachO.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
		Me.speNorm_HInZachO.Size = New System.Drawing.Size(51, 22)
		Me.speNorm_HInZachO.TabIndex = 247
		Me.speNorm_HInZach.EditValue = New Decimal(New Integer() {4, 0, 0, 0})
		Me.speNorm_HInZach.Location = New System.Drawing.Point(179, 49)
		Me.speNorm_HInZach.MenuManager = Me.BarManagerMainMenu
		Me.speNorm_HInZach.Name = "speNorm_HInZach"
		Me.speNorm_HInZach.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.speNorm_HInZach.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.speNorm_HInZach.Properties.Appearance.Options.UseBackColor = True
		Me.speNorm_HInZach.Properties.Appearance.Options.UseFont = True
		Me.speNorm_HInZach.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
		Me.speNorm_HInZach.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.speNorm_HInZach.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
		Me.speNorm_HInZach.Size = New System.Drawing.Size(51, 22)
		Me.speNorm_HInZach.TabIndex = 246
		Me.speNorm_HInEx.EditValue = New Decimal(New Integer() {9, 0, 0, 0})
		Me.speNorm_HInEx.Location = New System.Drawing.Point(179, 25)
		Me.speNorm_HInEx.MenuManager = Me.BarManagerMainMenu
		Me.speNorm_HInEx.Name = "speNorm_HInEx"
		Me.speNorm_HInEx.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.speNorm_HInEx.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.speNorm_HInEx.Properties.Appearance.Options.UseBackColor = True
		Me.speNorm_HInEx.Properties.Appearance.Options.UseFont = True
		Me.speNorm_HInEx.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat
		Me.speNorm_HInEx.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
		Me.speNorm_HInEx.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
		Me.speNorm_HInEx.Size = New System.Drawing.Size(51, 22)
		Me.speNorm_HInEx.TabIndex = 245
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblHinZo, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblHinZo.BackColor = System.Drawing.Color.Gainsboro
		Me.lblHinZo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHinZo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHinZo.ForeColor = System.Drawing.Color.Black
		Me.lblHinZo.Location = New System.Drawing.Point(6, 73)
		Me.lblHinZo.Name = "lblHinZo"
		Me.lblHinZo.Size = New System.Drawing.Size(171, 22)
		Me.lblHinZo.TabIndex = 227
		Me.lblHinZo.Text = "Часов на зачет с оценкой"
		Me.lblHinZo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblHinZ, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblHinZ.BackColor = System.Drawing.Color.Gainsboro
		Me.lblHinZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHinZ.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHinZ.ForeColor = System.Drawing.Color.Black
		Me.lblHinZ.Location = New System.Drawing.Point(6, 49)
		Me.lblHinZ.Name = "lblHinZ"
		Me.lblHinZ.Size = New System.Drawing.Size(171, 22)
		Me.lblHinZ.TabIndex = 226
		Me.lblHinZ.Text = "Часов на зачет"
		Me.lblHinZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblHinEx, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblHinEx.BackColor = System.Drawing.Color.Gainsboro
		Me.lblHinEx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHinEx.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHinEx.ForeColor = System.Drawing.Color.Black
		Me.lblHinEx.Location = New System.Drawing.Point(6, 25)
		Me.lblHinEx.Name = "lblHinEx"
		Me.lblHinEx.Size = New System.Drawing.Size(171, 22)
		Me.lblHinEx.TabIndex = 225
		Me.lblHinEx.Text = "Часов на экзамен"
		Me.lblHinEx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.gbNorms_Hours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.gbNorms_Hours.Controls.Add(Me.chk200AudN)
		Me.gbNorms_Hours.Controls.Add(Me.Label35)
		Me.gbNorms_Hours.Controls.Add(Me.NumericUpDownDay)
		Me.gbNorms_Hours.Controls.Add(Me.Label36)
		Me.gbNorms_Hours.Controls.Add(Me.chkExTo200Aud)
		Me.gbNorms_Hours.Controls.Add(Me.gridNorms)
		Me.gbNorms_Hours.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.gbNorms_Hours.ForeColor = System.Drawing.Color.DarkBlue
		Me.gbNorms_Hours.Location = New System.Drawing.Point(8, 314)
		Me.gbNorms_Hours.Name = "gbNorms_Hours"
		Me.gbNorms_Hours.Size = New System.Drawing.Size(710, 360)
		Me.gbNorms_Hours.TabIndex = 243
		Me.gbNorms_Hours.TabStop = False
		Me.gbNorms_Hours.Text = "Нормы часов (акад.)"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.chk200AudN, DevExpress.Utils.DefaultBoolean.[Default])
		Me.chk200AudN.AutoSize = True
		Me.chk200AudN.Location = New System.Drawing.Point(9, 41)
		Me.chk200AudN.Name = "chk200AudN"
		Me.chk200AudN.Size = New System.Drawing.Size(311, 19)
		Me.chk200AudN.TabIndex = 244
		Me.chk200AudN.Text = "Считать только обязательные аудиторные часы"
		Me.chk200AudN.UseVisualStyleBackColor = True
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label35, DevExpress.Utils.DefaultBoolean.[Default])
		Me.Label35.AutoSize = True
		Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label35.Location = New System.Drawing.Point(373, 63)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(39, 14)
		Me.Label35.TabIndex = 243
		Me.Label35.Text = "часов"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.NumericUpDownDay, DevExpress.Utils.DefaultBoolean.[Default])
		Me.NumericUpDownDay.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.NumericUpDownDay.Location = New System.Drawing.Point(318, 59)
		Me.NumericUpDownDay.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
		Me.NumericUpDownDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.NumericUpDownDay.Name = "NumericUpDownDay"
		Me.NumericUpDownDay.Size = New System.Drawing.Size(49, 22)
		Me.NumericUpDownDay.TabIndex = 242
		Me.NumericUpDownDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.NumericUpDownDay.Value = New Decimal(New Integer() {9, 0, 0, 0})
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label36, DevExpress.Utils.DefaultBoolean.[Default])
		Me.Label36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label36.Location = New System.Drawing.Point(6, 63)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(313, 18)
		Me.Label36.TabIndex = 241
		Me.Label36.Text = "Емкость одного дня при рассчете резерва времени:"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkExTo200Aud, DevExpress.Utils.DefaultBoolean.[Default])
		Me.chkExTo200Aud.AutoSize = True
		Me.chkExTo200Aud.Location = New System.Drawing.Point(9, 20)
		Me.chkExTo200Aud.Name = "chkExTo200Aud"
		Me.chkExTo200Aud.Size = New System.Drawing.Size(521, 19)
		Me.chkExTo200Aud.TabIndex = 240
		Me.chkExTo200Aud.Text = "Включать в сумму аудиторных занятий по плану (ч./год) часы на экзамены и зачеты"
		Me.chkExTo200Aud.UseVisualStyleBackColor = True
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.gridNorms, DevExpress.Utils.DefaultBoolean.[Default])
		Me.gridNorms.AllowUserResizing = FlexCell.ResizeEnum.Columns
		Me.gridNorms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.gridNorms.AutoSize = True
		Me.gridNorms.BackColorBkg = System.Drawing.Color.Transparent
		Me.gridNorms.BackColorFixed = System.Drawing.Color.WhiteSmoke
		Me.gridNorms.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.gridNorms.BackColorSel = System.Drawing.Color.Transparent
		Me.gridNorms.BoldFixedCell = False
		Me.gridNorms.BorderColor = System.Drawing.Color.DarkGray
		Me.gridNorms.BorderStyle = FlexCell.BorderStyleEnum.FixedSingle
		Me.gridNorms.CellBorderColor = System.Drawing.Color.DodgerBlue
		Me.gridNorms.CellBorderColorFixed = System.Drawing.Color.RosyBrown
		Me.gridNorms.CheckedImage = CType(resources.GetObject("gridNorms.CheckedImage"), System.Drawing.Bitmap)
		Me.gridNorms.DefaultRowHeight = CType(20, Short)
		Me.gridNorms.DisplayFocusRect = False
		Me.gridNorms.DisplayRowArrow = True
		Me.gridNorms.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.gridNorms.GridColor = System.Drawing.Color.DarkGray
		Me.gridNorms.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.gridNorms.Location = New System.Drawing.Point(9, 85)
		Me.gridNorms.Name = "gridNorms"
		Me.gridNorms.Rows = 11
		Me.gridNorms.Size = New System.Drawing.Size(695, 228)
		Me.gridNorms.TabIndex = 236
		Me.gridNorms.UncheckedImage = CType(resources.GetObject("gridNorms.UncheckedImage"), System.Drawing.Bitmap)
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.gbNorms_ZET, DevExpress.Utils.DefaultBoolean.[Default])
		Me.gbNorms_ZET.Controls.Add(Me.TableLayoutPanel1)
		Me.gbNorms_ZET.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.gbNorms_ZET.ForeColor = System.Drawing.Color.DarkBlue
		Me.gbNorms_ZET.Location = New System.Drawing.Point(8, 6)
		Me.gbNorms_ZET.Name = "gbNorms_ZET"
		Me.gbNorms_ZET.Size = New System.Drawing.Size(565, 198)
		Me.gbNorms_ZET.TabIndex = 234
		Me.gbNorms_ZET.TabStop = False
		Me.gbNorms_ZET.Text = "Нормативы трудоемкости"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.TableLayoutPanel1, DevExpress.Utils.DefaultBoolean.[Default])
		Me.TableLayoutPanel1.ColumnCount = 1
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 559.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.pMaxKontHours, 0, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.pHinZET, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.pMinKontHours, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.pHinW_Ex, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.pHinW_TO, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.pMinAudHours, 0, 5)
		Me.TableLayoutPanel1.Controls.Add(Me.pMaxAudHours, 0, 6)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 17)
		Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 7
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(559, 177)
		Me.TableLayoutPanel1.TabIndex = 279
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pMaxKontHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pMaxKontHours.Controls.Add(Me.lblMaxKontHours)
		Me.pMaxKontHours.Controls.Add(Me.txtNorm_MaxKontInWeekEdit)
		Me.pMaxKontHours.Location = New System.Drawing.Point(0, 100)
		Me.pMaxKontHours.Margin = New System.Windows.Forms.Padding(0)
		Me.pMaxKontHours.Name = "pMaxKontHours"
		Me.pMaxKontHours.Size = New System.Drawing.Size(550, 25)
		Me.pMaxKontHours.TabIndex = 250
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblMaxKontHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblMaxKontHours.BackColor = System.Drawing.Color.Gainsboro
		Me.lblMaxKontHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblMaxKontHours.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblMaxKontHours.ForeColor = System.Drawing.Color.Black
		Me.lblMaxKontHours.Location = New System.Drawing.Point(3, 1)
		Me.lblMaxKontHours.Name = "lblMaxKontHours"
		Me.lblMaxKontHours.Size = New System.Drawing.Size(493, 23)
		Me.lblMaxKontHours.TabIndex = 276
		Me.lblMaxKontHours.Text = "Максимальный объем контактной работы в неделю (акад.час/нед)"
		Me.lblMaxKontHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtNorm_MaxKontInWeekEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_MaxKontInWeekEdit.EditValue = ""
		Me.txtNorm_MaxKontInWeekEdit.EnterMoveNextControl = True
		Me.txtNorm_MaxKontInWeekEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_MaxKontInWeekEdit.Name = "txtNorm_MaxKontInWeekEdit"
		Me.txtNorm_MaxKontInWeekEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_MaxKontInWeekEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_MaxKontInWeekEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_MaxKontInWeekEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_MaxKontInWeekEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_MaxKontInWeekEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_MaxKontInWeekEdit.Properties.AutoHeight = False
		Me.txtNorm_MaxKontInWeekEdit.Properties.Mask.EditMask = "\d{0,3}"
		Me.txtNorm_MaxKontInWeekEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_MaxKontInWeekEdit.Properties.MaxLength = 3
		Me.txtNorm_MaxKontInWeekEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_MaxKontInWeekEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_MaxKontInWeekEdit.TabIndex = 278
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pHinZET, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pHinZET.Controls.Add(Me.lblHinZET)
		Me.pHinZET.Controls.Add(Me.txtNorm_HInZETEdit)
		Me.pHinZET.Location = New System.Drawing.Point(0, 0)
		Me.pHinZET.Margin = New System.Windows.Forms.Padding(0)
		Me.pHinZET.Name = "pHinZET"
		Me.pHinZET.Size = New System.Drawing.Size(550, 25)
		Me.pHinZET.TabIndex = 246
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblHinZET, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblHinZET.BackColor = System.Drawing.Color.Gainsboro
		Me.lblHinZET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHinZET.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHinZET.ForeColor = System.Drawing.Color.Black
		Me.lblHinZET.Location = New System.Drawing.Point(3, 1)
		Me.lblHinZET.Name = "lblHinZET"
		Me.lblHinZET.Size = New System.Drawing.Size(493, 23)
		Me.lblHinZET.TabIndex = 221
		Me.lblHinZET.Text = "Академических часов в одной зачетной единице трудоемкости (з.е.)"
		Me.lblHinZET.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtNorm_HInZETEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_HInZETEdit.EnterMoveNextControl = True
		Me.txtNorm_HInZETEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_HInZETEdit.Name = "txtNorm_HInZETEdit"
		Me.txtNorm_HInZETEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_HInZETEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_HInZETEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_HInZETEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_HInZETEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_HInZETEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_HInZETEdit.Properties.AutoHeight = False
		Me.txtNorm_HInZETEdit.Properties.Mask.EditMask = "\d{1,2}"
		Me.txtNorm_HInZETEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_HInZETEdit.Properties.MaxLength = 2
		Me.txtNorm_HInZETEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_HInZETEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_HInZETEdit.TabIndex = 215
		Me.txtNorm_HInZETEdit.ToolTip = "Чтобы применить значение нажмите Enter"
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pMinKontHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pMinKontHours.Controls.Add(Me.txtNorm_MinKontInWeekEdit)
		Me.pMinKontHours.Controls.Add(Me.lblMinKontHours)
		Me.pMinKontHours.Location = New System.Drawing.Point(0, 75)
		Me.pMinKontHours.Margin = New System.Windows.Forms.Padding(0)
		Me.pMinKontHours.Name = "pMinKontHours"
		Me.pMinKontHours.Size = New System.Drawing.Size(550, 25)
		Me.pMinKontHours.TabIndex = 249
		Me.txtNorm_MinKontInWeekEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_MinKontInWeekEdit.EditValue = ""
		Me.txtNorm_MinKontInWeekEdit.EnterMoveNextControl = True
		Me.txtNorm_MinKontInWeekEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_MinKontInWeekEdit.Name = "txtNorm_MinKontInWeekEdit"
		Me.txtNorm_MinKontInWeekEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_MinKontInWeekEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_MinKontInWeekEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_MinKontInWeekEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_MinKontInWeekEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_MinKontInWeekEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_MinKontInWeekEdit.Properties.AutoHeight = False
		Me.txtNorm_MinKontInWeekEdit.Properties.Mask.EditMask = "\d{0,3}"
		Me.txtNorm_MinKontInWeekEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_MinKontInWeekEdit.Properties.MaxLength = 3
		Me.txtNorm_MinKontInWeekEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_MinKontInWeekEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_MinKontInWeekEdit.TabIndex = 277
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblMinKontHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblMinKontHours.BackColor = System.Drawing.Color.Gainsboro
		Me.lblMinKontHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblMinKontHours.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblMinKontHours.ForeColor = System.Drawing.Color.Black
		Me.lblMinKontHours.Location = New System.Drawing.Point(3, 1)
		Me.lblMinKontHours.Name = "lblMinKontHours"
		Me.lblMinKontHours.Size = New System.Drawing.Size(493, 23)
		Me.lblMinKontHours.TabIndex = 275
		Me.lblMinKontHours.Text = "Минимальный объем контактной работы в неделю (акад.час/нед)"
		Me.lblMinKontHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pHinW_Ex, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pHinW_Ex.Controls.Add(Me.txtNorm_HInWeekExEdit)
		Me.pHinW_Ex.Controls.Add(Me.lblHinW_Ex)
		Me.pHinW_Ex.Location = New System.Drawing.Point(0, 50)
		Me.pHinW_Ex.Margin = New System.Windows.Forms.Padding(0)
		Me.pHinW_Ex.Name = "pHinW_Ex"
		Me.pHinW_Ex.Size = New System.Drawing.Size(550, 25)
		Me.pHinW_Ex.TabIndex = 248
		Me.txtNorm_HInWeekExEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_HInWeekExEdit.EditValue = ""
		Me.txtNorm_HInWeekExEdit.EnterMoveNextControl = True
		Me.txtNorm_HInWeekExEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_HInWeekExEdit.Name = "txtNorm_HInWeekExEdit"
		Me.txtNorm_HInWeekExEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_HInWeekExEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_HInWeekExEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_HInWeekExEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_HInWeekExEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_HInWeekExEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_HInWeekExEdit.Properties.AutoHeight = False
		Me.txtNorm_HInWeekExEdit.Properties.Mask.EditMask = "\d{0,3}"
		Me.txtNorm_HInWeekExEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_HInWeekExEdit.Properties.MaxLength = 3
		Me.txtNorm_HInWeekExEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_HInWeekExEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_HInWeekExEdit.TabIndex = 274
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblHinW_Ex, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblHinW_Ex.BackColor = System.Drawing.Color.Gainsboro
		Me.lblHinW_Ex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHinW_Ex.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHinW_Ex.ForeColor = System.Drawing.Color.Black
		Me.lblHinW_Ex.Location = New System.Drawing.Point(3, 1)
		Me.lblHinW_Ex.Name = "lblHinW_Ex"
		Me.lblHinW_Ex.Size = New System.Drawing.Size(493, 23)
		Me.lblHinW_Ex.TabIndex = 273
		Me.lblHinW_Ex.Text = "Максимальная учебная нагрузка в неделю в период экз. сессий (акад.час/нед)"
		Me.lblHinW_Ex.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pHinW_TO, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pHinW_TO.Controls.Add(Me.txtNorm_HInWeekEdit)
		Me.pHinW_TO.Controls.Add(Me.lblHinW_TO)
		Me.pHinW_TO.Location = New System.Drawing.Point(0, 25)
		Me.pHinW_TO.Margin = New System.Windows.Forms.Padding(0)
		Me.pHinW_TO.Name = "pHinW_TO"
		Me.pHinW_TO.Size = New System.Drawing.Size(550, 25)
		Me.pHinW_TO.TabIndex = 247
		Me.txtNorm_HInWeekEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_HInWeekEdit.EditValue = ""
		Me.txtNorm_HInWeekEdit.EnterMoveNextControl = True
		Me.txtNorm_HInWeekEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_HInWeekEdit.Name = "txtNorm_HInWeekEdit"
		Me.txtNorm_HInWeekEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_HInWeekEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_HInWeekEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_HInWeekEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_HInWeekEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_HInWeekEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_HInWeekEdit.Properties.AutoHeight = False
		Me.txtNorm_HInWeekEdit.Properties.Mask.EditMask = "\d{0,3}"
		Me.txtNorm_HInWeekEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_HInWeekEdit.Properties.MaxLength = 3
		Me.txtNorm_HInWeekEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_HInWeekEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_HInWeekEdit.TabIndex = 217
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblHinW_TO, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblHinW_TO.BackColor = System.Drawing.Color.Gainsboro
		Me.lblHinW_TO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHinW_TO.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblHinW_TO.ForeColor = System.Drawing.Color.Black
		Me.lblHinW_TO.Location = New System.Drawing.Point(3, 1)
		Me.lblHinW_TO.Name = "lblHinW_TO"
		Me.lblHinW_TO.Size = New System.Drawing.Size(493, 23)
		Me.lblHinW_TO.TabIndex = 272
		Me.lblHinW_TO.Text = "Максимальная учебная нагрузка в неделю в период ТО (акад.час/нед)"
		Me.lblHinW_TO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pMinAudHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pMinAudHours.Controls.Add(Me.txtNorm_MinAudInWeekEdit)
		Me.pMinAudHours.Controls.Add(Me.lblMinAudHours)
		Me.pMinAudHours.Location = New System.Drawing.Point(0, 125)
		Me.pMinAudHours.Margin = New System.Windows.Forms.Padding(0)
		Me.pMinAudHours.Name = "pMinAudHours"
		Me.pMinAudHours.Size = New System.Drawing.Size(550, 25)
		Me.pMinAudHours.TabIndex = 251
		Me.txtNorm_MinAudInWeekEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_MinAudInWeekEdit.EditValue = ""
		Me.txtNorm_MinAudInWeekEdit.EnterMoveNextControl = True
		Me.txtNorm_MinAudInWeekEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_MinAudInWeekEdit.Name = "txtNorm_MinAudInWeekEdit"
		Me.txtNorm_MinAudInWeekEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_MinAudInWeekEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_MinAudInWeekEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_MinAudInWeekEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_MinAudInWeekEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_MinAudInWeekEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_MinAudInWeekEdit.Properties.AutoHeight = False
		Me.txtNorm_MinAudInWeekEdit.Properties.Mask.EditMask = "\d{0,3}"
		Me.txtNorm_MinAudInWeekEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_MinAudInWeekEdit.Properties.MaxLength = 3
		Me.txtNorm_MinAudInWeekEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_MinAudInWeekEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_MinAudInWeekEdit.TabIndex = 279
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblMinAudHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblMinAudHours.BackColor = System.Drawing.Color.Gainsboro
		Me.lblMinAudHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblMinAudHours.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblMinAudHours.ForeColor = System.Drawing.Color.Black
		Me.lblMinAudHours.Location = New System.Drawing.Point(3, 1)
		Me.lblMinAudHours.Name = "lblMinAudHours"
		Me.lblMinAudHours.Size = New System.Drawing.Size(493, 23)
		Me.lblMinAudHours.TabIndex = 0
		Me.lblMinAudHours.Text = "Минимальный объем аудиторных часов в неделю (акад.час/нед)"
		Me.lblMinAudHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.pMaxAudHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.pMaxAudHours.Controls.Add(Me.lblMaxAudHours)
		Me.pMaxAudHours.Controls.Add(Me.txtNorm_MaxAudInWeekEdit)
		Me.pMaxAudHours.Location = New System.Drawing.Point(0, 150)
		Me.pMaxAudHours.Margin = New System.Windows.Forms.Padding(0)
		Me.pMaxAudHours.Name = "pMaxAudHours"
		Me.pMaxAudHours.Size = New System.Drawing.Size(550, 25)
		Me.pMaxAudHours.TabIndex = 252
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblMaxAudHours, DevExpress.Utils.DefaultBoolean.[Default])
		Me.lblMaxAudHours.BackColor = System.Drawing.Color.Gainsboro
		Me.lblMaxAudHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblMaxAudHours.Font = New System.Drawing.Font("Arial", 9.75!)
		Me.lblMaxAudHours.ForeColor = System.Drawing.Color.Black
		Me.lblMaxAudHours.Location = New System.Drawing.Point(3, 1)
		Me.lblMaxAudHours.Name = "lblMaxAudHours"
		Me.lblMaxAudHours.Size = New System.Drawing.Size(493, 23)
		Me.lblMaxAudHours.TabIndex = 281
		Me.lblMaxAudHours.Text = "Максимальный объем аудиторных часов в неделю (акад.час/нед)"
		Me.lblMaxAudHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtNorm_MaxAudInWeekEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtNorm_MaxAudInWeekEdit.EditValue = ""
		Me.txtNorm_MaxAudInWeekEdit.EnterMoveNextControl = True
		Me.txtNorm_MaxAudInWeekEdit.Location = New System.Drawing.Point(498, 1)
		Me.txtNorm_MaxAudInWeekEdit.Name = "txtNorm_MaxAudInWeekEdit"
		Me.txtNorm_MaxAudInWeekEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNorm_MaxAudInWeekEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtNorm_MaxAudInWeekEdit.Properties.Appearance.Options.UseBackColor = True
		Me.txtNorm_MaxAudInWeekEdit.Properties.Appearance.Options.UseFont = True
		Me.txtNorm_MaxAudInWeekEdit.Properties.Appearance.Options.UseTextOptions = True
		Me.txtNorm_MaxAudInWeekEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtNorm_MaxAudInWeekEdit.Properties.AutoHeight = False
		Me.txtNorm_MaxAudInWeekEdit.Properties.Mask.EditMask = "\d{0,3}"
		Me.txtNorm_MaxAudInWeekEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
		Me.txtNorm_MaxAudInWeekEdit.Properties.MaxLength = 3
		Me.txtNorm_MaxAudInWeekEdit.Properties.ValidateOnEnterKey = True
		Me.txtNorm_MaxAudInWeekEdit.Size = New System.Drawing.Size(51, 23)
		Me.txtNorm_MaxAudInWeekEdit.TabIndex = 280
		Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpDC, DevExpress.Utils.DefaultBoolean.[Default])
		Me.tpDC.CausesValidation = False
		Me.tpDC.Controls.Add(Me.gridDC)
		Me.tpDC.Controls.Add(Me.PanelControl1)
		Me.tpDC.ImageIndex = 3
		Me.tpDC.Location = New System.Drawing.Point(4, 26)
		Me.tpDC.Name = "tpDC"
		Me.tpDC.Size = New System.Drawing.Size(1000, 585)
		Me.tpDC.TabIndex = 21
    End Sub

End Class
