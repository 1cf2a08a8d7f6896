Partial Class frnMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart13()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        '
        'InstituteNameEdit
        '
        Me.InstituteNameEdit.Properties.ShowFooter = False
        Me.InstituteNameEdit.Properties.ShowHeader = False
        Me.InstituteNameEdit.Properties.ValueMember = "Код_филиала"
        Me.InstituteNameEdit.Size = New System.Drawing.Size(837, 40)
        Me.InstituteNameEdit.TabIndex = 260
        Me.InstituteNameEdit.ToolTip = "Чтобы очистить поле, нажмите delete"
        '
        'FacultyEdit
        '
        Me.FacultyEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FacultyEdit.Location = New System.Drawing.Point(167, 100)
        Me.FacultyEdit.Name = "FacultyEdit"
        Me.FacultyEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.FacultyEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.FacultyEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FacultyEdit.Properties.Appearance.Options.UseBackColor = True
        Me.FacultyEdit.Properties.Appearance.Options.UseFont = True
        Me.FacultyEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.FacultyEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.FacultyEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FacultyEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Факультет", "Название", 500, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.FacultyEdit.Properties.NullText = ""
        Me.FacultyEdit.Properties.ShowHeader = False
        Me.FacultyEdit.Size = New System.Drawing.Size(837, 22)
        Me.FacultyEdit.TabIndex = 261
        Me.FacultyEdit.ToolTip = "Чтобы очистить поле, нажмите delete"
        '
        'btnFacultyEdit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnFacultyEdit, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnFacultyEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFacultyEdit.Image = CType(resources.GetObject("btnFacultyEdit.Image"), System.Drawing.Image)
        Me.btnFacultyEdit.Location = New System.Drawing.Point(1010, 99)
        Me.btnFacultyEdit.Name = "btnFacultyEdit"
        Me.btnFacultyEdit.Size = New System.Drawing.Size(25, 24)
        Me.btnFacultyEdit.TabIndex = 272
        Me.btnFacultyEdit.UseVisualStyleBackColor = True
        '
        'btnInstituteEdit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnInstituteEdit, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnInstituteEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstituteEdit.Image = CType(resources.GetObject("btnInstituteEdit.Image"), System.Drawing.Image)
        Me.btnInstituteEdit.Location = New System.Drawing.Point(1010, 7)
        Me.btnInstituteEdit.Name = "btnInstituteEdit"
        Me.btnInstituteEdit.Size = New System.Drawing.Size(25, 88)
        Me.btnInstituteEdit.TabIndex = 274
        Me.btnInstituteEdit.UseVisualStyleBackColor = True
        '
        'txtEduType
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.txtEduType, DevExpress.Utils.DefaultBoolean.[Default])
        Me.txtEduType.AutoSize = True
        Me.txtEduType.BackColor = System.Drawing.Color.Transparent
        Me.txtEduType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtEduType.Location = New System.Drawing.Point(6, 192)
        Me.txtEduType.Name = "txtEduType"
        Me.txtEduType.Size = New System.Drawing.Size(224, 17)
        Me.txtEduType.TabIndex = 292
        Me.txtEduType.Text = "АССИСТЕНТУРЫ-СТАЖИРОВКИ"
        Me.txtEduType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInstituteName
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblInstituteName, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblInstituteName.BackColor = System.Drawing.Color.Transparent
        Me.lblInstituteName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblInstituteName.ForeColor = System.Drawing.Color.Black
        Me.lblInstituteName.Location = New System.Drawing.Point(4, 10)
        Me.lblInstituteName.Name = "lblInstituteName"
        Me.lblInstituteName.Size = New System.Drawing.Size(174, 38)
        Me.lblInstituteName.TabIndex = 5
        Me.lblInstituteName.Text = "Образовательное учреждение (организация)"
        '
        'Panel10
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel10, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Panel10.Controls.Add(Me.GroupBoxOST)
        Me.Panel10.Controls.Add(Me.GroupBoxOdobreno)
        Me.Panel10.Location = New System.Drawing.Point(3, 1013)
        Me.Panel10.MinimumSize = New System.Drawing.Size(432, 158)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(432, 160)
        Me.Panel10.TabIndex = 287
        '
        'GroupBoxOST
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxOST, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxOST.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxOST.Controls.Add(Me.txtOSTRegNumEdit)
        Me.GroupBoxOST.Controls.Add(Me.OSTDateEdit)
        Me.GroupBoxOST.Controls.Add(Me.lblOSTDate)
        Me.GroupBoxOST.Controls.Add(Me.lblOSTRegNum)
        Me.GroupBoxOST.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxOST.Name = "GroupBoxOST"
        Me.GroupBoxOST.Size = New System.Drawing.Size(426, 48)
        Me.GroupBoxOST.TabIndex = 232
        Me.GroupBoxOST.TabStop = False
        Me.GroupBoxOST.Text = "Образовательный стандарт"
        '
        'txtOSTRegNumEdit
        '
        Me.txtOSTRegNumEdit.Location = New System.Drawing.Point(44, 18)
        Me.txtOSTRegNumEdit.Name = "txtOSTRegNumEdit"
        Me.txtOSTRegNumEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtOSTRegNumEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtOSTRegNumEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtOSTRegNumEdit.Properties.Appearance.Options.UseFont = True
        Me.txtOSTRegNumEdit.Properties.AutoHeight = False
        Me.txtOSTRegNumEdit.Size = New System.Drawing.Size(100, 23)
        Me.txtOSTRegNumEdit.TabIndex = 246
        '
        'OSTDateEdit
        '
        Me.OSTDateEdit.EditValue = New Date(CType(0, Long))
        Me.OSTDateEdit.Location = New System.Drawing.Point(274, 18)
        Me.OSTDateEdit.Name = "OSTDateEdit"
        Me.OSTDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.OSTDateEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.OSTDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.OSTDateEdit.Properties.Appearance.Options.UseBackColor = True
        Me.OSTDateEdit.Properties.Appearance.Options.UseFont = True
        Me.OSTDateEdit.Properties.AutoHeight = False
        Me.OSTDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.OSTDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.OSTDateEdit.Size = New System.Drawing.Size(144, 23)
        Me.OSTDateEdit.TabIndex = 242
        Me.OSTDateEdit.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'lblOSTDate
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblOSTDate, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblOSTDate.AutoSize = True
        Me.lblOSTDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblOSTDate.ForeColor = System.Drawing.Color.Black
        Me.lblOSTDate.Location = New System.Drawing.Point(150, 21)
        Me.lblOSTDate.Name = "lblOSTDate"
        Me.lblOSTDate.Size = New System.Drawing.Size(117, 15)
        Me.lblOSTDate.TabIndex = 203
        Me.lblOSTDate.Text = "Дата утверждения"
        '
        'lblOSTRegNum
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblOSTRegNum, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblOSTRegNum.AutoSize = True
        Me.lblOSTRegNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblOSTRegNum.ForeColor = System.Drawing.Color.Black
        Me.lblOSTRegNum.Location = New System.Drawing.Point(6, 21)
        Me.lblOSTRegNum.Name = "lblOSTRegNum"
        Me.lblOSTRegNum.Size = New System.Drawing.Size(19, 15)
        Me.lblOSTRegNum.TabIndex = 215
        Me.lblOSTRegNum.Text = "№"
        '
        'GroupBoxOdobreno
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxOdobreno, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxOdobreno.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxOdobreno.Controls.Add(Me.RatifChangeDateEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvDateChange)
        Me.GroupBoxOdobreno.Controls.Add(Me.txtRatifProtokolChangeEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblChangeRatif)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvProtokolChange)
        Me.GroupBoxOdobreno.Controls.Add(Me.txtRatif)
        Me.GroupBoxOdobreno.Controls.Add(Me.txtRatifProtokolEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.RatifDateEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.btnWhoRatifEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvProtokol)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvDate)
        Me.GroupBoxOdobreno.Location = New System.Drawing.Point(3, 54)
        Me.GroupBoxOdobreno.Name = "GroupBoxOdobreno"
        Me.GroupBoxOdobreno.Size = New System.Drawing.Size(426, 104)
        Me.GroupBoxOdobreno.TabIndex = 214
        Me.GroupBoxOdobreno.TabStop = False
        Me.GroupBoxOdobreno.Text = "ПЛАН ОДОБРЕН"
        '
        'RatifChangeDateEdit
        '
        Me.RatifChangeDateEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RatifChangeDateEdit.EditValue = New Date(2023, 11, 21, 0, 0, 0, 0)
        Me.RatifChangeDateEdit.Location = New System.Drawing.Point(272, 119)
        Me.RatifChangeDateEdit.Name = "RatifChangeDateEdit"
        Me.RatifChangeDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.RatifChangeDateEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RatifChangeDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RatifChangeDateEdit.Properties.Appearance.Options.UseBackColor = True
        Me.RatifChangeDateEdit.Properties.Appearance.Options.UseFont = True
        Me.RatifChangeDateEdit.Properties.AutoHeight = False
        Me.RatifChangeDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RatifChangeDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RatifChangeDateEdit.Size = New System.Drawing.Size(146, 23)
        Me.RatifChangeDateEdit.TabIndex = 260
        Me.RatifChangeDateEdit.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        Me.RatifChangeDateEdit.Visible = False
        '
        'lblUtvDateChange
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblUtvDateChange, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblUtvDateChange.AutoSize = True
        Me.lblUtvDateChange.Location = New System.Drawing.Point(228, 122)
        Me.lblUtvDateChange.Name = "lblUtvDateChange"
        Me.lblUtvDateChange.Size = New System.Drawing.Size(37, 15)
        Me.lblUtvDateChange.TabIndex = 259
        Me.lblUtvDateChange.Text = "Дата"
        Me.lblUtvDateChange.Visible = False
        '
        'txtRatifProtokolChangeEdit
        '
        Me.txtRatifProtokolChangeEdit.Location = New System.Drawing.Point(96, 119)
        Me.txtRatifProtokolChangeEdit.Name = "txtRatifProtokolChangeEdit"
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.Options.UseFont = True
        Me.txtRatifProtokolChangeEdit.Properties.AutoHeight = False
        Me.txtRatifProtokolChangeEdit.Size = New System.Drawing.Size(100, 23)
        Me.txtRatifProtokolChangeEdit.TabIndex = 258
        Me.txtRatifProtokolChangeEdit.Visible = False
        '
        'lblChangeRatif
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblChangeRatif, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblChangeRatif.AutoSize = True
        Me.lblChangeRatif.Location = New System.Drawing.Point(6, 97)
        Me.lblChangeRatif.Name = "lblChangeRatif"
        Me.lblChangeRatif.Size = New System.Drawing.Size(169, 15)
        Me.lblChangeRatif.TabIndex = 257
        Me.lblChangeRatif.Text = "с принятыми изменениями:"
        Me.lblChangeRatif.Visible = False
        '
        'lblUtvProtokolChange
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblUtvProtokolChange, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblUtvProtokolChange.AutoSize = True
        Me.lblUtvProtokolChange.Location = New System.Drawing.Point(6, 122)
        Me.lblUtvProtokolChange.Name = "lblUtvProtokolChange"
        Me.lblUtvProtokolChange.Size = New System.Drawing.Size(84, 15)
        Me.lblUtvProtokolChange.TabIndex = 256
        Me.lblUtvProtokolChange.Text = "№ протокола"
        Me.lblUtvProtokolChange.Visible = False
        '
        'txtRatif
        '
        Me.txtRatif.EditValue = ""
        Me.txtRatif.Location = New System.Drawing.Point(5, 17)
        Me.txtRatif.Name = "txtRatif"
        Me.txtRatif.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRatif.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtRatif.Properties.Appearance.Options.UseBackColor = True
        Me.txtRatif.Properties.Appearance.Options.UseFont = True
        Me.txtRatif.Properties.MaxLength = 1000
        Me.txtRatif.Size = New System.Drawing.Size(379, 43)
        Me.txtRatif.TabIndex = 255
        '
        'txtRatifProtokolEdit
        '
        Me.txtRatifProtokolEdit.Location = New System.Drawing.Point(96, 71)
        Me.txtRatifProtokolEdit.Name = "txtRatifProtokolEdit"
        Me.txtRatifProtokolEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRatifProtokolEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtRatifProtokolEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtRatifProtokolEdit.Properties.Appearance.Options.UseFont = True
        Me.txtRatifProtokolEdit.Properties.AutoHeight = False
        Me.txtRatifProtokolEdit.Size = New System.Drawing.Size(100, 23)
        Me.txtRatifProtokolEdit.TabIndex = 245
        '
        'RatifDateEdit
        '
        Me.RatifDateEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RatifDateEdit.EditValue = New Date(CType(0, Long))
        Me.RatifDateEdit.Location = New System.Drawing.Point(272, 69)
        Me.RatifDateEdit.Name = "RatifDateEdit"
        Me.RatifDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.RatifDateEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RatifDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RatifDateEdit.Properties.Appearance.Options.UseBackColor = True
        Me.RatifDateEdit.Properties.Appearance.Options.UseFont = True
        Me.RatifDateEdit.Properties.AutoHeight = False
        Me.RatifDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RatifDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RatifDateEdit.Size = New System.Drawing.Size(146, 23)
        Me.RatifDateEdit.TabIndex = 244
        Me.RatifDateEdit.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'lblUtvProtokol
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblUtvProtokol, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblUtvProtokol.AutoSize = True
        Me.lblUtvProtokol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblUtvProtokol.Location = New System.Drawing.Point(6, 72)
        Me.lblUtvProtokol.Name = "lblUtvProtokol"
        Me.lblUtvProtokol.Size = New System.Drawing.Size(84, 15)
        Me.lblUtvProtokol.TabIndex = 20
        Me.lblUtvProtokol.Text = "№ протокола"
        '
        'lblUtvDate
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblUtvDate, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblUtvDate.AutoSize = True
        Me.lblUtvDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblUtvDate.Location = New System.Drawing.Point(228, 72)
        Me.lblUtvDate.Name = "lblUtvDate"
        Me.lblUtvDate.Size = New System.Drawing.Size(37, 15)
        Me.lblUtvDate.TabIndex = 18
        Me.lblUtvDate.Text = "Дата"
        '
        'gcVD
        '
        Me.tlpTitle.SetColumnSpan(Me.gcVD, 2)
        Me.gcVD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcVD.Location = New System.Drawing.Point(3, 720)
        Me.gcVD.MainView = Me.gvVD
        Me.gcVD.MaximumSize = New System.Drawing.Size(1100, 0)
        Me.gcVD.MinimumSize = New System.Drawing.Size(800, 130)
        Me.gcVD.Name = "gcVD"
        Me.gcVD.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEditNameVD, Me.RepositoryItemCheckEditVD})
        Me.gcVD.Size = New System.Drawing.Size(1035, 130)
        Me.gcVD.TabIndex = 278
        Me.gcVD.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvVD})
        '
        'gvVD
        '
        Me.gvVD.Appearance.GroupRow.BackColor = System.Drawing.Color.Gainsboro
        Me.gvVD.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvVD.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.grIsSelectVDCol, Me.grTypeNameCol, Me.grMainVDCol, Me.grNameVDCol, Me.grCodeVD})
        Me.gvVD.GridControl = Me.gcVD
        Me.gvVD.GroupFormat = "[#image]{1} {2}"
        Me.gvVD.LevelIndent = 2
        Me.gvVD.Name = "gvVD"
        Me.gvVD.OptionsCustomization.AllowGroup = False
        Me.gvVD.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvVD.OptionsView.RowAutoHeight = True
        Me.gvVD.OptionsView.ShowGroupPanel = False
        Me.gvVD.OptionsView.ShowIndicator = False
        '
        'grIsSelectVDCol
        '
        Me.grIsSelectVDCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.grIsSelectVDCol.AppearanceCell.Options.UseBackColor = True
        Me.grIsSelectVDCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grIsSelectVDCol.AppearanceHeader.Options.UseFont = True
        Me.grIsSelectVDCol.AppearanceHeader.Options.UseTextOptions = True
        Me.grIsSelectVDCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grIsSelectVDCol.Caption = "+"
        Me.grIsSelectVDCol.ColumnEdit = Me.RepositoryItemCheckEditVD
        Me.grIsSelectVDCol.FieldName = "IsSelect"
        Me.grIsSelectVDCol.Name = "grIsSelectVDCol"
        Me.grIsSelectVDCol.OptionsColumn.FixedWidth = True
        Me.grIsSelectVDCol.Visible = True
        Me.grIsSelectVDCol.VisibleIndex = 0
        Me.grIsSelectVDCol.Width = 25
        '
        'grTypeNameCol
        '
        Me.grTypeNameCol.Caption = "Тип"
        Me.grTypeNameCol.FieldName = "TypeName"
        Me.grTypeNameCol.Name = "grTypeNameCol"
        '
        'grNameVDCol
        '
        Me.grNameVDCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.grNameVDCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grNameVDCol.AppearanceCell.Options.UseBackColor = True
        Me.grNameVDCol.AppearanceCell.Options.UseFont = True
        Me.grNameVDCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grNameVDCol.AppearanceHeader.Options.UseFont = True
        Me.grNameVDCol.Caption = "Наименование"
        Me.grNameVDCol.ColumnEdit = Me.RepositoryItemMemoEditNameVD
        Me.grNameVDCol.FieldName = "Name"
        Me.grNameVDCol.Name = "grNameVDCol"
        Me.grNameVDCol.Visible = True
        Me.grNameVDCol.VisibleIndex = 2
        Me.grNameVDCol.Width = 692
        '
        'RepositoryItemMemoEditNameVD
        '
        Me.RepositoryItemMemoEditNameVD.AcceptsReturn = False
        Me.RepositoryItemMemoEditNameVD.Name = "RepositoryItemMemoEditNameVD"
        '
        'grCodeVD
        '
        Me.grCodeVD.Caption = "КодВД"
        Me.grCodeVD.FieldName = "КодВидаДеятельности"
        Me.grCodeVD.Name = "grCodeVD"
        '
        'GroupBoxTitleSigns
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxTitleSigns, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxTitleSigns.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxTitleSigns.Controls.Add(Me.bEditPerson)
        Me.GroupBoxTitleSigns.Controls.Add(Me.GridControlSigns)
        Me.GroupBoxTitleSigns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxTitleSigns.Location = New System.Drawing.Point(436, 1013)
        Me.GroupBoxTitleSigns.MaximumSize = New System.Drawing.Size(1000, 158)
        Me.GroupBoxTitleSigns.MinimumSize = New System.Drawing.Size(400, 100)
        Me.GroupBoxTitleSigns.Name = "GroupBoxTitleSigns"
        Me.GroupBoxTitleSigns.Size = New System.Drawing.Size(602, 158)
        Me.GroupBoxTitleSigns.TabIndex = 237
        Me.GroupBoxTitleSigns.TabStop = False
        Me.GroupBoxTitleSigns.Text = "УТВЕРЖДЕНО И СОГЛАСОВАНО"
        '
        'GridControlSigns
        '
        Me.GridControlSigns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlSigns.Location = New System.Drawing.Point(3, 17)
        Me.GridControlSigns.MainView = Me.GridSigns
        Me.GridControlSigns.Name = "GridControlSigns"
        Me.GridControlSigns.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit3, Me.RepositoryItemLookUpEditFIO, Me.RepositoryItemLookUpEditDolgn, Me.RepositoryItemMemoEdit6, Me.RepositoryItemLookUpEditZvan, Me.RepositoryItemLookUpEdit5, Me.RepositoryItemDateEdit1})
        Me.GridControlSigns.Size = New System.Drawing.Size(596, 138)
        Me.GridControlSigns.TabIndex = 279
        Me.GridControlSigns.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridSigns})
        '
        'GridSigns
        '
        Me.GridSigns.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clPrint, Me.clApprove, Me.clPost, Me.clFIO, Me.clZvan, Me.clOrg, Me.clDateUtv, Me.clNumOrder, Me.clDateUtvChange, Me.clNumOrderChange})
        Me.GridSigns.GridControl = Me.GridControlSigns
        Me.GridSigns.Name = "GridSigns"
        Me.GridSigns.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.GridSigns.OptionsFilter.AllowFilterEditor = False
        Me.GridSigns.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridSigns.OptionsView.RowAutoHeight = True
        Me.GridSigns.OptionsView.ShowGroupPanel = False
        Me.GridSigns.OptionsView.ShowIndicator = False
        '
        'clPrint
        '
        Me.clPrint.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.clPrint.AppearanceCell.Options.UseBackColor = True
        Me.clPrint.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clPrint.AppearanceHeader.Options.UseFont = True
        Me.clPrint.AppearanceHeader.Options.UseTextOptions = True
        Me.clPrint.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPrint.Caption = "Печать"
        Me.clPrint.ColumnEdit = Me.RepositoryItemCheckEdit3
        Me.clPrint.FieldName = "Активный"
        Me.clPrint.Name = "clPrint"
        Me.clPrint.OptionsColumn.FixedWidth = True
        Me.clPrint.Visible = True
        Me.clPrint.VisibleIndex = 0
        Me.clPrint.Width = 50
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'clApprove
        '
        Me.clApprove.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clApprove.AppearanceCell.Options.UseBackColor = True
        Me.clApprove.AppearanceCell.Options.UseTextOptions = True
        Me.clApprove.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clApprove.AppearanceHeader.Options.UseTextOptions = True
        Me.clApprove.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clApprove.Caption = "Утвердил"
        Me.clApprove.ColumnEdit = Me.RepositoryItemCheckEdit3
        Me.clApprove.FieldName = "Утвердил"
        Me.clApprove.Name = "clApprove"
        Me.clApprove.OptionsColumn.FixedWidth = True
        Me.clApprove.Visible = True
        Me.clApprove.VisibleIndex = 1
        Me.clApprove.Width = 70
        '
        'clPost
        '
        Me.clPost.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clPost.AppearanceCell.Options.UseBackColor = True
        Me.clPost.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clPost.AppearanceHeader.Options.UseFont = True
        Me.clPost.Caption = "Должность"
        Me.clPost.ColumnEdit = Me.RepositoryItemLookUpEditDolgn
        Me.clPost.FieldName = "КодДолжЛица"
        Me.clPost.MinWidth = 175
        Me.clPost.Name = "clPost"
        Me.clPost.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clPost.OptionsColumn.FixedWidth = True
        Me.clPost.OptionsFilter.AllowAutoFilter = False
        Me.clPost.OptionsFilter.AllowFilter = False
        Me.clPost.Visible = True
        Me.clPost.VisibleIndex = 2
        Me.clPost.Width = 200
        '
        'RepositoryItemLookUpEditDolgn
        '
        Me.RepositoryItemLookUpEditDolgn.AutoHeight = False
        Me.RepositoryItemLookUpEditDolgn.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditDolgn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditDolgn.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Звание", "Звание", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Организация", "Организация", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEditDolgn.Name = "RepositoryItemLookUpEditDolgn"
        Me.RepositoryItemLookUpEditDolgn.NullText = ""
        Me.RepositoryItemLookUpEditDolgn.NullValuePrompt = "[добавить]"
        Me.RepositoryItemLookUpEditDolgn.NullValuePromptShowForEmptyValue = True
        Me.RepositoryItemLookUpEditDolgn.ShowFooter = False
        Me.RepositoryItemLookUpEditDolgn.ShowHeader = False
        Me.RepositoryItemLookUpEditDolgn.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'clFIO
        '
        Me.clFIO.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clFIO.AppearanceCell.Options.UseBackColor = True
        Me.clFIO.Caption = "ФИО"
        Me.clFIO.ColumnEdit = Me.RepositoryItemLookUpEditFIO
        Me.clFIO.FieldName = "КодДолжЛица"
        Me.clFIO.MinWidth = 175
        Me.clFIO.Name = "clFIO"
        Me.clFIO.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clFIO.OptionsFilter.AllowAutoFilter = False
        Me.clFIO.OptionsFilter.AllowFilter = False
        Me.clFIO.Visible = True
        Me.clFIO.VisibleIndex = 3
        Me.clFIO.Width = 175
        '
        'RepositoryItemLookUpEditFIO
        '
        Me.RepositoryItemLookUpEditFIO.AutoHeight = False
        Me.RepositoryItemLookUpEditFIO.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditFIO.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditFIO.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Звание", "Звание", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Организация", "Организация", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEditFIO.Name = "RepositoryItemLookUpEditFIO"
        Me.RepositoryItemLookUpEditFIO.NullText = ""
        Me.RepositoryItemLookUpEditFIO.NullValuePrompt = "[добавить]"
        Me.RepositoryItemLookUpEditFIO.NullValuePromptShowForEmptyValue = True
        Me.RepositoryItemLookUpEditFIO.ShowFooter = False
        Me.RepositoryItemLookUpEditFIO.ShowHeader = False
        Me.RepositoryItemLookUpEditFIO.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'clZvan
        '
        Me.clZvan.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clZvan.AppearanceCell.Options.UseBackColor = True
        Me.clZvan.Caption = "Звание"
        Me.clZvan.ColumnEdit = Me.RepositoryItemLookUpEditZvan
        Me.clZvan.FieldName = "КодДолжЛица"
        Me.clZvan.Name = "clZvan"
        Me.clZvan.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clZvan.OptionsColumn.FixedWidth = True
        Me.clZvan.Visible = True
        Me.clZvan.VisibleIndex = 4
        Me.clZvan.Width = 100
        '
        'RepositoryItemLookUpEditZvan
        '
        Me.RepositoryItemLookUpEditZvan.AutoHeight = False
        Me.RepositoryItemLookUpEditZvan.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditZvan.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditZvan.Name = "RepositoryItemLookUpEditZvan"
        Me.RepositoryItemLookUpEditZvan.NullText = ""
        Me.RepositoryItemLookUpEditZvan.ShowFooter = False
        Me.RepositoryItemLookUpEditZvan.ShowHeader = False
        '
        'clOrg
        '
        Me.clOrg.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clOrg.AppearanceCell.Options.UseBackColor = True
        Me.clOrg.AppearanceCell.Options.UseTextOptions = True
        Me.clOrg.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.clOrg.Caption = "Организация"
        Me.clOrg.FieldName = "Организация"
        Me.clOrg.Name = "clOrg"
        Me.clOrg.OptionsColumn.AllowEdit = False
        Me.clOrg.OptionsColumn.FixedWidth = True
        Me.clOrg.Visible = True
        Me.clOrg.VisibleIndex = 5
        Me.clOrg.Width = 200
        '
        'clDateUtv
        '
        Me.clDateUtv.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clDateUtv.AppearanceCell.Options.UseBackColor = True
        Me.clDateUtv.AppearanceCell.Options.UseTextOptions = True
        Me.clDateUtv.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDateUtv.AppearanceHeader.Options.UseTextOptions = True
        Me.clDateUtv.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDateUtv.Caption = "Дата утверждения"
        Me.clDateUtv.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.clDateUtv.FieldName = "Дата"
        Me.clDateUtv.Name = "clDateUtv"
        Me.clDateUtv.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clDateUtv.OptionsColumn.FixedWidth = True
        Me.clDateUtv.Visible = True
        Me.clDateUtv.VisibleIndex = 6
        Me.clDateUtv.Width = 106
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'clNumOrder
        '
        Me.clNumOrder.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clNumOrder.AppearanceCell.Options.UseBackColor = True
        Me.clNumOrder.AppearanceCell.Options.UseTextOptions = True
        Me.clNumOrder.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clNumOrder.AppearanceHeader.Options.UseTextOptions = True
        Me.clNumOrder.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clNumOrder.Caption = "Номер приказа"
        Me.clNumOrder.FieldName = "НомерПриказа"
        Me.clNumOrder.Name = "clNumOrder"
        Me.clNumOrder.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clNumOrder.OptionsColumn.FixedWidth = True
        Me.clNumOrder.Visible = True
        Me.clNumOrder.VisibleIndex = 7
        Me.clNumOrder.Width = 83
        '
        'clDateUtvChange
        '
        Me.clDateUtvChange.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clDateUtvChange.AppearanceCell.Options.UseBackColor = True
        Me.clDateUtvChange.AppearanceCell.Options.UseTextOptions = True
        Me.clDateUtvChange.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDateUtvChange.AppearanceHeader.Options.UseTextOptions = True
        Me.clDateUtvChange.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDateUtvChange.Caption = "Дата изменения"
        Me.clDateUtvChange.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.clDateUtvChange.FieldName = "ДатаИзм"
        Me.clDateUtvChange.Name = "clDateUtvChange"
        Me.clDateUtvChange.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clDateUtvChange.OptionsColumn.FixedWidth = True
        Me.clDateUtvChange.Visible = True
        Me.clDateUtvChange.VisibleIndex = 8
        Me.clDateUtvChange.Width = 106
        '
        'clNumOrderChange
        '
        Me.clNumOrderChange.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.clNumOrderChange.AppearanceCell.Options.UseBackColor = True
        Me.clNumOrderChange.AppearanceCell.Options.UseTextOptions = True
        Me.clNumOrderChange.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clNumOrderChange.AppearanceHeader.Options.UseTextOptions = True
        Me.clNumOrderChange.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clNumOrderChange.Caption = "Номер приказа изм."
        Me.clNumOrderChange.FieldName = "НомерПриказаИзм"
        Me.clNumOrderChange.Name = "clNumOrderChange"
        Me.clNumOrderChange.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.clNumOrderChange.OptionsColumn.FixedWidth = True
        Me.clNumOrderChange.Visible = True
        Me.clNumOrderChange.VisibleIndex = 9
        Me.clNumOrderChange.Width = 110
        '
        'RepositoryItemMemoEdit6
        '
        Me.RepositoryItemMemoEdit6.Name = "RepositoryItemMemoEdit6"
        '
        'RepositoryItemLookUpEdit5
        '
        Me.RepositoryItemLookUpEdit5.AutoHeight = False
        Me.RepositoryItemLookUpEdit5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit5.Name = "RepositoryItemLookUpEdit5"
        Me.RepositoryItemLookUpEdit5.NullText = ""
        '
        'panelPSmenu
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.panelPSmenu, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tlpTitle.SetColumnSpan(Me.panelPSmenu, 2)
        Me.panelPSmenu.Controls.Add(Me.btnPSedit)
        Me.panelPSmenu.Controls.Add(Me.linkPS)
        Me.panelPSmenu.Location = New System.Drawing.Point(0, 853)
        Me.panelPSmenu.Margin = New System.Windows.Forms.Padding(0)
        Me.panelPSmenu.Name = "panelPSmenu"
        Me.panelPSmenu.Size = New System.Drawing.Size(1035, 20)
        Me.panelPSmenu.TabIndex = 292
        '
        'btnPSedit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnPSedit, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnPSedit.Image = CType(resources.GetObject("btnPSedit.Image"), System.Drawing.Image)
        Me.btnPSedit.Location = New System.Drawing.Point(31, 0)
        Me.btnPSedit.Name = "btnPSedit"
        Me.btnPSedit.Size = New System.Drawing.Size(20, 20)
        Me.btnPSedit.TabIndex = 291
        Me.btnPSedit.UseVisualStyleBackColor = True
        Me.btnPSedit.Visible = False
        '
        'linkPS
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.linkPS, DevExpress.Utils.DefaultBoolean.[Default])
        Me.linkPS.AutoSize = True
        Me.linkPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.linkPS.Image = CType(resources.GetObject("linkPS.Image"), System.Drawing.Image)
        Me.linkPS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.linkPS.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.linkPS.Location = New System.Drawing.Point(4, 3)
        Me.linkPS.Name = "linkPS"
        Me.linkPS.Size = New System.Drawing.Size(631, 15)
        Me.linkPS.TabIndex = 290
        Me.linkPS.TabStop = True
        Me.linkPS.Text = "     Области и(или) сферы профессиональной деятельности. Профессиональные стандарты" & _
    ""
        '
        'GroupBoxQualifSO
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.GroupBoxQualifSO, DevExpress.Utils.DefaultBoolean.[Default])
        Me.GroupBoxQualifSO.BackColor = System.Drawing.Color.Transparent
        Me.tlpTitle.SetColumnSpan(Me.GroupBoxQualifSO, 2)
        Me.GroupBoxQualifSO.Controls.Add(Me.QualifEdit)
        Me.GroupBoxQualifSO.Controls.Add(Me.txtSrokO)
        Me.GroupBoxQualifSO.Controls.Add(Me.lblQualifName)
        Me.GroupBoxQualifSO.Controls.Add(Me.lblSO)
        Me.GroupBoxQualifSO.Controls.Add(Me.btnSrokOEdit)
        Me.GroupBoxQualifSO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxQualifSO.Location = New System.Drawing.Point(3, 640)
        Me.GroupBoxQualifSO.MaximumSize = New System.Drawing.Size(1100, 0)
        Me.GroupBoxQualifSO.MinimumSize = New System.Drawing.Size(0, 54)
        Me.GroupBoxQualifSO.Name = "GroupBoxQualifSO"
        Me.GroupBoxQualifSO.Size = New System.Drawing.Size(1035, 54)
        Me.GroupBoxQualifSO.TabIndex = 231
        Me.GroupBoxQualifSO.TabStop = False
        '
        'QualifEdit
        '
        Me.QualifEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QualifEdit.EditValue = ""
        Me.QualifEdit.Location = New System.Drawing.Point(7, 26)
        Me.QualifEdit.Name = "QualifEdit"
        Me.QualifEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.QualifEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.QualifEdit.Properties.Appearance.Options.UseBackColor = True
        Me.QualifEdit.Properties.Appearance.Options.UseFont = True
        Me.QualifEdit.Size = New System.Drawing.Size(799, 22)
        Me.QualifEdit.TabIndex = 241
        '
        'txtSrokO
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.txtSrokO, DevExpress.Utils.DefaultBoolean.[Default])
        Me.txtSrokO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSrokO.BackColor = System.Drawing.Color.Gainsboro
        Me.txtSrokO.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSrokO.ForeColor = System.Drawing.Color.White
        Me.txtSrokO.Location = New System.Drawing.Point(812, 26)
        Me.txtSrokO.Name = "txtSrokO"
        Me.txtSrokO.Size = New System.Drawing.Size(187, 22)
        Me.txtSrokO.TabIndex = 240
        Me.txtSrokO.Text = "#г ##м"
        Me.txtSrokO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblQualifName
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblQualifName, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblQualifName.AutoSize = True
        Me.lblQualifName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblQualifName.ForeColor = System.Drawing.Color.Black
        Me.lblQualifName.Location = New System.Drawing.Point(4, 8)
        Me.lblQualifName.Name = "lblQualifName"
        Me.lblQualifName.Size = New System.Drawing.Size(95, 15)
        Me.lblQualifName.TabIndex = 214
        Me.lblQualifName.Text = "Квалификация"
        '
        'lblSO
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblSO, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblSO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSO.AutoSize = True
        Me.lblSO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSO.ForeColor = System.Drawing.Color.Black
        Me.lblSO.Location = New System.Drawing.Point(812, 8)
        Me.lblSO.Name = "lblSO"
        Me.lblSO.Size = New System.Drawing.Size(177, 15)
        Me.lblSO.TabIndex = 209
        Me.lblSO.Text = "Срок получения образования"
        '
        'btnSrokOEdit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnSrokOEdit, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnSrokOEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSrokOEdit.Image = CType(resources.GetObject("btnSrokOEdit.Image"), System.Drawing.Image)
        Me.btnSrokOEdit.Location = New System.Drawing.Point(1000, 25)
        Me.btnSrokOEdit.Name = "btnSrokOEdit"
        Me.btnSrokOEdit.Size = New System.Drawing.Size(29, 25)
        Me.btnSrokOEdit.TabIndex = 213
        Me.btnSrokOEdit.UseVisualStyleBackColor = True
        '
        'pRequisite
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.pRequisite, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tlpTitle.SetColumnSpan(Me.pRequisite, 2)
        Me.pRequisite.Controls.Add(Me.mSpecNameEdit)
        Me.pRequisite.Controls.Add(Me.lblSpec)
        Me.pRequisite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pRequisite.Location = New System.Drawing.Point(3, 383)
        Me.pRequisite.Name = "pRequisite"
        Me.pRequisite.Size = New System.Drawing.Size(1035, 85)
        Me.pRequisite.TabIndex = 294

    End Sub

End Class
