Partial Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'numHolidaysWinterWeeksMin
        '
        Me.numHolidaysWinterWeeksMin.Size = New System.Drawing.Size(38, 21)
        Me.numHolidaysWinterWeeksMin.TabIndex = 30
        Me.numHolidaysWinterWeeksMin.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblHolidaysWinterWeeksMax
        '
        Me.lblHolidaysWinterWeeksMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHolidaysWinterWeeksMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHolidaysWinterWeeksMax.Location = New System.Drawing.Point(401, 4)
        Me.lblHolidaysWinterWeeksMax.Name = "lblHolidaysWinterWeeksMax"
        Me.lblHolidaysWinterWeeksMax.Size = New System.Drawing.Size(25, 20)
        Me.lblHolidaysWinterWeeksMax.TabIndex = 31
        Me.lblHolidaysWinterWeeksMax.Text = "до"
        '
        'numHolidaysWinterWeeksMax
        '
        Me.numHolidaysWinterWeeksMax.BackColor = System.Drawing.SystemColors.Window
        Me.numHolidaysWinterWeeksMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHolidaysWinterWeeksMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHolidaysWinterWeeksMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numHolidaysWinterWeeksMax.Location = New System.Drawing.Point(431, 4)
        Me.numHolidaysWinterWeeksMax.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.numHolidaysWinterWeeksMax.Name = "numHolidaysWinterWeeksMax"
        Me.numHolidaysWinterWeeksMax.ReadOnly = True
        Me.numHolidaysWinterWeeksMax.Size = New System.Drawing.Size(38, 21)
        Me.numHolidaysWinterWeeksMax.TabIndex = 32
        Me.numHolidaysWinterWeeksMax.Value = New Decimal(New Integer() {52, 0, 0, 0})
        '
        'chkAssistKanik
        '
        Me.chkAssistKanik.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkAssistKanik.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAssistKanik.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkAssistKanik.Location = New System.Drawing.Point(3, 231)
        Me.chkAssistKanik.Name = "chkAssistKanik"
        Me.chkAssistKanik.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.chkAssistKanik.Size = New System.Drawing.Size(590, 20)
        Me.chkAssistKanik.TabIndex = 37
        Me.chkAssistKanik.Text = "Продолжительность каникул после ГИА не более 2 месяцев"
        Me.chkAssistKanik.UseVisualStyleBackColor = True
        Me.chkAssistKanik.Visible = False
        '
        'grbPereatt
        '
        Me.grbPereatt.Controls.Add(Me.chkZETPereatt)
        Me.grbPereatt.Controls.Add(Me.numZETPereatt)
        Me.grbPereatt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbPereatt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grbPereatt.ForeColor = System.Drawing.Color.DimGray
        Me.grbPereatt.Location = New System.Drawing.Point(3, 257)
        Me.grbPereatt.Name = "grbPereatt"
        Me.grbPereatt.Size = New System.Drawing.Size(590, 64)
        Me.grbPereatt.TabIndex = 36
        Me.grbPereatt.TabStop = False
        Me.grbPereatt.Text = "Переаттестация"
        Me.grbPereatt.Visible = False
        '
        'chkZETPereatt
        '
        Me.chkZETPereatt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETPereatt.ForeColor = System.Drawing.Color.Black
        Me.chkZETPereatt.Location = New System.Drawing.Point(6, 29)
        Me.chkZETPereatt.Name = "chkZETPereatt"
        Me.chkZETPereatt.Size = New System.Drawing.Size(325, 20)
        Me.chkZETPereatt.TabIndex = 34
        Me.chkZETPereatt.Text = "Общее количество переаттестованных з.е." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkZETPereatt.UseVisualStyleBackColor = True
        '
        'numZETPereatt
        '
        Me.numZETPereatt.BackColor = System.Drawing.SystemColors.Window
        Me.numZETPereatt.Cursor = System.Windows.Forms.Cursors.Default
        Me.numZETPereatt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numZETPereatt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numZETPereatt.Location = New System.Drawing.Point(343, 29)
        Me.numZETPereatt.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numZETPereatt.Name = "numZETPereatt"
        Me.numZETPereatt.ReadOnly = True
        Me.numZETPereatt.Size = New System.Drawing.Size(38, 21)
        Me.numZETPereatt.TabIndex = 35
        Me.numZETPereatt.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'grbGYPLastAtt
        '
        Me.grbGYPLastAtt.Controls.Add(Me.numGYPLastAttMax)
        Me.grbGYPLastAtt.Controls.Add(Me.Label38)
        Me.grbGYPLastAtt.Controls.Add(Me.Label31)
        Me.grbGYPLastAtt.Controls.Add(Me.chkMaxDayGYPLastAtt)
        Me.grbGYPLastAtt.Controls.Add(Me.Label37)
        Me.grbGYPLastAtt.Controls.Add(Me.CcbSymGYP)
        Me.grbGYPLastAtt.Controls.Add(Me.numGYPLastAttMin)
        Me.grbGYPLastAtt.Controls.Add(Me.Label29)
        Me.grbGYPLastAtt.Controls.Add(Me.Label36)
        Me.grbGYPLastAtt.Controls.Add(Me.Label30)
        Me.grbGYPLastAtt.Controls.Add(Me.chkGYPLastAtt)
        Me.grbGYPLastAtt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbGYPLastAtt.Location = New System.Drawing.Point(3, 138)
        Me.grbGYPLastAtt.Name = "grbGYPLastAtt"
        Me.grbGYPLastAtt.Size = New System.Drawing.Size(590, 61)
        Me.grbGYPLastAtt.TabIndex = 70
        Me.grbGYPLastAtt.TabStop = False
        '
        'numGYPLastAttMax
        '
        Me.numGYPLastAttMax.BackColor = System.Drawing.SystemColors.Window
        Me.numGYPLastAttMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numGYPLastAttMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numGYPLastAttMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numGYPLastAttMax.Location = New System.Drawing.Point(394, 32)
        Me.numGYPLastAttMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numGYPLastAttMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numGYPLastAttMax.Name = "numGYPLastAttMax"
        Me.numGYPLastAttMax.ReadOnly = True
        Me.numGYPLastAttMax.Size = New System.Drawing.Size(38, 21)
        Me.numGYPLastAttMax.TabIndex = 74
        Me.numGYPLastAttMax.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(373, 33)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(25, 20)
        Me.Label38.TabIndex = 78
        Me.Label38.Text = "до"
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(320, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(39, 20)
        Me.Label31.TabIndex = 77
        Me.Label31.Text = "дней"
        '
        'chkMaxDayGYPLastAtt
        '
        Me.chkMaxDayGYPLastAtt.AutoSize = True
        Me.chkMaxDayGYPLastAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMaxDayGYPLastAtt.Location = New System.Drawing.Point(360, 36)
        Me.chkMaxDayGYPLastAtt.Name = "chkMaxDayGYPLastAtt"
        Me.chkMaxDayGYPLastAtt.Size = New System.Drawing.Size(15, 14)
        Me.chkMaxDayGYPLastAtt.TabIndex = 76
        Me.chkMaxDayGYPLastAtt.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(436, 33)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 20)
        Me.Label37.TabIndex = 75
        Me.Label37.Text = "дней"
        '
        'CcbSymGYP
        '
        Me.CcbSymGYP.EditValue = "ТО; К; ПА"
        Me.CcbSymGYP.Location = New System.Drawing.Point(185, 12)
        Me.CcbSymGYP.Name = "CcbSymGYP"
        Me.CcbSymGYP.Properties.AllowMultiSelect = True
        Me.CcbSymGYP.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CcbSymGYP.Properties.Appearance.Options.UseFont = True
        Me.CcbSymGYP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CcbSymGYP.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("ТО", System.Windows.Forms.CheckState.Checked), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("К", System.Windows.Forms.CheckState.Checked), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("ПА", System.Windows.Forms.CheckState.Checked), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Э", System.Windows.Forms.CheckState.Unchecked, False)})
        Me.CcbSymGYP.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.CcbSymGYP.Properties.SeparatorChar = Global.Microsoft.VisualBasic.ChrW(59)
        Me.CcbSymGYP.Size = New System.Drawing.Size(76, 22)
        Me.CcbSymGYP.TabIndex = 67
        '
        'numGYPLastAttMin
        '
        Me.numGYPLastAttMin.BackColor = System.Drawing.SystemColors.Window
        Me.numGYPLastAttMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numGYPLastAttMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numGYPLastAttMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numGYPLastAttMin.Location = New System.Drawing.Point(280, 33)
        Me.numGYPLastAttMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numGYPLastAttMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numGYPLastAttMin.Name = "numGYPLastAttMin"
        Me.numGYPLastAttMin.ReadOnly = True
        Me.numGYPLastAttMin.Size = New System.Drawing.Size(38, 21)
        Me.numGYPLastAttMin.TabIndex = 72
        Me.numGYPLastAttMin.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(263, 14)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(209, 20)
        Me.Label29.TabIndex = 68
        Me.Label29.Text = "для повторной, второй повторной"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(260, 33)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(25, 20)
        Me.Label36.TabIndex = 71
        Me.Label36.Text = "от"
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(24, 34)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(247, 20)
        Me.Label30.TabIndex = 69
        Me.Label30.Text = "промежуточной аттестации перед ГИА"
        '
        'chkGYPLastAtt
        '
        Me.chkGYPLastAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkGYPLastAtt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGYPLastAtt.Location = New System.Drawing.Point(6, 12)
        Me.chkGYPLastAtt.Name = "chkGYPLastAtt"
        Me.chkGYPLastAtt.Size = New System.Drawing.Size(187, 21)
        Me.chkGYPLastAtt.TabIndex = 38
        Me.chkGYPLastAtt.Text = "Наличие периода времени"
        Me.chkGYPLastAtt.UseVisualStyleBackColor = True
        '
        'tpDisciplines
        '
        Me.tpDisciplines.Controls.Add(Me.TableLayoutPanel1)
        Me.tpDisciplines.Location = New System.Drawing.Point(4, 22)
        Me.tpDisciplines.Name = "tpDisciplines"
        Me.tpDisciplines.Size = New System.Drawing.Size(596, 495)
        Me.tpDisciplines.TabIndex = 5
        Me.tpDisciplines.Text = "Дисциплины"
        Me.tpDisciplines.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.chkRusHistory, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.gcDiscSPO, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDiscMust, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDiscAltTrue, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grbPE, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.chkKontactGIA, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDublicateName, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkKontactPract, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDiscKafTrue, 0, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 11
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(596, 495)
        Me.TableLayoutPanel1.TabIndex = 73
        '
        'chkRusHistory
        '
        Me.chkRusHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkRusHistory.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkRusHistory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkRusHistory.Location = New System.Drawing.Point(3, 69)
        Me.chkRusHistory.Name = "chkRusHistory"
        Me.chkRusHistory.Size = New System.Drawing.Size(565, 35)
        Me.chkRusHistory.TabIndex = 76
        Me.chkRusHistory.Text = "Проверять наличие дисциплины ""История России"" с необходимым объемом контактной р" & _
    "аботы"
        Me.chkRusHistory.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkRusHistory.UseVisualStyleBackColor = True
        '
        'gcDiscSPO
        '
        Me.gcDiscSPO.Location = New System.Drawing.Point(0, 132)
        Me.gcDiscSPO.MainView = Me.gvDiscSPO
        Me.gcDiscSPO.Margin = New System.Windows.Forms.Padding(0)
        Me.gcDiscSPO.MinimumSize = New System.Drawing.Size(562, 150)
        Me.gcDiscSPO.Name = "gcDiscSPO"
        Me.gcDiscSPO.Size = New System.Drawing.Size(562, 150)
        Me.gcDiscSPO.TabIndex = 75
        Me.gcDiscSPO.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDiscSPO})
        Me.gcDiscSPO.Visible = False
        '
        'gvDiscSPO
        '
        Me.gvDiscSPO.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvDiscSPO.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDiscSPO.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.Empty.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.EvenRow.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.EvenRow.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvDiscSPO.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDiscSPO.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.gvDiscSPO.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.FilterPanel.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.FilterPanel.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.gvDiscSPO.Appearance.FixedLine.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.FocusedCell.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gvDiscSPO.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.FocusedRow.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.FocusedRow.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvDiscSPO.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDiscSPO.Appearance.FooterPanel.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.FooterPanel.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.GroupButton.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.GroupButton.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.GroupButton.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.GroupFooter.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.GroupFooter.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.GroupPanel.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvDiscSPO.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.gvDiscSPO.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.GroupRow.Options.UseFont = True
        Me.gvDiscSPO.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvDiscSPO.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvDiscSPO.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvDiscSPO.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.gvDiscSPO.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvDiscSPO.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.gvDiscSPO.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.gvDiscSPO.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.OddRow.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.OddRow.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvDiscSPO.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.gvDiscSPO.Appearance.Preview.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.Preview.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.gvDiscSPO.Appearance.Row.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.Row.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.RowSeparator.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.gvDiscSPO.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.gvDiscSPO.Appearance.SelectedRow.Options.UseBackColor = True
        Me.gvDiscSPO.Appearance.SelectedRow.Options.UseForeColor = True
        Me.gvDiscSPO.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.gvDiscSPO.Appearance.VertLine.Options.UseBackColor = True
        Me.gvDiscSPO.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand1, Me.GridBand2})
        Me.gvDiscSPO.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.GridColumn1, Me.GridColumn2, Me.BandedGridColumn1})
        Me.gvDiscSPO.GridControl = Me.gcDiscSPO
        Me.gvDiscSPO.Name = "gvDiscSPO"
        Me.gvDiscSPO.OptionsBehavior.ReadOnly = True
        Me.gvDiscSPO.OptionsView.EnableAppearanceEvenRow = True
        Me.gvDiscSPO.OptionsView.EnableAppearanceOddRow = True
        Me.gvDiscSPO.OptionsView.ShowColumnHeaders = False
        Me.gvDiscSPO.OptionsView.ShowGroupPanel = False
        Me.gvDiscSPO.OptionsView.ShowIndicator = False
        '
        'gridBand1
        '
        Me.gridBand1.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand1.Caption = "Название"
        Me.gridBand1.Columns.Add(Me.GridColumn1)
        Me.gridBand1.Name = "gridBand1"
        Me.gridBand1.VisibleIndex = 0
        Me.gridBand1.Width = 485
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.Caption = "Название"
        Me.GridColumn1.FieldName = "Name"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.Width = 485
        '
        'GridBand2
        '
        Me.GridBand2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand2.Caption = "Объем часов"
        Me.GridBand2.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand3, Me.GridBand4})
        Me.GridBand2.Name = "GridBand2"
        Me.GridBand2.VisibleIndex = 1
        Me.GridBand2.Width = 165
        '
        'GridBand3
        '
        Me.GridBand3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand3.Caption = "мин"
        Me.GridBand3.Columns.Add(Me.GridColumn2)
        Me.GridBand3.Name = "GridBand3"
        Me.GridBand3.VisibleIndex = 0
        Me.GridBand3.Width = 90
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn2.Caption = "мин"
        Me.GridColumn2.FieldName = "Мин"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.Width = 90
        '
        'GridBand4
        '
        Me.GridBand4.AppearanceHeader.Options.UseTextOptions = True
        Me.GridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridBand4.Caption = "макс"
        Me.GridBand4.Columns.Add(Me.BandedGridColumn1)
        Me.GridBand4.Name = "GridBand4"
        Me.GridBand4.VisibleIndex = 1
        Me.GridBand4.Width = 75
        '
        'BandedGridColumn1
        '
        Me.BandedGridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn1.Caption = "макс"
        Me.BandedGridColumn1.FieldName = "Макс"
        Me.BandedGridColumn1.Name = "BandedGridColumn1"
        Me.BandedGridColumn1.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn1.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn1.Visible = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.picHideFilter)
        Me.Panel2.Controls.Add(Me.chkDiscsFromFGOS)
        Me.Panel2.Controls.Add(Me.chkDiscsFromFGOS_NoInd)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 107)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(596, 25)
        Me.Panel2.TabIndex = 74
        '
        'picHideFilter
        '
        Me.picHideFilter.ErrorImage = My.Resources.Resources.downarrow
        Me.picHideFilter.Image = My.Resources.Resources.downarrow
        Me.picHideFilter.InitialImage = My.Resources.Resources.downarrow
        Me.picHideFilter.Location = New System.Drawing.Point(19, 4)
        Me.picHideFilter.Name = "picHideFilter"
        Me.picHideFilter.Size = New System.Drawing.Size(16, 16)
        Me.picHideFilter.TabIndex = 73
        Me.picHideFilter.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picHideFilter, "Показать/скрыть список обязательных дисциплин, МДК и ПМ")
        '
        'chkDiscsFromFGOS
        '
        Me.chkDiscsFromFGOS.AutoSize = True
        Me.chkDiscsFromFGOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscsFromFGOS.Location = New System.Drawing.Point(3, 3)
        Me.chkDiscsFromFGOS.Name = "chkDiscsFromFGOS"
        Me.chkDiscsFromFGOS.Size = New System.Drawing.Size(347, 19)
        Me.chkDiscsFromFGOS.TabIndex = 71
        Me.chkDiscsFromFGOS.Text = "      Соответствие обязательных дисциплин, МДК и ПМ"
        Me.chkDiscsFromFGOS.UseVisualStyleBackColor = True
        '
        'chkDiscsFromFGOS_NoInd
        '
        Me.chkDiscsFromFGOS_NoInd.AutoSize = True
        Me.chkDiscsFromFGOS_NoInd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscsFromFGOS_NoInd.Location = New System.Drawing.Point(359, 3)
        Me.chkDiscsFromFGOS_NoInd.Name = "chkDiscsFromFGOS_NoInd"
        Me.chkDiscsFromFGOS_NoInd.Size = New System.Drawing.Size(143, 19)
        Me.chkDiscsFromFGOS_NoInd.TabIndex = 72
        Me.chkDiscsFromFGOS_NoInd.Text = "не сверять индексы"
        Me.chkDiscsFromFGOS_NoInd.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkCountFacult)
        Me.Panel1.Controls.Add(Me.chkHasFacult)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 282)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.MinimumSize = New System.Drawing.Size(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(596, 25)
        Me.Panel1.TabIndex = 74
        '
        'chkCountFacult
        '
        Me.chkCountFacult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCountFacult.Location = New System.Drawing.Point(359, 2)
        Me.chkCountFacult.Name = "chkCountFacult"
        Me.chkCountFacult.Size = New System.Drawing.Size(122, 20)
        Me.chkCountFacult.TabIndex = 62
        Me.chkCountFacult.Text = "не менее двух"
        Me.chkCountFacult.UseVisualStyleBackColor = True
        '
        'chkHasFacult
        '
        Me.chkHasFacult.Checked = True
        Me.chkHasFacult.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHasFacult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHasFacult.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkHasFacult.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHasFacult.Location = New System.Drawing.Point(3, 2)
        Me.chkHasFacult.Name = "chkHasFacult"
        Me.chkHasFacult.Size = New System.Drawing.Size(319, 20)
        Me.chkHasFacult.TabIndex = 59
        Me.chkHasFacult.Text = "Проверять наличие факультативных дисциплин"
        Me.chkHasFacult.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkHasFacult.UseVisualStyleBackColor = True
        '
        'chkDiscMust
        '
        Me.chkDiscMust.Checked = True
        Me.chkDiscMust.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDiscMust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscMust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDiscMust.Location = New System.Drawing.Point(3, 28)
        Me.chkDiscMust.Name = "chkDiscMust"
        Me.chkDiscMust.Size = New System.Drawing.Size(555, 35)
        Me.chkDiscMust.TabIndex = 36
        Me.chkDiscMust.Text = "Проверять изучение обязательных дисциплин : История, Философия, Иностранный язык," & _
    " Безопасность жизнедеятельности и Физическая культура (и спорт) в базовой части"
        Me.chkDiscMust.UseVisualStyleBackColor = True
        '
        'chkDiscAltTrue
        '
        Me.chkDiscAltTrue.AutoSize = True
        Me.chkDiscAltTrue.Checked = True
        Me.chkDiscAltTrue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDiscAltTrue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDiscAltTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscAltTrue.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDiscAltTrue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDiscAltTrue.Location = New System.Drawing.Point(3, 3)
        Me.chkDiscAltTrue.Name = "chkDiscAltTrue"
        Me.chkDiscAltTrue.Size = New System.Drawing.Size(590, 19)
        Me.chkDiscAltTrue.TabIndex = 5
        Me.chkDiscAltTrue.Text = "Проверять наличие альтернативных дисциплин в блоках дисциплин по выбору"
        Me.chkDiscAltTrue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkDiscAltTrue.UseVisualStyleBackColor = True
        '
        'grbPE
        '
        Me.grbPE.Controls.Add(Me.Label39)
        Me.grbPE.Controls.Add(Me.numElectPhysHours)
        Me.grbPE.Controls.Add(Me.chkElectPhysHours)
        Me.grbPE.Controls.Add(Me.numPhysHoursPract)
        Me.grbPE.Controls.Add(Me.chkPhysHoursPract)
        Me.grbPE.Controls.Add(Me.numPhysHours)
        Me.grbPE.Controls.Add(Me.chkPhysHours)
        Me.grbPE.Controls.Add(Me.numPhysZET)
        Me.grbPE.Controls.Add(Me.chkPhysZET)
        Me.grbPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grbPE.ForeColor = System.Drawing.Color.DimGray
        Me.grbPE.Location = New System.Drawing.Point(3, 410)
        Me.grbPE.Name = "grbPE"
        Me.grbPE.Size = New System.Drawing.Size(566, 98)
        Me.grbPE.TabIndex = 8
        Me.grbPE.TabStop = False
        Me.grbPE.Text = "Физическая культура"
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label39.Location = New System.Drawing.Point(492, 69)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(74, 20)
        Me.Label39.TabIndex = 30
        Me.Label39.Text = "акад. часов"
        '
        'numElectPhysHours
        '
        Me.numElectPhysHours.Cursor = System.Windows.Forms.Cursors.Default
        Me.numElectPhysHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numElectPhysHours.ForeColor = System.Drawing.Color.MediumBlue
        Me.numElectPhysHours.Location = New System.Drawing.Point(436, 69)
        Me.numElectPhysHours.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numElectPhysHours.Name = "numElectPhysHours"
        Me.numElectPhysHours.ReadOnly = True
        Me.numElectPhysHours.Size = New System.Drawing.Size(52, 21)
        Me.numElectPhysHours.TabIndex = 29
        Me.numElectPhysHours.Value = New Decimal(New Integer() {328, 0, 0, 0})
        '
        'chkElectPhysHours
        '
        Me.chkElectPhysHours.Checked = True
        Me.chkElectPhysHours.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElectPhysHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkElectPhysHours.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkElectPhysHours.Location = New System.Drawing.Point(11, 69)
        Me.chkElectPhysHours.Name = "chkElectPhysHours"
        Me.chkElectPhysHours.Size = New System.Drawing.Size(425, 20)
        Me.chkElectPhysHours.TabIndex = 28
        Me.chkElectPhysHours.Text = "Объем элективных дисциплин по ф.к. и спорту составляет не менее" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkElectPhysHours.UseVisualStyleBackColor = True
        '
        'numPhysHoursPract
        '
        Me.numPhysHoursPract.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPhysHoursPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPhysHoursPract.ForeColor = System.Drawing.Color.MediumBlue
        Me.numPhysHoursPract.Location = New System.Drawing.Point(436, 43)
        Me.numPhysHoursPract.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPhysHoursPract.Name = "numPhysHoursPract"
        Me.numPhysHoursPract.ReadOnly = True
        Me.numPhysHoursPract.Size = New System.Drawing.Size(52, 21)
        Me.numPhysHoursPract.TabIndex = 27
        Me.numPhysHoursPract.Value = New Decimal(New Integer() {328, 0, 0, 0})
        '
        'chkPhysHoursPract
        '
        Me.chkPhysHoursPract.Checked = True
        Me.chkPhysHoursPract.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPhysHoursPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPhysHoursPract.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPhysHoursPract.Location = New System.Drawing.Point(12, 43)
        Me.chkPhysHoursPract.Name = "chkPhysHoursPract"
        Me.chkPhysHoursPract.Size = New System.Drawing.Size(416, 20)
        Me.chkPhysHoursPract.TabIndex = 23
        Me.chkPhysHoursPract.Text = "Объем практической подготовки должен составлять не менее" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkPhysHoursPract.UseVisualStyleBackColor = True
        '
        'numPhysHours
        '
        Me.numPhysHours.BackColor = System.Drawing.SystemColors.Window
        Me.numPhysHours.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPhysHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPhysHours.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numPhysHours.Location = New System.Drawing.Point(436, 18)
        Me.numPhysHours.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numPhysHours.Name = "numPhysHours"
        Me.numPhysHours.ReadOnly = True
        Me.numPhysHours.Size = New System.Drawing.Size(52, 21)
        Me.numPhysHours.TabIndex = 8
        Me.numPhysHours.Value = New Decimal(New Integer() {72, 0, 0, 0})
        Me.numPhysHours.Visible = False
        '
        'chkPhysHours
        '
        Me.chkPhysHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPhysHours.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPhysHours.Location = New System.Drawing.Point(283, 18)
        Me.chkPhysHours.Name = "chkPhysHours"
        Me.chkPhysHours.Size = New System.Drawing.Size(147, 20)
        Me.chkPhysHours.TabIndex = 7
        Me.chkPhysHours.Text = "Общий объем часов"
        Me.chkPhysHours.UseVisualStyleBackColor = True
        Me.chkPhysHours.Visible = False
        '
        'numPhysZET
        '
        Me.numPhysZET.BackColor = System.Drawing.SystemColors.Window
        Me.numPhysZET.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPhysZET.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPhysZET.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numPhysZET.Location = New System.Drawing.Point(143, 18)
        Me.numPhysZET.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numPhysZET.Name = "numPhysZET"
        Me.numPhysZET.ReadOnly = True
        Me.numPhysZET.Size = New System.Drawing.Size(42, 21)
        Me.numPhysZET.TabIndex = 6
        Me.numPhysZET.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.numPhysZET.Visible = False
        '
        'chkPhysZET
        '
        Me.chkPhysZET.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPhysZET.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPhysZET.Location = New System.Drawing.Point(12, 18)
        Me.chkPhysZET.Name = "chkPhysZET"
        Me.chkPhysZET.Size = New System.Drawing.Size(132, 20)
        Me.chkPhysZET.TabIndex = 5
        Me.chkPhysZET.Text = "Общий объем з.е."
        Me.chkPhysZET.UseVisualStyleBackColor = True
        Me.chkPhysZET.Visible = False
        '
        'chkKontactGIA
        '
        Me.chkKontactGIA.AutoSize = True
        Me.chkKontactGIA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkKontactGIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontactGIA.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkKontactGIA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkKontactGIA.Location = New System.Drawing.Point(3, 385)
        Me.chkKontactGIA.Name = "chkKontactGIA"
        Me.chkKontactGIA.Size = New System.Drawing.Size(590, 19)
        Me.chkKontactGIA.TabIndex = 61
        Me.chkKontactGIA.Text = "Проверять наличие часов контактной работы для каждой строки ГИА"
        Me.chkKontactGIA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkKontactGIA.UseVisualStyleBackColor = True
        '
        'chkDublicateName
        '
        Me.chkDublicateName.AutoSize = True
        Me.chkDublicateName.Checked = True
        Me.chkDublicateName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDublicateName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDublicateName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDublicateName.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDublicateName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkDublicateName.Location = New System.Drawing.Point(3, 310)
        Me.chkDublicateName.Name = "chkDublicateName"
        Me.chkDublicateName.Size = New System.Drawing.Size(590, 19)
        Me.chkDublicateName.TabIndex = 56
        Me.chkDublicateName.Text = "Дублирование наименований дисциплин / практик"
        Me.chkDublicateName.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkDublicateName.UseVisualStyleBackColor = True
        '
        'chkKontactPract
        '
        Me.chkKontactPract.AutoSize = True
        Me.chkKontactPract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkKontactPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontactPract.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkKontactPract.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkKontactPract.Location = New System.Drawing.Point(3, 360)
        Me.chkKontactPract.Name = "chkKontactPract"
        Me.chkKontactPract.Size = New System.Drawing.Size(590, 19)
        Me.chkKontactPract.TabIndex = 60
        Me.chkKontactPract.Text = "Проверять наличие часов контактной работы для каждой практики"
        Me.chkKontactPract.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkKontactPract.UseVisualStyleBackColor = True
        '
        'chkDiscKafTrue
        '
        Me.chkDiscKafTrue.AutoSize = True
        Me.chkDiscKafTrue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkDiscKafTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscKafTrue.Location = New System.Drawing.Point(3, 335)
        Me.chkDiscKafTrue.Name = "chkDiscKafTrue"
        Me.chkDiscKafTrue.Size = New System.Drawing.Size(590, 19)
        Me.chkDiscKafTrue.TabIndex = 7
        Me.chkDiscKafTrue.Text = "Проверять закрепленность дисциплин за кафедрами"
        Me.chkDiscKafTrue.UseVisualStyleBackColor = True
        '
        'tpCmpt
        '
        Me.tpCmpt.Controls.Add(Me.TableLayoutPanel2)
        Me.tpCmpt.Controls.Add(Me.LabelControl1)
        Me.tpCmpt.Location = New System.Drawing.Point(4, 22)
        Me.tpCmpt.Name = "tpCmpt"
        Me.tpCmpt.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCmpt.Size = New System.Drawing.Size(596, 495)
        Me.tpCmpt.TabIndex = 6
        Me.tpCmpt.Text = "Компетенции"
        Me.tpCmpt.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.chkPKProfMod, 0, 19)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPKSumProfMod, 0, 18)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCmptDublicate, 0, 16)
        Me.TableLayoutPanel2.Controls.Add(Me.chkDiscCompTrue, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkValidPS, 0, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.chkTypeCmpt, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCmpt, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkBaseDiscs, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkOnlyOKinBasePart, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCmptGIA, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPKDBVar, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCmptPractices, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.chkEveryPrCmptTrue, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.grbPKDB, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.chkMinOneCmptTrue, 0, 2)
    End Sub

End Class
