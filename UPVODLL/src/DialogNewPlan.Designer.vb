Partial Class DialogNewPlan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogNewPlan))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.TabEduType = New System.Windows.Forms.TabControl()
        Me.tpVO = New System.Windows.Forms.TabPage()
        Me.GroupBoxVO = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkImportWorksVO = New System.Windows.Forms.CheckBox()
        Me.cmbHTypeAsp = New System.Windows.Forms.ComboBox()
        Me.rbZEAsp = New System.Windows.Forms.RadioButton()
        Me.rbHoursAsp = New System.Windows.Forms.RadioButton()
        Me.StartDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbTypeGYP = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.numCountС = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numCountS = New System.Windows.Forms.NumericUpDown()
        Me.LabelCountS = New System.Windows.Forms.Label()
        Me.grbOST = New System.Windows.Forms.GroupBox()
        Me.cmbHType = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbGOS3pp = New System.Windows.Forms.RadioButton()
        Me.rbGOS3p = New System.Windows.Forms.RadioButton()
        Me.rbGOS3 = New System.Windows.Forms.RadioButton()
        Me.numCountIm = New System.Windows.Forms.NumericUpDown()
        Me.grbFormType = New System.Windows.Forms.GroupBox()
        Me.chkMilitary = New System.Windows.Forms.CheckBox()
        Me.chkSO = New System.Windows.Forms.CheckBox()
        Me.rbOZ_VO = New System.Windows.Forms.RadioButton()
        Me.rbO_VO = New System.Windows.Forms.RadioButton()
        Me.rbZ_VO = New System.Windows.Forms.RadioButton()
        Me.LabelCountI = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbAssist = New System.Windows.Forms.RadioButton()
        Me.chkMagM3 = New System.Windows.Forms.CheckBox()
        Me.rbInt = New System.Windows.Forms.RadioButton()
        Me.rbAsp = New System.Windows.Forms.RadioButton()
        Me.rbBak = New System.Windows.Forms.RadioButton()
        Me.rbMag = New System.Windows.Forms.RadioButton()
        Me.rbSpec = New System.Windows.Forms.RadioButton()
        Me.rbOrd = New System.Windows.Forms.RadioButton()
        Me.tpSPO = New System.Windows.Forms.TabPage()
        Me.GroupBoxSPO = New System.Windows.Forms.GroupBox()
        Me.chkImportWorksSPO = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.BaseEditSPO = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.StartDateEdit_SPO = New DevExpress.XtraEditors.DateEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbTypeGYP_SPO = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.numS_SPO = New System.Windows.Forms.NumericUpDown()
        Me.lblS_SPO = New System.Windows.Forms.Label()
        Me.gbSPOGOS = New System.Windows.Forms.GroupBox()
        Me.rbSPO3pp = New System.Windows.Forms.RadioButton()
        Me.rb4plus = New System.Windows.Forms.RadioButton()
        Me.rbFGOS3p_SPO = New System.Windows.Forms.RadioButton()
        Me.rbTOP50 = New System.Windows.Forms.RadioButton()
        Me.numI_SPO = New System.Windows.Forms.NumericUpDown()
        Me.lblI_SPO = New System.Windows.Forms.Label()
        Me.gbSPOF = New System.Windows.Forms.GroupBox()
        Me.chkSokr_SPO = New System.Windows.Forms.CheckBox()
        Me.rbOZ_SPO = New System.Windows.Forms.RadioButton()
        Me.rbO_SPO = New System.Windows.Forms.RadioButton()
        Me.rbZ_SPO = New System.Windows.Forms.RadioButton()
        Me.gbSPOEdu = New System.Windows.Forms.GroupBox()
        Me.rbNPO = New System.Windows.Forms.RadioButton()
        Me.rbSPO = New System.Windows.Forms.RadioButton()
        Me.lblC_SPO = New System.Windows.Forms.Label()
        Me.numC_SPO = New System.Windows.Forms.NumericUpDown()
        Me.tpDPO = New System.Windows.Forms.TabPage()
        Me.GroupBoxDPO = New System.Windows.Forms.GroupBox()
        Me.chkImportWorksDO = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rbDO_DOch = New System.Windows.Forms.RadioButton()
        Me.rbDO_DPO = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rbAud = New System.Windows.Forms.RadioButton()
        Me.rbVZ = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmbHTypeDPO = New System.Windows.Forms.ComboBox()
        Me.rbZE = New System.Windows.Forms.RadioButton()
        Me.rbHours = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.EndDateEdit_DPO = New DevExpress.XtraEditors.DateEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.StartDateEdit_DPO = New DevExpress.XtraEditors.DateEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbTypeGYP_DPO = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblImestr = New System.Windows.Forms.Label()
        Me.nmdCountImestr = New System.Windows.Forms.NumericUpDown()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.nmdCountYears = New System.Windows.Forms.NumericUpDown()
        Me.rbMoreOneYear = New System.Windows.Forms.RadioButton()
        Me.rbLessOneYear = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbOZ_DPO = New System.Windows.Forms.RadioButton()
        Me.rbO_DPO = New System.Windows.Forms.RadioButton()
        Me.rbZ_DPO = New System.Windows.Forms.RadioButton()
        Me.tpOO = New System.Windows.Forms.TabPage()
        Me.GroupBoxOO = New System.Windows.Forms.GroupBox()
        Me.chkImportWorksOO = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nmdCountInt = New System.Windows.Forms.NumericUpDown()
        Me.cmbEduFormOO = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkCmbHPlanVZ = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButtonGOS3 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabEduType.SuspendLayout()
        Me.tpVO.SuspendLayout()
        Me.GroupBoxVO.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.StartDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountС, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCountS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbOST.SuspendLayout()
        CType(Me.numCountIm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbFormType.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpSPO.SuspendLayout()
        Me.GroupBoxSPO.SuspendLayout()
        CType(Me.BaseEditSPO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit_SPO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit_SPO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numS_SPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSPOGOS.SuspendLayout()
        CType(Me.numI_SPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSPOF.SuspendLayout()
        Me.gbSPOEdu.SuspendLayout()
        CType(Me.numC_SPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDPO.SuspendLayout()
        Me.GroupBoxDPO.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.EndDateEdit_DPO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDateEdit_DPO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit_DPO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDateEdit_DPO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmdCountImestr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmdCountYears, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.tpOO.SuspendLayout()
        Me.GroupBoxOO.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.nmdCountInt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEduFormOO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbHPlanVZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.85185!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.14815!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(114, 524)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(216, 37)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(114, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(98, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(105, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Создать"
        '
        'TabEduType
        '
        Me.TabEduType.Controls.Add(Me.tpVO)
        Me.TabEduType.Controls.Add(Me.tpSPO)
        Me.TabEduType.Controls.Add(Me.tpDPO)
        Me.TabEduType.Controls.Add(Me.tpOO)
        Me.TabEduType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabEduType.Location = New System.Drawing.Point(3, 2)
        Me.TabEduType.Name = "TabEduType"
        Me.TabEduType.SelectedIndex = 0
        Me.TabEduType.Size = New System.Drawing.Size(331, 519)
        Me.TabEduType.TabIndex = 1
        '
        'tpVO
        '
        Me.tpVO.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.tpVO.Controls.Add(Me.GroupBoxVO)
        Me.tpVO.Location = New System.Drawing.Point(4, 24)
        Me.tpVO.Name = "tpVO"
        Me.tpVO.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVO.Size = New System.Drawing.Size(323, 491)
        Me.tpVO.TabIndex = 0
        Me.tpVO.Text = "ВО"
        '
        'GroupBoxVO
        '
        Me.GroupBoxVO.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxVO.Controls.Add(Me.chkImportWorksVO)
        Me.GroupBoxVO.Controls.Add(Me.GroupBox2)
        Me.GroupBoxVO.Controls.Add(Me.StartDateEdit)
        Me.GroupBoxVO.Controls.Add(Me.Label10)
        Me.GroupBoxVO.Controls.Add(Me.cmbTypeGYP)
        Me.GroupBoxVO.Controls.Add(Me.Label9)
        Me.GroupBoxVO.Controls.Add(Me.numCountС)
        Me.GroupBoxVO.Controls.Add(Me.Label2)
        Me.GroupBoxVO.Controls.Add(Me.numCountS)
        Me.GroupBoxVO.Controls.Add(Me.LabelCountS)
        Me.GroupBoxVO.Controls.Add(Me.grbOST)
        Me.GroupBoxVO.Controls.Add(Me.numCountIm)
        Me.GroupBoxVO.Controls.Add(Me.grbFormType)
        Me.GroupBoxVO.Controls.Add(Me.LabelCountI)
        Me.GroupBoxVO.Controls.Add(Me.GroupBox1)
        Me.GroupBoxVO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxVO.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxVO.Name = "GroupBoxVO"
        Me.GroupBoxVO.Size = New System.Drawing.Size(317, 485)
        Me.GroupBoxVO.TabIndex = 29
        Me.GroupBoxVO.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmbHTypeAsp)
        Me.GroupBox2.Controls.Add(Me.rbZEAsp)
        Me.GroupBox2.Controls.Add(Me.rbHoursAsp)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 435)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(303, 65)
        Me.GroupBox2.TabIndex = 49
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Основные единицы измерения:"
        '
        'chkImportWorksVO
        '
        Me.chkImportWorksVO.Location = New System.Drawing.Point(10, 441)
        Me.chkImportWorksVO.Name = "chkImportWorksVO"
        Me.chkImportWorksVO.Size = New System.Drawing.Size(295, 40)
        Me.chkImportWorksVO.TabIndex = 275
        Me.chkImportWorksVO.Text = "Использовать настроки видов работ и форм промежуточной аттестации текущего плана"
        Me.chkImportWorksVO.UseVisualStyleBackColor = True
        '
        'cmbHTypeAsp
        '
        Me.cmbHTypeAsp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHTypeAsp.FormattingEnabled = True
        Me.cmbHTypeAsp.Items.AddRange(New Object() {"академические", "астрономические"})
        Me.cmbHTypeAsp.Location = New System.Drawing.Point(74, 17)
        Me.cmbHTypeAsp.Name = "cmbHTypeAsp"
        Me.cmbHTypeAsp.Size = New System.Drawing.Size(224, 23)
        Me.cmbHTypeAsp.TabIndex = 40
        '
        'rbZEAsp
        '
        Me.rbZEAsp.AutoSize = True
        Me.rbZEAsp.BackColor = System.Drawing.Color.Transparent
        Me.rbZEAsp.Checked = True
        Me.rbZEAsp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbZEAsp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbZEAsp.ForeColor = System.Drawing.Color.Black
        Me.rbZEAsp.Location = New System.Drawing.Point(10, 43)
        Me.rbZEAsp.Name = "rbZEAsp"
        Me.rbZEAsp.Size = New System.Drawing.Size(134, 19)
        Me.rbZEAsp.TabIndex = 5
        Me.rbZEAsp.TabStop = True
        Me.rbZEAsp.Text = "Зачетные единицы"
        Me.rbZEAsp.UseVisualStyleBackColor = False
        '
        'rbHoursAsp
        '
        Me.rbHoursAsp.AutoSize = True
        Me.rbHoursAsp.BackColor = System.Drawing.Color.Transparent
        Me.rbHoursAsp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbHoursAsp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbHoursAsp.ForeColor = System.Drawing.Color.Black
        Me.rbHoursAsp.Location = New System.Drawing.Point(10, 18)
        Me.rbHoursAsp.Name = "rbHoursAsp"
        Me.rbHoursAsp.Size = New System.Drawing.Size(55, 19)
        Me.rbHoursAsp.TabIndex = 4
        Me.rbHoursAsp.Text = "Часы"
        Me.rbHoursAsp.UseVisualStyleBackColor = False
        '
        'StartDateEdit
        '
        Me.StartDateEdit.EditValue = Nothing
        Me.StartDateEdit.Location = New System.Drawing.Point(195, 367)
        Me.StartDateEdit.Name = "StartDateEdit"
        Me.StartDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.StartDateEdit.Properties.Appearance.Options.UseFont = True
        Me.StartDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.StartDateEdit.Size = New System.Drawing.Size(110, 20)
        Me.StartDateEdit.TabIndex = 48
        Me.StartDateEdit.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 370)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(137, 15)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Дата начала обучения:"
        Me.Label10.Visible = False
        '
        'cmbTypeGYP
        '
        Me.cmbTypeGYP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeGYP.FormattingEnabled = True
        Me.cmbTypeGYP.Items.AddRange(New Object() {"общий", "календарный"})
        Me.cmbTypeGYP.Location = New System.Drawing.Point(195, 341)
        Me.cmbTypeGYP.Name = "cmbTypeGYP"
        Me.cmbTypeGYP.Size = New System.Drawing.Size(110, 23)
        Me.cmbTypeGYP.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 345)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 15)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Тип планирования графика:"
        '
        'numCountС
        '
        Me.numCountС.Location = New System.Drawing.Point(196, 367)
        Me.numCountС.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.numCountС.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCountС.Name = "numCountС"
        Me.numCountС.ReadOnly = True
        Me.numCountС.Size = New System.Drawing.Size(109, 21)
        Me.numCountС.TabIndex = 37
        Me.numCountС.Value = New Decimal(New Integer() {7, 0, 0, 0})
        Me.numCountС.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 372)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(115, 15)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Количество курсов:"
        Me.Label2.Visible = False
        '
        'numCountS
        '
        Me.numCountS.Location = New System.Drawing.Point(196, 418)
        Me.numCountS.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numCountS.Name = "numCountS"
        Me.numCountS.ReadOnly = True
        Me.numCountS.Size = New System.Drawing.Size(109, 21)
        Me.numCountS.TabIndex = 35
        '
        'LabelCountS
        '
        Me.LabelCountS.AutoSize = True
        Me.LabelCountS.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelCountS.Location = New System.Drawing.Point(7, 420)
        Me.LabelCountS.Name = "LabelCountS"
        Me.LabelCountS.Size = New System.Drawing.Size(138, 15)
        Me.LabelCountS.TabIndex = 34
        Me.LabelCountS.Text = "Сессий в учебном году:"
        '
        'grbOST
        '
        Me.grbOST.Controls.Add(Me.cmbHType)
        Me.grbOST.Controls.Add(Me.Label3)
        Me.grbOST.Controls.Add(Me.rbGOS3pp)
        Me.grbOST.Controls.Add(Me.rbGOS3p)
        Me.grbOST.Controls.Add(Me.rbGOS3)
        Me.grbOST.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.grbOST.Location = New System.Drawing.Point(6, 259)
        Me.grbOST.Name = "grbOST"
        Me.grbOST.Size = New System.Drawing.Size(303, 75)
        Me.grbOST.TabIndex = 32
        Me.grbOST.TabStop = False
        Me.grbOST.Text = "Образовательный стандарт:"
        '
        'cmbHType
        '
        Me.cmbHType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHType.FormattingEnabled = True
        Me.cmbHType.Items.AddRange(New Object() {"академические", "астрономические"})
        Me.cmbHType.Location = New System.Drawing.Point(187, 44)
        Me.cmbHType.Name = "cmbHType"
        Me.cmbHType.Size = New System.Drawing.Size(111, 23)
        Me.cmbHType.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(120, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 23)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Тип часов:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbGOS3pp
        '
        Me.rbGOS3pp.BackColor = System.Drawing.Color.Transparent
        Me.rbGOS3pp.Checked = True
        Me.rbGOS3pp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGOS3pp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbGOS3pp.ForeColor = System.Drawing.Color.Black
        Me.rbGOS3pp.Location = New System.Drawing.Point(10, 43)
        Me.rbGOS3pp.Name = "rbGOS3pp"
        Me.rbGOS3pp.Size = New System.Drawing.Size(110, 22)
        Me.rbGOS3pp.TabIndex = 39
        Me.rbGOS3pp.TabStop = True
        Me.rbGOS3pp.Text = "ФГОС ВО (3++)"
        Me.rbGOS3pp.UseVisualStyleBackColor = False
        '
        'rbGOS3p
        '
        Me.rbGOS3p.BackColor = System.Drawing.Color.Transparent
        Me.rbGOS3p.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGOS3p.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbGOS3p.ForeColor = System.Drawing.Color.Black
        Me.rbGOS3p.Location = New System.Drawing.Point(187, 15)
        Me.rbGOS3p.Name = "rbGOS3p"
        Me.rbGOS3p.Size = New System.Drawing.Size(110, 22)
        Me.rbGOS3p.TabIndex = 21
        Me.rbGOS3p.Text = "ФГОС ВО (3+)"
        Me.rbGOS3p.UseVisualStyleBackColor = False
        '
        'rbGOS3
        '
        Me.rbGOS3.BackColor = System.Drawing.Color.Transparent
        Me.rbGOS3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbGOS3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbGOS3.ForeColor = System.Drawing.Color.Black
        Me.rbGOS3.Location = New System.Drawing.Point(10, 15)
        Me.rbGOS3.Name = "rbGOS3"
        Me.rbGOS3.Size = New System.Drawing.Size(110, 22)
        Me.rbGOS3.TabIndex = 20
        Me.rbGOS3.Text = "ФГОС ВПО (3)"
        Me.rbGOS3.UseVisualStyleBackColor = False
        '
        'numCountIm
        '
        Me.numCountIm.Location = New System.Drawing.Point(196, 392)
        Me.numCountIm.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numCountIm.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCountIm.Name = "numCountIm"
        Me.numCountIm.ReadOnly = True
        Me.numCountIm.Size = New System.Drawing.Size(109, 21)
        Me.numCountIm.TabIndex = 31
        Me.numCountIm.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'grbFormType
        '
        Me.grbFormType.BackColor = System.Drawing.Color.Transparent
        Me.grbFormType.Controls.Add(Me.chkMilitary)
        Me.grbFormType.Controls.Add(Me.chkSO)
        Me.grbFormType.Controls.Add(Me.rbOZ_VO)
        Me.grbFormType.Controls.Add(Me.rbO_VO)
        Me.grbFormType.Controls.Add(Me.rbZ_VO)
        Me.grbFormType.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.grbFormType.Location = New System.Drawing.Point(6, 184)
        Me.grbFormType.Name = "grbFormType"
        Me.grbFormType.Size = New System.Drawing.Size(303, 70)
        Me.grbFormType.TabIndex = 25
        Me.grbFormType.TabStop = False
        Me.grbFormType.Text = "Форма обучения:"
        '
        'chkMilitary
        '
        Me.chkMilitary.AutoSize = True
        Me.chkMilitary.BackColor = System.Drawing.Color.Transparent
        Me.chkMilitary.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMilitary.Location = New System.Drawing.Point(10, 45)
        Me.chkMilitary.Name = "chkMilitary"
        Me.chkMilitary.Size = New System.Drawing.Size(78, 19)
        Me.chkMilitary.TabIndex = 33
        Me.chkMilitary.Text = "Военные"
        Me.chkMilitary.UseVisualStyleBackColor = False
        '
        'chkSO
        '
        Me.chkSO.AutoSize = True
        Me.chkSO.Enabled = False
        Me.chkSO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSO.Location = New System.Drawing.Point(147, 45)
        Me.chkSO.Name = "chkSO"
        Me.chkSO.Size = New System.Drawing.Size(150, 19)
        Me.chkSO.TabIndex = 28
        Me.chkSO.Text = "Ускоренное обучение"
        Me.chkSO.UseVisualStyleBackColor = True
        Me.chkSO.Visible = False
        '
        'rbOZ_VO
        '
        Me.rbOZ_VO.BackColor = System.Drawing.Color.Transparent
        Me.rbOZ_VO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbOZ_VO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbOZ_VO.ForeColor = System.Drawing.Color.Black
        Me.rbOZ_VO.Location = New System.Drawing.Point(93, 18)
        Me.rbOZ_VO.Name = "rbOZ_VO"
        Me.rbOZ_VO.Size = New System.Drawing.Size(110, 22)
        Me.rbOZ_VO.TabIndex = 5
        Me.rbOZ_VO.Text = "Очно-заочная"
        Me.rbOZ_VO.UseVisualStyleBackColor = False
        '
        'rbO_VO
        '
        Me.rbO_VO.BackColor = System.Drawing.Color.Transparent
        Me.rbO_VO.Checked = True
        Me.rbO_VO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbO_VO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbO_VO.ForeColor = System.Drawing.Color.Black
        Me.rbO_VO.Location = New System.Drawing.Point(10, 18)
        Me.rbO_VO.Name = "rbO_VO"
        Me.rbO_VO.Size = New System.Drawing.Size(62, 22)
        Me.rbO_VO.TabIndex = 4
        Me.rbO_VO.TabStop = True
        Me.rbO_VO.Text = "Очная"
        Me.rbO_VO.UseVisualStyleBackColor = False
        '
        'rbZ_VO
        '
        Me.rbZ_VO.BackColor = System.Drawing.Color.Transparent
        Me.rbZ_VO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbZ_VO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbZ_VO.ForeColor = System.Drawing.Color.Black
        Me.rbZ_VO.Location = New System.Drawing.Point(217, 18)
        Me.rbZ_VO.Name = "rbZ_VO"
        Me.rbZ_VO.Size = New System.Drawing.Size(80, 22)
        Me.rbZ_VO.TabIndex = 3
        Me.rbZ_VO.Text = "Заочная"
        Me.rbZ_VO.UseVisualStyleBackColor = False
        '
        'LabelCountI
        '
        Me.LabelCountI.AutoSize = True
        Me.LabelCountI.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelCountI.Location = New System.Drawing.Point(7, 395)
        Me.LabelCountI.Name = "LabelCountI"
        Me.LabelCountI.Size = New System.Drawing.Size(159, 15)
        Me.LabelCountI.TabIndex = 20
        Me.LabelCountI.Text = "Семестров в учебном году:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.rbAssist)
        Me.GroupBox1.Controls.Add(Me.chkMagM3)
        Me.GroupBox1.Controls.Add(Me.rbInt)
        Me.GroupBox1.Controls.Add(Me.rbAsp)
        Me.GroupBox1.Controls.Add(Me.rbBak)
        Me.GroupBox1.Controls.Add(Me.rbMag)
        Me.GroupBox1.Controls.Add(Me.rbSpec)
        Me.GroupBox1.Controls.Add(Me.rbOrd)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 171)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'rbAssist
        '
        Me.rbAssist.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAssist.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbAssist.ForeColor = System.Drawing.Color.Black
        Me.rbAssist.Location = New System.Drawing.Point(10, 142)
        Me.rbAssist.Name = "rbAssist"
        Me.rbAssist.Size = New System.Drawing.Size(289, 22)
        Me.rbAssist.TabIndex = 30
        Me.rbAssist.Text = "Ассистентура-стажировка"
        Me.rbAssist.UseVisualStyleBackColor = False
        '
        'chkMagM3
        '
        Me.chkMagM3.AutoSize = True
        Me.chkMagM3.BackColor = System.Drawing.Color.Transparent
        Me.chkMagM3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMagM3.Location = New System.Drawing.Point(127, 66)
        Me.chkMagM3.Name = "chkMagM3"
        Me.chkMagM3.Size = New System.Drawing.Size(76, 19)
        Me.chkMagM3.TabIndex = 29
        Me.chkMagM3.Text = "Цикл М3"
        Me.chkMagM3.UseVisualStyleBackColor = False
        Me.chkMagM3.Visible = False
        '
        'rbInt
        '
        Me.rbInt.BackColor = System.Drawing.Color.Transparent
        Me.rbInt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbInt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbInt.ForeColor = System.Drawing.Color.Black
        Me.rbInt.Location = New System.Drawing.Point(127, 116)
        Me.rbInt.Name = "rbInt"
        Me.rbInt.Size = New System.Drawing.Size(136, 22)
        Me.rbInt.TabIndex = 6
        Me.rbInt.Text = "Интернатура"
        Me.rbInt.UseVisualStyleBackColor = False
        '
        'rbAsp
        '
        Me.rbAsp.BackColor = System.Drawing.Color.Transparent
        Me.rbAsp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAsp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbAsp.ForeColor = System.Drawing.Color.Black
        Me.rbAsp.Location = New System.Drawing.Point(10, 90)
        Me.rbAsp.Name = "rbAsp"
        Me.rbAsp.Size = New System.Drawing.Size(288, 22)
        Me.rbAsp.TabIndex = 5
        Me.rbAsp.Text = "Аспирантура"
        Me.rbAsp.UseVisualStyleBackColor = False
        '
        'rbBak
        '
        Me.rbBak.BackColor = System.Drawing.Color.Transparent
        Me.rbBak.Checked = True
        Me.rbBak.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbBak.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbBak.ForeColor = System.Drawing.Color.Black
        Me.rbBak.Location = New System.Drawing.Point(10, 12)
        Me.rbBak.Name = "rbBak"
        Me.rbBak.Size = New System.Drawing.Size(288, 22)
        Me.rbBak.TabIndex = 4
        Me.rbBak.TabStop = True
        Me.rbBak.Text = "Бакалавриат"
        Me.rbBak.UseVisualStyleBackColor = False
        '
        'rbMag
        '
        Me.rbMag.BackColor = System.Drawing.Color.Transparent
        Me.rbMag.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbMag.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbMag.ForeColor = System.Drawing.Color.Black
        Me.rbMag.Location = New System.Drawing.Point(10, 64)
        Me.rbMag.Name = "rbMag"
        Me.rbMag.Size = New System.Drawing.Size(288, 22)
        Me.rbMag.TabIndex = 3
        Me.rbMag.Tag = "{M}"
        Me.rbMag.Text = "Магистратура"
        Me.rbMag.UseVisualStyleBackColor = False
        '
        'rbSpec
        '
        Me.rbSpec.BackColor = System.Drawing.Color.Transparent
        Me.rbSpec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSpec.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbSpec.ForeColor = System.Drawing.Color.Black
        Me.rbSpec.Location = New System.Drawing.Point(10, 38)
        Me.rbSpec.Name = "rbSpec"
        Me.rbSpec.Size = New System.Drawing.Size(288, 22)
        Me.rbSpec.TabIndex = 0
        Me.rbSpec.Text = "Специалитет"
        Me.rbSpec.UseVisualStyleBackColor = False
        '
        'rbOrd
        '
        Me.rbOrd.BackColor = System.Drawing.Color.Transparent
        Me.rbOrd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbOrd.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbOrd.ForeColor = System.Drawing.Color.Black
        Me.rbOrd.Location = New System.Drawing.Point(10, 116)
        Me.rbOrd.Name = "rbOrd"
        Me.rbOrd.Size = New System.Drawing.Size(288, 22)
        Me.rbOrd.TabIndex = 7
        Me.rbOrd.Text = "Ординатура"
        Me.rbOrd.UseVisualStyleBackColor = False
        '
        'tpSPO
        '
        Me.tpSPO.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.tpSPO.Controls.Add(Me.GroupBoxSPO)
        Me.tpSPO.Location = New System.Drawing.Point(4, 24)
        Me.tpSPO.Name = "tpSPO"
        Me.tpSPO.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSPO.Size = New System.Drawing.Size(323, 491)
        Me.tpSPO.TabIndex = 1
        Me.tpSPO.Text = "СПО"
        '
        'GroupBoxSPO
        '
        Me.GroupBoxSPO.Controls.Add(Me.chkImportWorksSPO)
        Me.GroupBoxSPO.Controls.Add(Me.Label15)
        Me.GroupBoxSPO.Controls.Add(Me.BaseEditSPO)
        Me.GroupBoxSPO.Controls.Add(Me.Label11)
        Me.GroupBoxSPO.Controls.Add(Me.StartDateEdit_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.Label1)
        Me.GroupBoxSPO.Controls.Add(Me.cmbTypeGYP_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.Label4)
        Me.GroupBoxSPO.Controls.Add(Me.numS_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.lblS_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.gbSPOGOS)
        Me.GroupBoxSPO.Controls.Add(Me.numI_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.lblI_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.gbSPOF)
        Me.GroupBoxSPO.Controls.Add(Me.gbSPOEdu)
        Me.GroupBoxSPO.Controls.Add(Me.lblC_SPO)
        Me.GroupBoxSPO.Controls.Add(Me.numC_SPO)
        Me.GroupBoxSPO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxSPO.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxSPO.Name = "GroupBoxSPO"
        Me.GroupBoxSPO.Size = New System.Drawing.Size(317, 485)
        Me.GroupBoxSPO.TabIndex = 0
        Me.GroupBoxSPO.TabStop = False
        '
        'chkImportWorksSPO
        '
        Me.chkImportWorksSPO.Location = New System.Drawing.Point(9, 382)
        Me.chkImportWorksSPO.Name = "chkImportWorksSPO"
        Me.chkImportWorksSPO.Size = New System.Drawing.Size(295, 40)
        Me.chkImportWorksSPO.TabIndex = 274
        Me.chkImportWorksSPO.Text = "Использовать настроки видов работ и форм промежуточной аттестации текущего плана"
        Me.chkImportWorksSPO.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 358)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 15)
        Me.Label15.TabIndex = 273
        Me.Label15.Text = "На базе:"
        '
        'BaseEditSPO
        '
        Me.BaseEditSPO.Location = New System.Drawing.Point(68, 354)
        Me.BaseEditSPO.Name = "BaseEditSPO"
        Me.BaseEditSPO.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.BaseEditSPO.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BaseEditSPO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BaseEditSPO.Properties.Appearance.Options.UseBackColor = True
        Me.BaseEditSPO.Properties.Appearance.Options.UseFont = True
        Me.BaseEditSPO.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.BaseEditSPO.Properties.BestFitRowCount = 4
        Me.BaseEditSPO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BaseEditSPO.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", "Наименование", 50, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.BaseEditSPO.Properties.DropDownRows = 6
        Me.BaseEditSPO.Properties.NullText = ""
        Me.BaseEditSPO.Properties.ShowFooter = False
        Me.BaseEditSPO.Properties.ShowHeader = False
        Me.BaseEditSPO.Size = New System.Drawing.Size(236, 22)
        Me.BaseEditSPO.TabIndex = 272
        Me.BaseEditSPO.ToolTip = "Чтобы очистить поле, нажмите Ctrl+Delete"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(3, 417)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(311, 47)
        Me.Label11.TabIndex = 53
        Me.Label11.Text = "Внимание! Планы СПО, разработанные в данной программе, НЕ могут быть преобразован" &
    "ы в старые форматы (osf, zsf, onf)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StartDateEdit_SPO
        '
        Me.StartDateEdit_SPO.EditValue = Nothing
        Me.StartDateEdit_SPO.Location = New System.Drawing.Point(195, 275)
        Me.StartDateEdit_SPO.Name = "StartDateEdit_SPO"
        Me.StartDateEdit_SPO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.StartDateEdit_SPO.Properties.Appearance.Options.UseFont = True
        Me.StartDateEdit_SPO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateEdit_SPO.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.StartDateEdit_SPO.Size = New System.Drawing.Size(110, 20)
        Me.StartDateEdit_SPO.TabIndex = 52
        Me.StartDateEdit_SPO.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 278)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(137, 15)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Дата начала обучения:"
        Me.Label1.Visible = False
        '
        'cmbTypeGYP_SPO
        '
        Me.cmbTypeGYP_SPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeGYP_SPO.FormattingEnabled = True
        Me.cmbTypeGYP_SPO.Items.AddRange(New Object() {"общий", "календарный"})
        Me.cmbTypeGYP_SPO.Location = New System.Drawing.Point(194, 246)
        Me.cmbTypeGYP_SPO.Name = "cmbTypeGYP_SPO"
        Me.cmbTypeGYP_SPO.Size = New System.Drawing.Size(110, 23)
        Me.cmbTypeGYP_SPO.TabIndex = 50
        Me.cmbTypeGYP_SPO.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 250)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 15)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Тип планирования графика:"
        Me.Label4.Visible = False
        '
        'numS_SPO
        '
        Me.numS_SPO.Location = New System.Drawing.Point(195, 327)
        Me.numS_SPO.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numS_SPO.Name = "numS_SPO"
        Me.numS_SPO.ReadOnly = True
        Me.numS_SPO.Size = New System.Drawing.Size(109, 21)
        Me.numS_SPO.TabIndex = 42
        '
        'lblS_SPO
        '
        Me.lblS_SPO.AutoSize = True
        Me.lblS_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblS_SPO.Location = New System.Drawing.Point(6, 329)
        Me.lblS_SPO.Name = "lblS_SPO"
        Me.lblS_SPO.Size = New System.Drawing.Size(138, 15)
        Me.lblS_SPO.TabIndex = 41
        Me.lblS_SPO.Text = "Сессий в учебном году:"
        '
        'gbSPOGOS
        '
        Me.gbSPOGOS.Controls.Add(Me.rbSPO3pp)
        Me.gbSPOGOS.Controls.Add(Me.rb4plus)
        Me.gbSPOGOS.Controls.Add(Me.rbFGOS3p_SPO)
        Me.gbSPOGOS.Controls.Add(Me.rbTOP50)
        Me.gbSPOGOS.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.gbSPOGOS.Location = New System.Drawing.Point(7, 163)
        Me.gbSPOGOS.Name = "gbSPOGOS"
        Me.gbSPOGOS.Size = New System.Drawing.Size(303, 76)
        Me.gbSPOGOS.TabIndex = 40
        Me.gbSPOGOS.TabStop = False
        Me.gbSPOGOS.Text = "Образовательный стандарт:"
        '
        'rbSPO3pp
        '
        Me.rbSPO3pp.BackColor = System.Drawing.Color.Transparent
        Me.rbSPO3pp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSPO3pp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbSPO3pp.ForeColor = System.Drawing.Color.Black
        Me.rbSPO3pp.Location = New System.Drawing.Point(9, 46)
        Me.rbSPO3pp.Name = "rbSPO3pp"
        Me.rbSPO3pp.Size = New System.Drawing.Size(288, 22)
        Me.rbSPO3pp.TabIndex = 42
        Me.rbSPO3pp.Text = "ФГОС-3++ (актуализированные ФГОС-3 и 3+)"
        Me.rbSPO3pp.UseVisualStyleBackColor = False
        '
        'rb4plus
        '
        Me.rb4plus.BackColor = System.Drawing.Color.Transparent
        Me.rb4plus.Checked = True
        Me.rb4plus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb4plus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rb4plus.ForeColor = System.Drawing.Color.Black
        Me.rb4plus.Location = New System.Drawing.Point(219, 18)
        Me.rb4plus.Name = "rb4plus"
        Me.rb4plus.Size = New System.Drawing.Size(79, 22)
        Me.rb4plus.TabIndex = 41
        Me.rb4plus.TabStop = True
        Me.rb4plus.Text = "ФГОС-5"
        Me.rb4plus.UseVisualStyleBackColor = False
        '
        'rbFGOS3p_SPO
        '
        Me.rbFGOS3p_SPO.BackColor = System.Drawing.Color.Transparent
        Me.rbFGOS3p_SPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbFGOS3p_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbFGOS3p_SPO.ForeColor = System.Drawing.Color.Black
        Me.rbFGOS3p_SPO.Location = New System.Drawing.Point(9, 18)
        Me.rbFGOS3p_SPO.Name = "rbFGOS3p_SPO"
        Me.rbFGOS3p_SPO.Size = New System.Drawing.Size(78, 22)
        Me.rbFGOS3p_SPO.TabIndex = 40
        Me.rbFGOS3p_SPO.Text = "ФГОС-3+"
        Me.rbFGOS3p_SPO.UseVisualStyleBackColor = False
        '
        'rbTOP50
        '
        Me.rbTOP50.BackColor = System.Drawing.Color.Transparent
        Me.rbTOP50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbTOP50.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbTOP50.ForeColor = System.Drawing.Color.Black
        Me.rbTOP50.Location = New System.Drawing.Point(93, 18)
        Me.rbTOP50.Name = "rbTOP50"
        Me.rbTOP50.Size = New System.Drawing.Size(120, 22)
        Me.rbTOP50.TabIndex = 39
        Me.rbTOP50.Text = "ФГОС-4"
        Me.rbTOP50.UseVisualStyleBackColor = False
        '
        'numI_SPO
        '
        Me.numI_SPO.Location = New System.Drawing.Point(195, 301)
        Me.numI_SPO.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.numI_SPO.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numI_SPO.Name = "numI_SPO"
        Me.numI_SPO.ReadOnly = True
        Me.numI_SPO.Size = New System.Drawing.Size(109, 21)
        Me.numI_SPO.TabIndex = 39
        Me.numI_SPO.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblI_SPO
        '
        Me.lblI_SPO.AutoSize = True
        Me.lblI_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblI_SPO.Location = New System.Drawing.Point(6, 304)
        Me.lblI_SPO.Name = "lblI_SPO"
        Me.lblI_SPO.Size = New System.Drawing.Size(159, 15)
        Me.lblI_SPO.TabIndex = 38
        Me.lblI_SPO.Text = "Семестров в учебном году:"
        '
        'gbSPOF
        '
        Me.gbSPOF.BackColor = System.Drawing.Color.Transparent
        Me.gbSPOF.Controls.Add(Me.chkSokr_SPO)
        Me.gbSPOF.Controls.Add(Me.rbOZ_SPO)
        Me.gbSPOF.Controls.Add(Me.rbO_SPO)
        Me.gbSPOF.Controls.Add(Me.rbZ_SPO)
        Me.gbSPOF.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.gbSPOF.Location = New System.Drawing.Point(7, 87)
        Me.gbSPOF.Name = "gbSPOF"
        Me.gbSPOF.Size = New System.Drawing.Size(303, 70)
        Me.gbSPOF.TabIndex = 26
        Me.gbSPOF.TabStop = False
        Me.gbSPOF.Text = "Форма обучения:"
        '
        'chkSokr_SPO
        '
        Me.chkSokr_SPO.AutoSize = True
        Me.chkSokr_SPO.Enabled = False
        Me.chkSokr_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSokr_SPO.Location = New System.Drawing.Point(9, 45)
        Me.chkSokr_SPO.Name = "chkSokr_SPO"
        Me.chkSokr_SPO.Size = New System.Drawing.Size(150, 19)
        Me.chkSokr_SPO.TabIndex = 28
        Me.chkSokr_SPO.Text = "Ускоренное обучение"
        Me.chkSokr_SPO.UseVisualStyleBackColor = True
        Me.chkSokr_SPO.Visible = False
        '
        'rbOZ_SPO
        '
        Me.rbOZ_SPO.BackColor = System.Drawing.Color.Transparent
        Me.rbOZ_SPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbOZ_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbOZ_SPO.ForeColor = System.Drawing.Color.Black
        Me.rbOZ_SPO.Location = New System.Drawing.Point(93, 18)
        Me.rbOZ_SPO.Name = "rbOZ_SPO"
        Me.rbOZ_SPO.Size = New System.Drawing.Size(110, 22)
        Me.rbOZ_SPO.TabIndex = 5
        Me.rbOZ_SPO.Text = "Очно-заочная"
        Me.rbOZ_SPO.UseVisualStyleBackColor = False
        '
        'rbO_SPO
        '
        Me.rbO_SPO.BackColor = System.Drawing.Color.Transparent
        Me.rbO_SPO.Checked = True
        Me.rbO_SPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbO_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbO_SPO.ForeColor = System.Drawing.Color.Black
        Me.rbO_SPO.Location = New System.Drawing.Point(9, 18)
        Me.rbO_SPO.Name = "rbO_SPO"
        Me.rbO_SPO.Size = New System.Drawing.Size(62, 22)
        Me.rbO_SPO.TabIndex = 4
        Me.rbO_SPO.TabStop = True
        Me.rbO_SPO.Text = "Очная"
        Me.rbO_SPO.UseVisualStyleBackColor = False
        '
        'rbZ_SPO
        '
        Me.rbZ_SPO.BackColor = System.Drawing.Color.Transparent
        Me.rbZ_SPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbZ_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbZ_SPO.ForeColor = System.Drawing.Color.Black
        Me.rbZ_SPO.Location = New System.Drawing.Point(217, 18)
        Me.rbZ_SPO.Name = "rbZ_SPO"
        Me.rbZ_SPO.Size = New System.Drawing.Size(80, 22)
        Me.rbZ_SPO.TabIndex = 3
        Me.rbZ_SPO.Text = "Заочная"
        Me.rbZ_SPO.UseVisualStyleBackColor = False
        '
        'gbSPOEdu
        '
        Me.gbSPOEdu.BackColor = System.Drawing.Color.Transparent
        Me.gbSPOEdu.Controls.Add(Me.rbNPO)
        Me.gbSPOEdu.Controls.Add(Me.rbSPO)
        Me.gbSPOEdu.Location = New System.Drawing.Point(7, 7)
        Me.gbSPOEdu.Name = "gbSPOEdu"
        Me.gbSPOEdu.Size = New System.Drawing.Size(303, 74)
        Me.gbSPOEdu.TabIndex = 2
        Me.gbSPOEdu.TabStop = False
        '
        'rbNPO
        '
        Me.rbNPO.BackColor = System.Drawing.Color.Transparent
        Me.rbNPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbNPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbNPO.ForeColor = System.Drawing.Color.Black
        Me.rbNPO.Location = New System.Drawing.Point(9, 16)
        Me.rbNPO.Name = "rbNPO"
        Me.rbNPO.Size = New System.Drawing.Size(288, 22)
        Me.rbNPO.TabIndex = 4
        Me.rbNPO.Text = "СПО по профессии"
        Me.rbNPO.UseVisualStyleBackColor = False
        '
        'rbSPO
        '
        Me.rbSPO.BackColor = System.Drawing.Color.Transparent
        Me.rbSPO.Checked = True
        Me.rbSPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbSPO.ForeColor = System.Drawing.Color.Black
        Me.rbSPO.Location = New System.Drawing.Point(9, 45)
        Me.rbSPO.Name = "rbSPO"
        Me.rbSPO.Size = New System.Drawing.Size(288, 22)
        Me.rbSPO.TabIndex = 0
        Me.rbSPO.TabStop = True
        Me.rbSPO.Text = "СПО по специальности"
        Me.rbSPO.UseVisualStyleBackColor = False
        '
        'lblC_SPO
        '
        Me.lblC_SPO.AutoSize = True
        Me.lblC_SPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblC_SPO.Location = New System.Drawing.Point(6, 283)
        Me.lblC_SPO.Name = "lblC_SPO"
        Me.lblC_SPO.Size = New System.Drawing.Size(115, 15)
        Me.lblC_SPO.TabIndex = 43
        Me.lblC_SPO.Text = "Количество курсов:"
        Me.lblC_SPO.Visible = False
        '
        'numC_SPO
        '
        Me.numC_SPO.Location = New System.Drawing.Point(195, 278)
        Me.numC_SPO.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.numC_SPO.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numC_SPO.Name = "numC_SPO"
        Me.numC_SPO.ReadOnly = True
        Me.numC_SPO.Size = New System.Drawing.Size(109, 21)
        Me.numC_SPO.TabIndex = 44
        Me.numC_SPO.Value = New Decimal(New Integer() {11, 0, 0, 0})
        Me.numC_SPO.Visible = False
        '
        'tpDPO
        '
        Me.tpDPO.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.tpDPO.Controls.Add(Me.GroupBoxDPO)
        Me.tpDPO.Location = New System.Drawing.Point(4, 24)
        Me.tpDPO.Name = "tpDPO"
        Me.tpDPO.Size = New System.Drawing.Size(323, 491)
        Me.tpDPO.TabIndex = 2
        Me.tpDPO.Text = "ДО"
        '
        'GroupBoxDPO
        '
        Me.GroupBoxDPO.Controls.Add(Me.chkImportWorksDO)
        Me.GroupBoxDPO.Controls.Add(Me.GroupBox8)
        Me.GroupBoxDPO.Controls.Add(Me.GroupBox7)
        Me.GroupBoxDPO.Controls.Add(Me.GroupBox6)
        Me.GroupBoxDPO.Controls.Add(Me.GroupBox5)
        Me.GroupBoxDPO.Controls.Add(Me.GroupBox4)
        Me.GroupBoxDPO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDPO.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxDPO.Name = "GroupBoxDPO"
        Me.GroupBoxDPO.Size = New System.Drawing.Size(323, 491)
        Me.GroupBoxDPO.TabIndex = 0
        Me.GroupBoxDPO.TabStop = False
        '
        'chkImportWorksDO
        '
        Me.chkImportWorksDO.Location = New System.Drawing.Point(7, 445)
        Me.chkImportWorksDO.Name = "chkImportWorksDO"
        Me.chkImportWorksDO.Size = New System.Drawing.Size(295, 40)
        Me.chkImportWorksDO.TabIndex = 275
        Me.chkImportWorksDO.Text = "Использовать настроки видов работ и форм промежуточной аттестации текущего плана"
        Me.chkImportWorksDO.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.rbDO_DOch)
        Me.GroupBox8.Controls.Add(Me.rbDO_DPO)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(309, 62)
        Me.GroupBox8.TabIndex = 32
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Вид:"
        '
        'rbDO_DOch
        '
        Me.rbDO_DOch.BackColor = System.Drawing.Color.Transparent
        Me.rbDO_DOch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDO_DOch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDO_DOch.ForeColor = System.Drawing.Color.Black
        Me.rbDO_DOch.Location = New System.Drawing.Point(13, 37)
        Me.rbDO_DOch.Name = "rbDO_DOch"
        Me.rbDO_DOch.Size = New System.Drawing.Size(277, 22)
        Me.rbDO_DOch.TabIndex = 5
        Me.rbDO_DOch.Text = "Дополнительное образование детей и взрослых"
        Me.rbDO_DOch.UseVisualStyleBackColor = False
        '
        'rbDO_DPO
        '
        Me.rbDO_DPO.BackColor = System.Drawing.Color.Transparent
        Me.rbDO_DPO.Checked = True
        Me.rbDO_DPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbDO_DPO.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDO_DPO.ForeColor = System.Drawing.Color.Black
        Me.rbDO_DPO.Location = New System.Drawing.Point(13, 18)
        Me.rbDO_DPO.Name = "rbDO_DPO"
        Me.rbDO_DPO.Size = New System.Drawing.Size(283, 22)
        Me.rbDO_DPO.TabIndex = 4
        Me.rbDO_DPO.TabStop = True
        Me.rbDO_DPO.Text = "Дополнительное профессиональное образование"
        Me.rbDO_DPO.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.rbAud)
        Me.GroupBox7.Controls.Add(Me.rbVZ)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox7.Location = New System.Drawing.Point(7, 348)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(309, 95)
        Me.GroupBox7.TabIndex = 35
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Виды контактной работы:"
        '
        'rbAud
        '
        Me.rbAud.BackColor = System.Drawing.Color.Transparent
        Me.rbAud.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAud.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbAud.ForeColor = System.Drawing.Color.Black
        Me.rbAud.Location = New System.Drawing.Point(13, 55)
        Me.rbAud.Name = "rbAud"
        Me.rbAud.Size = New System.Drawing.Size(290, 35)
        Me.rbAud.TabIndex = 5
        Me.rbAud.Text = "- использовать по умолчанию один вид работы (Ауд)"
        Me.rbAud.UseVisualStyleBackColor = False
        '
        'rbVZ
        '
        Me.rbVZ.BackColor = System.Drawing.Color.Transparent
        Me.rbVZ.Checked = True
        Me.rbVZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbVZ.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbVZ.ForeColor = System.Drawing.Color.Black
        Me.rbVZ.Location = New System.Drawing.Point(13, 17)
        Me.rbVZ.Name = "rbVZ"
        Me.rbVZ.Size = New System.Drawing.Size(290, 35)
        Me.rbVZ.TabIndex = 4
        Me.rbVZ.TabStop = True
        Me.rbVZ.Text = "- использовать стандартный детализиро- ванный список (Лек, Пр и др.)"
        Me.rbVZ.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.cmbHTypeDPO)
        Me.GroupBox6.Controls.Add(Me.rbZE)
        Me.GroupBox6.Controls.Add(Me.rbHours)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 280)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(309, 65)
        Me.GroupBox6.TabIndex = 34
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Основные единицы измерения:"
        '
        'cmbHTypeDPO
        '
        Me.cmbHTypeDPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHTypeDPO.FormattingEnabled = True
        Me.cmbHTypeDPO.Items.AddRange(New Object() {"академические", "астрономические"})
        Me.cmbHTypeDPO.Location = New System.Drawing.Point(74, 17)
        Me.cmbHTypeDPO.Name = "cmbHTypeDPO"
        Me.cmbHTypeDPO.Size = New System.Drawing.Size(229, 23)
        Me.cmbHTypeDPO.TabIndex = 40
        '
        'rbZE
        '
        Me.rbZE.AutoSize = True
        Me.rbZE.BackColor = System.Drawing.Color.Transparent
        Me.rbZE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbZE.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbZE.ForeColor = System.Drawing.Color.Black
        Me.rbZE.Location = New System.Drawing.Point(13, 43)
        Me.rbZE.Name = "rbZE"
        Me.rbZE.Size = New System.Drawing.Size(134, 19)
        Me.rbZE.TabIndex = 5
        Me.rbZE.Text = "Зачетные единицы"
        Me.rbZE.UseVisualStyleBackColor = False
        '
        'rbHours
        '
        Me.rbHours.AutoSize = True
        Me.rbHours.BackColor = System.Drawing.Color.Transparent
        Me.rbHours.Checked = True
        Me.rbHours.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbHours.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbHours.ForeColor = System.Drawing.Color.Black
        Me.rbHours.Location = New System.Drawing.Point(13, 18)
        Me.rbHours.Name = "rbHours"
        Me.rbHours.Size = New System.Drawing.Size(55, 19)
        Me.rbHours.TabIndex = 4
        Me.rbHours.TabStop = True
        Me.rbHours.Text = "Часы"
        Me.rbHours.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.EndDateEdit_DPO)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.StartDateEdit_DPO)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.cmbTypeGYP_DPO)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.lblImestr)
        Me.GroupBox5.Controls.Add(Me.nmdCountImestr)
        Me.GroupBox5.Controls.Add(Me.lblYear)
        Me.GroupBox5.Controls.Add(Me.nmdCountYears)
        Me.GroupBox5.Controls.Add(Me.rbMoreOneYear)
        Me.GroupBox5.Controls.Add(Me.rbLessOneYear)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 116)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(309, 162)
        Me.GroupBox5.TabIndex = 33
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Примерный срок обучения:"
        '
        'EndDateEdit_DPO
        '
        Me.EndDateEdit_DPO.EditValue = Nothing
        Me.EndDateEdit_DPO.Location = New System.Drawing.Point(194, 137)
        Me.EndDateEdit_DPO.Name = "EndDateEdit_DPO"
        Me.EndDateEdit_DPO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.EndDateEdit_DPO.Properties.Appearance.Options.UseFont = True
        Me.EndDateEdit_DPO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.EndDateEdit_DPO.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.EndDateEdit_DPO.Size = New System.Drawing.Size(110, 20)
        Me.EndDateEdit_DPO.TabIndex = 58
        Me.EndDateEdit_DPO.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 140)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(157, 15)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "Дата окончания обучения:"
        Me.Label14.Visible = False
        '
        'StartDateEdit_DPO
        '
        Me.StartDateEdit_DPO.EditValue = Nothing
        Me.StartDateEdit_DPO.Location = New System.Drawing.Point(194, 113)
        Me.StartDateEdit_DPO.Name = "StartDateEdit_DPO"
        Me.StartDateEdit_DPO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.StartDateEdit_DPO.Properties.Appearance.Options.UseFont = True
        Me.StartDateEdit_DPO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.StartDateEdit_DPO.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.StartDateEdit_DPO.Size = New System.Drawing.Size(110, 20)
        Me.StartDateEdit_DPO.TabIndex = 56
        Me.StartDateEdit_DPO.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(137, 15)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "Дата начала обучения:"
        Me.Label12.Visible = False
        '
        'cmbTypeGYP_DPO
        '
        Me.cmbTypeGYP_DPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeGYP_DPO.FormattingEnabled = True
        Me.cmbTypeGYP_DPO.Items.AddRange(New Object() {"общий", "календарный"})
        Me.cmbTypeGYP_DPO.Location = New System.Drawing.Point(194, 87)
        Me.cmbTypeGYP_DPO.Name = "cmbTypeGYP_DPO"
        Me.cmbTypeGYP_DPO.Size = New System.Drawing.Size(110, 23)
        Me.cmbTypeGYP_DPO.TabIndex = 54
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 91)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(166, 15)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Тип планирования графика:"
        '
        'lblImestr
        '
        Me.lblImestr.AutoSize = True
        Me.lblImestr.Location = New System.Drawing.Point(30, 66)
        Me.lblImestr.Name = "lblImestr"
        Me.lblImestr.Size = New System.Drawing.Size(189, 15)
        Me.lblImestr.TabIndex = 10
        Me.lblImestr.Text = "число семестров в учебном году"
        '
        'nmdCountImestr
        '
        Me.nmdCountImestr.Location = New System.Drawing.Point(224, 63)
        Me.nmdCountImestr.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nmdCountImestr.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmdCountImestr.Name = "nmdCountImestr"
        Me.nmdCountImestr.ReadOnly = True
        Me.nmdCountImestr.Size = New System.Drawing.Size(38, 21)
        Me.nmdCountImestr.TabIndex = 8
        Me.nmdCountImestr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nmdCountImestr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Location = New System.Drawing.Point(79, 43)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(25, 15)
        Me.lblYear.TabIndex = 7
        Me.lblYear.Text = "год"
        '
        'nmdCountYears
        '
        Me.nmdCountYears.Location = New System.Drawing.Point(33, 40)
        Me.nmdCountYears.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nmdCountYears.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmdCountYears.Name = "nmdCountYears"
        Me.nmdCountYears.ReadOnly = True
        Me.nmdCountYears.Size = New System.Drawing.Size(38, 21)
        Me.nmdCountYears.TabIndex = 6
        Me.nmdCountYears.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbMoreOneYear
        '
        Me.rbMoreOneYear.AutoSize = True
        Me.rbMoreOneYear.BackColor = System.Drawing.Color.Transparent
        Me.rbMoreOneYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbMoreOneYear.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbMoreOneYear.ForeColor = System.Drawing.Color.Black
        Me.rbMoreOneYear.Location = New System.Drawing.Point(13, 43)
        Me.rbMoreOneYear.Name = "rbMoreOneYear"
        Me.rbMoreOneYear.Size = New System.Drawing.Size(14, 13)
        Me.rbMoreOneYear.TabIndex = 5
        Me.rbMoreOneYear.UseVisualStyleBackColor = False
        '
        'rbLessOneYear
        '
        Me.rbLessOneYear.AutoSize = True
        Me.rbLessOneYear.BackColor = System.Drawing.Color.Transparent
        Me.rbLessOneYear.Checked = True
        Me.rbLessOneYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbLessOneYear.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbLessOneYear.ForeColor = System.Drawing.Color.Black
        Me.rbLessOneYear.Location = New System.Drawing.Point(13, 18)
        Me.rbLessOneYear.Name = "rbLessOneYear"
        Me.rbLessOneYear.Size = New System.Drawing.Size(100, 19)
        Me.rbLessOneYear.TabIndex = 4
        Me.rbLessOneYear.TabStop = True
        Me.rbLessOneYear.Text = "менее 1 года"
        Me.rbLessOneYear.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.rbOZ_DPO)
        Me.GroupBox4.Controls.Add(Me.rbO_DPO)
        Me.GroupBox4.Controls.Add(Me.rbZ_DPO)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 72)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(309, 40)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Форма обучения:"
        '
        'rbOZ_DPO
        '
        Me.rbOZ_DPO.BackColor = System.Drawing.Color.Transparent
        Me.rbOZ_DPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbOZ_DPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbOZ_DPO.ForeColor = System.Drawing.Color.Black
        Me.rbOZ_DPO.Location = New System.Drawing.Point(86, 16)
        Me.rbOZ_DPO.Name = "rbOZ_DPO"
        Me.rbOZ_DPO.Size = New System.Drawing.Size(110, 22)
        Me.rbOZ_DPO.TabIndex = 5
        Me.rbOZ_DPO.Text = "Очно-заочная"
        Me.rbOZ_DPO.UseVisualStyleBackColor = False
        '
        'rbO_DPO
        '
        Me.rbO_DPO.BackColor = System.Drawing.Color.Transparent
        Me.rbO_DPO.Checked = True
        Me.rbO_DPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbO_DPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbO_DPO.ForeColor = System.Drawing.Color.Black
        Me.rbO_DPO.Location = New System.Drawing.Point(13, 16)
        Me.rbO_DPO.Name = "rbO_DPO"
        Me.rbO_DPO.Size = New System.Drawing.Size(62, 22)
        Me.rbO_DPO.TabIndex = 4
        Me.rbO_DPO.TabStop = True
        Me.rbO_DPO.Text = "Очная"
        Me.rbO_DPO.UseVisualStyleBackColor = False
        '
        'rbZ_DPO
        '
        Me.rbZ_DPO.BackColor = System.Drawing.Color.Transparent
        Me.rbZ_DPO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbZ_DPO.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbZ_DPO.ForeColor = System.Drawing.Color.Black
        Me.rbZ_DPO.Location = New System.Drawing.Point(204, 16)
        Me.rbZ_DPO.Name = "rbZ_DPO"
        Me.rbZ_DPO.Size = New System.Drawing.Size(80, 22)
        Me.rbZ_DPO.TabIndex = 3
        Me.rbZ_DPO.Text = "Заочная"
        Me.rbZ_DPO.UseVisualStyleBackColor = False
        '
        'tpOO
        '
        Me.tpOO.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.tpOO.Controls.Add(Me.GroupBoxOO)
        Me.tpOO.Location = New System.Drawing.Point(4, 24)
        Me.tpOO.Name = "tpOO"
        Me.tpOO.Size = New System.Drawing.Size(323, 491)
        Me.tpOO.TabIndex = 3
        Me.tpOO.Text = "ОО"
        '
        'GroupBoxOO
        '
        Me.GroupBoxOO.Controls.Add(Me.chkImportWorksOO)
        Me.GroupBoxOO.Controls.Add(Me.Label8)
        Me.GroupBoxOO.Controls.Add(Me.Panel1)
        Me.GroupBoxOO.Controls.Add(Me.cmbEduFormOO)
        Me.GroupBoxOO.Controls.Add(Me.chkCmbHPlanVZ)
        Me.GroupBoxOO.Controls.Add(Me.Label7)
        Me.GroupBoxOO.Controls.Add(Me.Label5)
        Me.GroupBoxOO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxOO.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxOO.Name = "GroupBoxOO"
        Me.GroupBoxOO.Size = New System.Drawing.Size(323, 491)
        Me.GroupBoxOO.TabIndex = 1
        Me.GroupBoxOO.TabStop = False
        '
        'chkImportWorksOO
        '
        Me.chkImportWorksOO.Location = New System.Drawing.Point(10, 445)
        Me.chkImportWorksOO.Name = "chkImportWorksOO"
        Me.chkImportWorksOO.Size = New System.Drawing.Size(295, 40)
        Me.chkImportWorksOO.TabIndex = 275
        Me.chkImportWorksOO.Text = "Использовать настроки видов работ и форм промежуточной аттестации текущего плана"
        Me.chkImportWorksOO.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DarkRed
        Me.Label8.Location = New System.Drawing.Point(7, 153)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(316, 31)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "ВНИМАНИЕ! В базе данных отсутствуют виды занятий для школы"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.nmdCountInt)
        Me.Panel1.Location = New System.Drawing.Point(5, 140)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(306, 27)
        Me.Panel1.TabIndex = 49
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(203, 15)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "Число интервалов в учебном году"
        '
        'nmdCountInt
        '
        Me.nmdCountInt.Location = New System.Drawing.Point(211, 2)
        Me.nmdCountInt.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nmdCountInt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmdCountInt.Name = "nmdCountInt"
        Me.nmdCountInt.ReadOnly = True
        Me.nmdCountInt.Size = New System.Drawing.Size(38, 21)
        Me.nmdCountInt.TabIndex = 43
        Me.nmdCountInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nmdCountInt.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cmbEduFormOO
        '
        Me.cmbEduFormOO.EditValue = "Среднее общее образование"
        Me.cmbEduFormOO.Location = New System.Drawing.Point(61, 17)
        Me.cmbEduFormOO.Name = "cmbEduFormOO"
        Me.cmbEduFormOO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.cmbEduFormOO.Properties.Appearance.Options.UseFont = True
        Me.cmbEduFormOO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbEduFormOO.Properties.Items.AddRange(New Object() {"Начальное общее образование", "Основное общее образование", "Среднее общее образование"})
        Me.cmbEduFormOO.Size = New System.Drawing.Size(255, 20)
        Me.cmbEduFormOO.TabIndex = 48
        '
        'chkCmbHPlanVZ
        '
        Me.chkCmbHPlanVZ.Location = New System.Drawing.Point(61, 82)
        Me.chkCmbHPlanVZ.Name = "chkCmbHPlanVZ"
        Me.chkCmbHPlanVZ.Properties.AllowMultiSelect = True
        Me.chkCmbHPlanVZ.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbHPlanVZ.Properties.Appearance.Options.UseFont = True
        Me.chkCmbHPlanVZ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbHPlanVZ.Properties.NullText = "Отсутствуют виды занятий для школы"
        Me.chkCmbHPlanVZ.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbHPlanVZ.Size = New System.Drawing.Size(255, 22)
        Me.chkCmbHPlanVZ.TabIndex = 47
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(141, 15)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Выбрать виды занятий:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 15)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Выбор:"
        '
        'RadioButtonGOS3
        '
        Me.RadioButtonGOS3.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonGOS3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RadioButtonGOS3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButtonGOS3.ForeColor = System.Drawing.Color.Black
        Me.RadioButtonGOS3.Location = New System.Drawing.Point(16, 19)
        Me.RadioButtonGOS3.Name = "RadioButtonGOS3"
        Me.RadioButtonGOS3.Size = New System.Drawing.Size(110, 22)
        Me.RadioButtonGOS3.TabIndex = 20
        Me.RadioButtonGOS3.Text = "ФГОС ВПО (3)"
        Me.RadioButtonGOS3.UseVisualStyleBackColor = False
        '
        'DialogNewPlan
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(336, 565)
        Me.Controls.Add(Me.TabEduType)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogNewPlan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Параметры нового учебного плана"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabEduType.ResumeLayout(False)
        Me.tpVO.ResumeLayout(False)
        Me.GroupBoxVO.ResumeLayout(False)
        Me.GroupBoxVO.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.StartDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountС, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCountS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbOST.ResumeLayout(False)
        CType(Me.numCountIm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbFormType.ResumeLayout(False)
        Me.grbFormType.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpSPO.ResumeLayout(False)
        Me.GroupBoxSPO.ResumeLayout(False)
        Me.GroupBoxSPO.PerformLayout()
        CType(Me.BaseEditSPO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit_SPO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit_SPO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numS_SPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSPOGOS.ResumeLayout(False)
        CType(Me.numI_SPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSPOF.ResumeLayout(False)
        Me.gbSPOF.PerformLayout()
        Me.gbSPOEdu.ResumeLayout(False)
        CType(Me.numC_SPO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDPO.ResumeLayout(False)
        Me.GroupBoxDPO.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.EndDateEdit_DPO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDateEdit_DPO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit_DPO.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDateEdit_DPO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmdCountImestr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmdCountYears, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.tpOO.ResumeLayout(False)
        Me.GroupBoxOO.ResumeLayout(False)
        Me.GroupBoxOO.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nmdCountInt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEduFormOO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbHPlanVZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
