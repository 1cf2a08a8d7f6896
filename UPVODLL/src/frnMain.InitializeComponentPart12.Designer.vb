Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Dim DXmodificatorTooltip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.clPS_Doc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Doc.Caption = " Зарегистрировано в Минюст"
        Me.clPS_Doc.FieldName = "ДокМинЮст"
        Me.clPS_Doc.Name = "clPS_Doc"
        Me.clPS_Doc.OptionsColumn.AllowEdit = False
        Me.clPS_Doc.OptionsColumn.FixedWidth = True
        Me.clPS_Doc.Visible = True
        Me.clPS_Doc.VisibleIndex = 3
        Me.clPS_Doc.Width = 160
        '
        'clPS_Date
        '
        Me.clPS_Date.AppearanceCell.Options.UseTextOptions = True
        Me.clPS_Date.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Date.AppearanceHeader.Options.UseTextOptions = True
        Me.clPS_Date.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPS_Date.Caption = "Дата"
        Me.clPS_Date.FieldName = "Дата"
        Me.clPS_Date.Name = "clPS_Date"
        Me.clPS_Date.OptionsColumn.AllowEdit = False
        Me.clPS_Date.OptionsColumn.FixedWidth = True
        Me.clPS_Date.OptionsColumn.ReadOnly = True
        Me.clPS_Date.Width = 107
        '
        'panelMilmenu
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.panelMilmenu, DevExpress.Utils.DefaultBoolean.[True])
        Me.tlpTitle.SetColumnSpan(Me.panelMilmenu, 2)
        Me.panelMilmenu.Controls.Add(Me.linkMil)
        Me.panelMilmenu.Location = New System.Drawing.Point(0, 471)
        Me.panelMilmenu.Margin = New System.Windows.Forms.Padding(0)
        Me.panelMilmenu.Name = "panelMilmenu"
        Me.panelMilmenu.Size = New System.Drawing.Size(1035, 20)
        Me.panelMilmenu.TabIndex = 295
        Me.panelMilmenu.Visible = False
        '
        'linkMil
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.linkMil, DevExpress.Utils.DefaultBoolean.[True])
        Me.linkMil.AutoSize = True
        Me.linkMil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.linkMil.Image = CType(resources.GetObject("linkMil.Image"), System.Drawing.Image)
        Me.linkMil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.linkMil.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.linkMil.Location = New System.Drawing.Point(3, 3)
        Me.linkMil.Name = "linkMil"
        Me.linkMil.Size = New System.Drawing.Size(566, 15)
        Me.linkMil.TabIndex = 290
        Me.linkMil.TabStop = True
        Me.linkMil.Text = "      Военная специальность/Военная специализация/Предназначение выпускников"
        '
        'PanelInfo
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.PanelInfo, DevExpress.Utils.DefaultBoolean.[True])
        Me.tlpTitle.SetColumnSpan(Me.PanelInfo, 2)
        Me.PanelInfo.Controls.Add(Me.PanelYears)
        Me.PanelInfo.Controls.Add(Me.bAddProfile)
        Me.PanelInfo.Controls.Add(Me.txtProfile)
        Me.PanelInfo.Controls.Add(Me.lblSpecCode)
        Me.PanelInfo.Controls.Add(Me.btnSpecEdit)
        Me.PanelInfo.Controls.Add(Me.Label12)
        Me.PanelInfo.Controls.Add(Me.FormTypeEdit)
        Me.PanelInfo.Controls.Add(Me.SpecCodeEdit)
        Me.PanelInfo.Controls.Add(Me.lblProgram)
        Me.PanelInfo.Controls.Add(Me.ProgramEdit)
        Me.PanelInfo.Controls.Add(Me.txtSpecCode2)
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfo.Location = New System.Drawing.Point(3, 283)
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Size = New System.Drawing.Size(1035, 94)
        Me.PanelInfo.TabIndex = 285
        '
        'PanelYears
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.PanelYears, DevExpress.Utils.DefaultBoolean.[True])
        Me.PanelYears.Controls.Add(Me.Label1)
        Me.PanelYears.Controls.Add(Me.txtUchYearEdit)
        Me.PanelYears.Controls.Add(Me.Label6)
        Me.PanelYears.Controls.Add(Me.txtYearBeginEdit)
        Me.PanelYears.Location = New System.Drawing.Point(311, 5)
        Me.PanelYears.Name = "PanelYears"
        Me.PanelYears.Size = New System.Drawing.Size(588, 27)
        Me.PanelYears.TabIndex = 288
        '
        'Label1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label1, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(2, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(259, 15)
        Me.Label1.TabIndex = 267
        Me.Label1.Text = "Год начала подготовки (по учебному плану)"
        '
        'txtUchYearEdit
        '
        Me.txtUchYearEdit.EditValue = ""
        Me.txtUchYearEdit.Location = New System.Drawing.Point(454, 3)
        Me.txtUchYearEdit.Name = "txtUchYearEdit"
        Me.txtUchYearEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtUchYearEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtUchYearEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtUchYearEdit.Properties.Appearance.Options.UseFont = True
        Me.txtUchYearEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.txtUchYearEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtUchYearEdit.Properties.Mask.EditMask = "([12][0-9][0-9][0-9])-([12][0-9][0-9][0-9])"
        Me.txtUchYearEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtUchYearEdit.Properties.MaxLength = 9
        Me.txtUchYearEdit.Size = New System.Drawing.Size(125, 20)
        Me.txtUchYearEdit.TabIndex = 270
        '
        'Label6
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label6, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(368, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 15)
        Me.Label6.TabIndex = 269
        Me.Label6.Text = "Учебный год"
        '
        'txtYearBeginEdit
        '
        Me.txtYearBeginEdit.Location = New System.Drawing.Point(268, 3)
        Me.txtYearBeginEdit.Name = "txtYearBeginEdit"
        Me.txtYearBeginEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtYearBeginEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtYearBeginEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtYearBeginEdit.Properties.Appearance.Options.UseFont = True
        Me.txtYearBeginEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.txtYearBeginEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtYearBeginEdit.Properties.Mask.EditMask = "([12][0-9][0-9][0-9])"
        Me.txtYearBeginEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtYearBeginEdit.Properties.MaxLength = 4
        Me.txtYearBeginEdit.Size = New System.Drawing.Size(94, 20)
        Me.txtYearBeginEdit.TabIndex = 268
        '
        'txtProfile
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.txtProfile, DevExpress.Utils.DefaultBoolean.[True])
        Me.txtProfile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtProfile.Location = New System.Drawing.Point(41, 69)
        Me.txtProfile.Name = "txtProfile"
        Me.txtProfile.ReadOnly = True
        Me.txtProfile.Size = New System.Drawing.Size(849, 21)
        Me.txtProfile.TabIndex = 286
        Me.DefaultToolTipController1.SetToolTip(Me.txtProfile, resources.GetString("txtProfile.ToolTip"))
        '
        'lblSpecCode
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblSpecCode, DevExpress.Utils.DefaultBoolean.[True])
        Me.lblSpecCode.AutoSize = True
        Me.lblSpecCode.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSpecCode.ForeColor = System.Drawing.Color.Black
        Me.lblSpecCode.Location = New System.Drawing.Point(3, 41)
        Me.lblSpecCode.Name = "lblSpecCode"
        Me.lblSpecCode.Size = New System.Drawing.Size(109, 15)
        Me.lblSpecCode.TabIndex = 8
        Me.lblSpecCode.Text = "Код направления"
        '
        'btnSpecEdit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnSpecEdit, DevExpress.Utils.DefaultBoolean.[True])
        Me.btnSpecEdit.Image = CType(resources.GetObject("btnSpecEdit.Image"), System.Drawing.Image)
        Me.btnSpecEdit.Location = New System.Drawing.Point(128, 35)
        Me.btnSpecEdit.Name = "btnSpecEdit"
        Me.btnSpecEdit.Size = New System.Drawing.Size(29, 26)
        Me.btnSpecEdit.TabIndex = 202
        Me.DefaultToolTipController1.SetToolTip(Me.btnSpecEdit, "Выбрать код")
        Me.btnSpecEdit.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label12, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(3, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 15)
        Me.Label12.TabIndex = 243
        Me.Label12.Text = "Форма обучения"
        '
        'FormTypeEdit
        '
        Me.FormTypeEdit.Location = New System.Drawing.Point(128, 7)
        Me.FormTypeEdit.Name = "FormTypeEdit"
        Me.FormTypeEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.FormTypeEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormTypeEdit.Properties.Appearance.Options.UseBackColor = True
        Me.FormTypeEdit.Properties.Appearance.Options.UseFont = True
        Me.FormTypeEdit.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormTypeEdit.Properties.AppearanceDisabled.Options.UseFont = True
        Me.FormTypeEdit.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormTypeEdit.Properties.AppearanceDropDown.Options.UseFont = True
        Me.FormTypeEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.FormTypeEdit.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormTypeEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.FormTypeEdit.Properties.AppearanceFocused.Options.UseFont = True
        Me.FormTypeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.FormTypeEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 44, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФормаОбучения", "Форма обучения", 50, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.FormTypeEdit.Properties.DropDownRows = 3
        Me.FormTypeEdit.Properties.NullText = ""
        Me.FormTypeEdit.Properties.ShowFooter = False
        Me.FormTypeEdit.Properties.ShowHeader = False
        Me.FormTypeEdit.Properties.ValueMember = "Код"
        Me.FormTypeEdit.Size = New System.Drawing.Size(147, 22)
        Me.FormTypeEdit.TabIndex = 255
        Me.FormTypeEdit.ToolTip = "Чтобы очистить поле, нажмите delete"
        '
        'SpecCodeEdit
        '
        Me.SpecCodeEdit.Location = New System.Drawing.Point(158, 38)
        Me.SpecCodeEdit.Name = "SpecCodeEdit"
        Me.SpecCodeEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.SpecCodeEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.SpecCodeEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SpecCodeEdit.Properties.Appearance.Options.UseBackColor = True
        Me.SpecCodeEdit.Properties.Appearance.Options.UseFont = True
        Me.SpecCodeEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.SpecCodeEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SpecCodeEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.SpecCodeEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Шифр", "Шифр", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 600, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("NameSource", "Источник", 65, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("НомерДокумента", "№ док.", 60, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Center, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ДатаДокумента", "Дата док.", 85, DevExpress.Utils.FormatType.DateTime, "d", True, DevExpress.Utils.HorzAlignment.Center, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.SpecCodeEdit.Properties.NullText = ""
        Me.SpecCodeEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.SpecCodeEdit.Properties.ValidateOnEnterKey = True
        Me.SpecCodeEdit.Size = New System.Drawing.Size(117, 22)
        Me.SpecCodeEdit.TabIndex = 263
        Me.SpecCodeEdit.ToolTip = "Чтобы применить значение, нажмите Enter или перейдите в другое поле" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Чтобы очистить поле, нажмите delete"
        '
        'lblProgram
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblProgram, DevExpress.Utils.DefaultBoolean.[True])
        Me.lblProgram.AutoSize = True
        Me.lblProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblProgram.Location = New System.Drawing.Point(313, 41)
        Me.lblProgram.Name = "lblProgram"
        Me.lblProgram.Size = New System.Drawing.Size(144, 15)
        Me.lblProgram.TabIndex = 281
        Me.lblProgram.Text = "Программа подготовки"
        '
        'ProgramEdit
        '
        Me.ProgramEdit.Location = New System.Drawing.Point(463, 39)
        Me.ProgramEdit.Name = "ProgramEdit"
        Me.ProgramEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ProgramEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProgramEdit.Properties.Appearance.Options.UseBackColor = True
        Me.ProgramEdit.Properties.Appearance.Options.UseFont = True
        Me.ProgramEdit.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProgramEdit.Properties.AppearanceDisabled.Options.UseFont = True
        Me.ProgramEdit.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProgramEdit.Properties.AppearanceDropDown.Options.UseFont = True
        Me.ProgramEdit.Properties.AppearanceFocused.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ProgramEdit.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProgramEdit.Properties.AppearanceFocused.Options.UseBackColor = True
        Me.ProgramEdit.Properties.AppearanceFocused.Options.UseFont = True
        Me.ProgramEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.ProgramEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.ProgramEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 44, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", "Программа", 50, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.ProgramEdit.Properties.DropDownRows = 2
        Me.ProgramEdit.Properties.NullText = ""
        Me.ProgramEdit.Properties.ShowFooter = False
        Me.ProgramEdit.Properties.ShowHeader = False
        Me.ProgramEdit.Properties.ValueMember = "Код"
        Me.ProgramEdit.Size = New System.Drawing.Size(210, 22)
        Me.ProgramEdit.TabIndex = 280
        Me.ProgramEdit.ToolTip = "Чтобы очистить поле, нажмите delete"
        '
        'txtSpecCode2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.txtSpecCode2, DevExpress.Utils.DefaultBoolean.[True])
        Me.txtSpecCode2.BackColor = System.Drawing.Color.Gainsboro
        Me.txtSpecCode2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtSpecCode2.Location = New System.Drawing.Point(273, 38)
        Me.txtSpecCode2.Name = "txtSpecCode2"
        Me.txtSpecCode2.Size = New System.Drawing.Size(31, 22)
        Me.txtSpecCode2.TabIndex = 245
        Me.txtSpecCode2.Text = ".62"
        Me.txtSpecCode2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelVDmenu
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.panelVDmenu, DevExpress.Utils.DefaultBoolean.[True])
        Me.tlpTitle.SetColumnSpan(Me.panelVDmenu, 2)
        Me.panelVDmenu.Controls.Add(Me.btnAddModulesForVD)
        Me.panelVDmenu.Controls.Add(Me.btnVDedit)
        Me.panelVDmenu.Controls.Add(Me.linkVD)
        Me.panelVDmenu.Location = New System.Drawing.Point(0, 697)
        Me.panelVDmenu.Margin = New System.Windows.Forms.Padding(0)
        Me.panelVDmenu.Name = "panelVDmenu"
        Me.panelVDmenu.Size = New System.Drawing.Size(1035, 20)
        Me.panelVDmenu.TabIndex = 293
        '
        'btnVDedit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnVDedit, DevExpress.Utils.DefaultBoolean.[True])
        Me.btnVDedit.Image = CType(resources.GetObject("btnVDedit.Image"), System.Drawing.Image)
        Me.btnVDedit.Location = New System.Drawing.Point(31, 0)
        Me.btnVDedit.Name = "btnVDedit"
        Me.btnVDedit.Size = New System.Drawing.Size(20, 20)
        Me.btnVDedit.TabIndex = 291
        Me.btnVDedit.UseVisualStyleBackColor = True
        '
        'linkVD
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.linkVD, DevExpress.Utils.DefaultBoolean.[True])
        Me.linkVD.AutoSize = True
        Me.linkVD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.linkVD.Image = CType(resources.GetObject("linkVD.Image"), System.Drawing.Image)
        Me.linkVD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.linkVD.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.linkVD.Location = New System.Drawing.Point(3, 3)
        Me.linkVD.Name = "linkVD"
        Me.linkVD.Size = New System.Drawing.Size(323, 15)
        Me.linkVD.TabIndex = 290
        Me.linkVD.TabStop = True
        Me.linkVD.Text = "            Виды профессиональной деятельности"
        '
        'Panel9
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Panel9, DevExpress.Utils.DefaultBoolean.[True])
        Me.tlpTitle.SetColumnSpan(Me.Panel9, 2)
        Me.Panel9.Controls.Add(Me.txtEduTypeNew)
        Me.Panel9.Controls.Add(Me.cmbSOOProfile)
        Me.Panel9.Controls.Add(Me.lblSOOProfile)
        Me.Panel9.Controls.Add(Me.btnChangeRupHeader)
        Me.Panel9.Controls.Add(Me.BaseEdit)
        Me.Panel9.Controls.Add(Me.pStatus)
        Me.Panel9.Controls.Add(Me.lookMainInstitute)
        Me.Panel9.Controls.Add(Me.CheckBoxReducedSO)
        Me.Panel9.Controls.Add(Me.lblSokrBase)
        Me.Panel9.Controls.Add(Me.lblSubInstituteName)
        Me.Panel9.Controls.Add(Me.Label16)
        Me.Panel9.Controls.Add(Me.txtFIO)
        Me.Panel9.Controls.Add(Me.Label38)
        Me.Panel9.Controls.Add(Me.chkIndividPlan)
        Me.Panel9.Controls.Add(Me.lblFacType)
        Me.Panel9.Controls.Add(Me.btnKafEdit)
        Me.Panel9.Controls.Add(Me.CodeKafEdit)
        Me.Panel9.Controls.Add(Me.mKafedraEdit)
        Me.Panel9.Controls.Add(Me.InstituteNameEdit)
        Me.Panel9.Controls.Add(Me.FacultyEdit)
        Me.Panel9.Controls.Add(Me.btnFacultyEdit)
        Me.Panel9.Controls.Add(Me.btnInstituteEdit)
        Me.Panel9.Controls.Add(Me.txtEduType)
        Me.Panel9.Controls.Add(Me.LabelUPNameAsDoc)
        Me.Panel9.Controls.Add(Me.lblInstituteName)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(3, 3)
        Me.Panel9.MinimumSize = New System.Drawing.Size(800, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1035, 274)
        Me.Panel9.TabIndex = 287
        '
        'txtEduTypeNew
        '
        Me.txtEduTypeNew.EditValue = ""
        Me.txtEduTypeNew.Location = New System.Drawing.Point(224, 189)
        Me.txtEduTypeNew.Name = "txtEduTypeNew"
        Me.txtEduTypeNew.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtEduTypeNew.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtEduTypeNew.Properties.Appearance.Options.UseBackColor = True
        Me.txtEduTypeNew.Properties.Appearance.Options.UseFont = True
        Me.txtEduTypeNew.Size = New System.Drawing.Size(666, 22)
        Me.txtEduTypeNew.TabIndex = 242
        Me.txtEduTypeNew.Visible = False
        '
        'cmbSOOProfile
        '
        Me.cmbSOOProfile.Location = New System.Drawing.Point(410, 249)
        Me.cmbSOOProfile.MenuManager = Me.BarManagerMainMenu
        Me.cmbSOOProfile.Name = "cmbSOOProfile"
        Me.cmbSOOProfile.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.cmbSOOProfile.Properties.Appearance.Options.UseFont = True
        Me.cmbSOOProfile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.cmbSOOProfile.Size = New System.Drawing.Size(263, 22)
        Me.cmbSOOProfile.TabIndex = 291
        '
        'lblSOOProfile
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblSOOProfile, DevExpress.Utils.DefaultBoolean.[True])
        Me.lblSOOProfile.AutoSize = True
        Me.lblSOOProfile.Location = New System.Drawing.Point(313, 252)
        Me.lblSOOProfile.Name = "lblSOOProfile"
        Me.lblSOOProfile.Size = New System.Drawing.Size(91, 15)
        Me.lblSOOProfile.TabIndex = 290
        Me.lblSOOProfile.Text = "Профиль СОО"
        Me.lblSOOProfile.Visible = False
        '
        'btnChangeRupHeader
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnChangeRupHeader, DevExpress.Utils.DefaultBoolean.[True])
        Me.btnChangeRupHeader.Image = CType(resources.GetObject("btnChangeRupHeader.Image"), System.Drawing.Image)
        Me.btnChangeRupHeader.Location = New System.Drawing.Point(9, 166)
        Me.btnChangeRupHeader.Name = "btnChangeRupHeader"
        Me.btnChangeRupHeader.Size = New System.Drawing.Size(26, 23)
        Me.btnChangeRupHeader.TabIndex = 288
        Me.btnChangeRupHeader.UseVisualStyleBackColor = True
        Me.btnChangeRupHeader.Visible = False
        '
        'BaseEdit
        '
        Me.BaseEdit.Location = New System.Drawing.Point(65, 249)
        Me.BaseEdit.Name = "BaseEdit"
        Me.BaseEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BaseEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BaseEdit.Properties.Appearance.Options.UseBackColor = True
        Me.BaseEdit.Properties.Appearance.Options.UseFont = True
        Me.BaseEdit.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.BaseEdit.Properties.BestFitRowCount = 4
        Me.BaseEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.BaseEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", "Наименование", 50, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.BaseEdit.Properties.DropDownRows = 1
        Me.BaseEdit.Properties.NullText = ""
        Me.BaseEdit.Properties.ShowFooter = False
        Me.BaseEdit.Properties.ShowHeader = False
        Me.BaseEdit.Size = New System.Drawing.Size(210, 22)
        Me.BaseEdit.TabIndex = 271
        Me.BaseEdit.ToolTip = "Чтобы очистить поле, нажмите delete"
        '
        'pStatus
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.pStatus, DevExpress.Utils.DefaultBoolean.[True])
        Me.pStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pStatus.Controls.Add(Me.imcmbStatus)
        Me.pStatus.Controls.Add(Me.Label5)
        Me.pStatus.Location = New System.Drawing.Point(722, 169)
        Me.pStatus.Name = "pStatus"
        Me.pStatus.Size = New System.Drawing.Size(313, 26)
        Me.pStatus.TabIndex = 287
        '
        'imcmbStatus
        '
        Me.imcmbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imcmbStatus.Location = New System.Drawing.Point(86, 2)
        Me.imcmbStatus.MenuManager = Me.BarManagerMainMenu
        Me.imcmbStatus.Name = "imcmbStatus"
        Me.imcmbStatus.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.imcmbStatus.Properties.Appearance.Options.UseFont = True
        Me.imcmbStatus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.imcmbStatus.Size = New System.Drawing.Size(225, 22)
        Me.imcmbStatus.TabIndex = 285
        '
        'Label5
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label5, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(26, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 286
        Me.Label5.Text = "Статус"
        '
        'lookMainInstitute
        '
        Me.lookMainInstitute.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lookMainInstitute.Location = New System.Drawing.Point(167, 8)
        Me.lookMainInstitute.Name = "lookMainInstitute"
        Me.lookMainInstitute.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.lookMainInstitute.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lookMainInstitute.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookMainInstitute.Properties.Appearance.Options.UseBackColor = True
        Me.lookMainInstitute.Properties.Appearance.Options.UseFont = True
        Me.lookMainInstitute.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookMainInstitute.Properties.AppearanceDisabled.Options.UseFont = True
        Me.lookMainInstitute.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookMainInstitute.Properties.AppearanceDropDown.Options.UseFont = True
        Me.lookMainInstitute.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lookMainInstitute.Properties.AppearanceFocused.Options.UseFont = True
        Me.lookMainInstitute.Properties.AutoHeight = False
        Me.lookMainInstitute.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lookMainInstitute.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(8, DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lookMainInstitute.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код_филиала", "Код", 48, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Полное_название", "Наименование", 110, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.lookMainInstitute.Properties.DisplayMember = "Полное_название"
        Me.lookMainInstitute.Properties.NullText = ""
        Me.lookMainInstitute.Properties.NullValuePromptShowForEmptyValue = True
        Me.lookMainInstitute.Properties.ShowFooter = False
        Me.lookMainInstitute.Properties.ShowHeader = False
        Me.lookMainInstitute.Properties.ValueMember = "Код_филиала"
        Me.lookMainInstitute.Size = New System.Drawing.Size(837, 40)
        Me.lookMainInstitute.TabIndex = 284
        Me.lookMainInstitute.ToolTip = "Чтобы очистить поле, нажмите delete"
        '
        'CheckBoxReducedSO
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.CheckBoxReducedSO, DevExpress.Utils.DefaultBoolean.[True])
        Me.CheckBoxReducedSO.AutoSize = True
        Me.CheckBoxReducedSO.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxReducedSO.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.CheckBoxReducedSO.ForeColor = System.Drawing.Color.SlateGray
        Me.CheckBoxReducedSO.Location = New System.Drawing.Point(7, 220)
        Me.CheckBoxReducedSO.Name = "CheckBoxReducedSO"
        Me.CheckBoxReducedSO.Size = New System.Drawing.Size(173, 21)
        Me.CheckBoxReducedSO.TabIndex = 230
        Me.CheckBoxReducedSO.Text = "Ускоренное обучение"
        Me.CheckBoxReducedSO.UseVisualStyleBackColor = False
        '
        'lblSokrBase
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblSokrBase, DevExpress.Utils.DefaultBoolean.[True])
        Me.lblSokrBase.AutoSize = True
        Me.lblSokrBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblSokrBase.Location = New System.Drawing.Point(6, 252)
        Me.lblSokrBase.Name = "lblSokrBase"
        Me.lblSokrBase.Size = New System.Drawing.Size(53, 15)
        Me.lblSokrBase.TabIndex = 272
        Me.lblSokrBase.Text = "На базе"
        '
        'lblSubInstituteName
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblSubInstituteName, DevExpress.Utils.DefaultBoolean.[True])
        Me.lblSubInstituteName.BackColor = System.Drawing.Color.Transparent
        Me.lblSubInstituteName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSubInstituteName.ForeColor = System.Drawing.Color.Black
        Me.lblSubInstituteName.Location = New System.Drawing.Point(4, 56)
        Me.lblSubInstituteName.Name = "lblSubInstituteName"
        Me.lblSubInstituteName.Size = New System.Drawing.Size(121, 35)
        Me.lblSubInstituteName.TabIndex = 219
        Me.lblSubInstituteName.Text = "Структурное подразделение"
        '
        'Label16
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label16, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(100, 131)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 15)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Кафедра"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFIO
        '
        Me.txtFIO.EditValue = ""
        Me.txtFIO.Location = New System.Drawing.Point(368, 219)
        Me.txtFIO.Name = "txtFIO"
        Me.txtFIO.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtFIO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtFIO.Properties.Appearance.Options.UseBackColor = True
        Me.txtFIO.Properties.Appearance.Options.UseFont = True
        Me.txtFIO.Size = New System.Drawing.Size(522, 22)
        Me.txtFIO.TabIndex = 283
        Me.txtFIO.Visible = False
        '
        'Label38
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label38, DevExpress.Utils.DefaultBoolean.[True])
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(5, 99)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(88, 20)
        Me.Label38.TabIndex = 239
        Me.Label38.Text = "ЗАКРЕПЛЕН:"
        '
        'chkIndividPlan
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.chkIndividPlan, DevExpress.Utils.DefaultBoolean.[True])
        Me.chkIndividPlan.AutoSize = True
        Me.chkIndividPlan.BackColor = System.Drawing.Color.Transparent
        Me.chkIndividPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.chkIndividPlan.ForeColor = System.Drawing.Color.SlateGray
        Me.chkIndividPlan.Location = New System.Drawing.Point(186, 220)
        Me.chkIndividPlan.Name = "chkIndividPlan"
        Me.chkIndividPlan.Size = New System.Drawing.Size(176, 21)
        Me.chkIndividPlan.TabIndex = 282
        Me.chkIndividPlan.Text = "Индивидуальный план"
        Me.chkIndividPlan.UseVisualStyleBackColor = False
        '
        'lblFacType
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblFacType, DevExpress.Utils.DefaultBoolean.[True])
        Me.lblFacType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblFacType.Location = New System.Drawing.Point(85, 99)
        Me.lblFacType.Name = "lblFacType"
        Me.lblFacType.Size = New System.Drawing.Size(76, 22)
        ToolTipItem1.Text = "Чтобы изменить данную формулировку, откройте редактор и укажите Тип для выбранно" & _
                            "го элемента."
        DXmodificatorTooltip1.Items.Add(ToolTipItem1)
        Me.DefaultToolTipController1.SetSuperTip(Me.lblFacType, DXmodificatorTooltip1)
        Me.lblFacType.TabIndex = 20
        Me.lblFacType.Text = "Факультет"
        Me.lblFacType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnKafEdit
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnKafEdit, DevExpress.Utils.DefaultBoolean.[True])
        Me.btnKafEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKafEdit.Image = CType(resources.GetObject("btnKafEdit.Image"), System.Drawing.Image)
        Me.btnKafEdit.Location = New System.Drawing.Point(1010, 127)
        Me.btnKafEdit.Name = "btnKafEdit"
        Me.btnKafEdit.Size = New System.Drawing.Size(25, 39)
        Me.btnKafEdit.TabIndex = 250
        Me.btnKafEdit.UseVisualStyleBackColor = True
        '
        'CodeKafEdit
        '
        Me.CodeKafEdit.Location = New System.Drawing.Point(167, 128)
        Me.CodeKafEdit.Name = "CodeKafEdit"
        Me.CodeKafEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.CodeKafEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CodeKafEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CodeKafEdit.Properties.Appearance.Options.UseBackColor = True
        Me.CodeKafEdit.Properties.Appearance.Options.UseFont = True
        Me.CodeKafEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.CodeKafEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeKafEdit.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CodeKafEdit.Properties.AppearanceDisabled.Options.UseFont = True
        Me.CodeKafEdit.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CodeKafEdit.Properties.AppearanceDropDown.Options.UseFont = True
        Me.CodeKafEdit.Properties.AppearanceDropDownHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CodeKafEdit.Properties.AppearanceDropDownHeader.Options.UseFont = True
        Me.CodeKafEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.CodeKafEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", "Код", 30, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 500, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.CodeKafEdit.Properties.NullText = ""
        Me.CodeKafEdit.Size = New System.Drawing.Size(50, 22)
        Me.CodeKafEdit.TabIndex = 258
        Me.CodeKafEdit.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'mKafedraEdit
        '
        Me.mKafedraEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mKafedraEdit.EditValue = ""
        Me.mKafedraEdit.Enabled = False
        Me.mKafedraEdit.Location = New System.Drawing.Point(223, 128)
        Me.mKafedraEdit.Name = "mKafedraEdit"
        Me.mKafedraEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.mKafedraEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.mKafedraEdit.Properties.Appearance.Options.UseBackColor = True
        Me.mKafedraEdit.Properties.Appearance.Options.UseFont = True
        Me.mKafedraEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.mKafedraEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.mKafedraEdit.Properties.ReadOnly = True
        Me.mKafedraEdit.Size = New System.Drawing.Size(781, 37)
        Me.mKafedraEdit.TabIndex = 259
        '
        'InstituteNameEdit
        '
        Me.InstituteNameEdit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstituteNameEdit.Location = New System.Drawing.Point(167, 54)
        Me.InstituteNameEdit.Name = "InstituteNameEdit"
        Me.InstituteNameEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.InstituteNameEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.InstituteNameEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.InstituteNameEdit.Properties.Appearance.Options.UseBackColor = True
        Me.InstituteNameEdit.Properties.Appearance.Options.UseFont = True
        Me.InstituteNameEdit.Properties.Appearance.Options.UseTextOptions = True
        Me.InstituteNameEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.InstituteNameEdit.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.InstituteNameEdit.Properties.AppearanceDisabled.Options.UseFont = True
        Me.InstituteNameEdit.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.InstituteNameEdit.Properties.AppearanceDropDown.Options.UseFont = True
        Me.InstituteNameEdit.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.InstituteNameEdit.Properties.AppearanceFocused.Options.UseFont = True
        Me.InstituteNameEdit.Properties.AutoHeight = False
        Me.InstituteNameEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.InstituteNameEdit.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код_филиала", "Код", 48, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Полное_название", "Наименование", 110, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[True])})
        Me.InstituteNameEdit.Properties.DisplayMember = "Полное_название"
        Me.InstituteNameEdit.Properties.NullText = ""
        Me.InstituteNameEdit.Properties.NullValuePromptShowForEmptyValue = True
    End Sub

End Class
