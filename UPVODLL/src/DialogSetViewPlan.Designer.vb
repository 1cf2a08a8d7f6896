Partial Class DialogSetViewPlan
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogSetViewPlan))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkControls = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCmbControls = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.gbVarPart = New System.Windows.Forms.GroupBox()
        Me.chkVarAud = New DevExpress.XtraEditors.CheckEdit()
        Me.chkVarMax = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.chkHoursOstIzuchAudN = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHoursOstIzuch = New DevExpress.XtraEditors.CheckEdit()
        Me.chkZETOstIzuch = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chkPHoursPrPreparing = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursPrPercent = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHPlanVZ = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCmbHPlanVZ = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.chkPHoursAudPercent = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursDist = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursAudN = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursInter = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursAud = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursItogo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHoursItogo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursEx = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPHoursSRS = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBoxZET = New System.Windows.Forms.GroupBox()
        Me.chkETFact = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHinZET = New DevExpress.XtraEditors.CheckEdit()
        Me.chkZETFact = New DevExpress.XtraEditors.CheckEdit()
        Me.chkZETExp = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkHoursPereattAudN = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCtrlPereatt = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHoursPereatt = New DevExpress.XtraEditors.CheckEdit()
        Me.chkZETPereatt = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkSubject = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLevel = New DevExpress.XtraEditors.CheckEdit()
        Me.chkKafName = New DevExpress.XtraEditors.CheckEdit()
        Me.chkKaf = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCmpt = New DevExpress.XtraEditors.CheckEdit()
        Me.chkIndex = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.chkCmbSession = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.rbtFilterSession = New System.Windows.Forms.RadioButton()
        Me.chkCmbCourse = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.chkCmbImestr = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.rbtFilterImestr = New System.Windows.Forms.RadioButton()
        Me.rbtFilterCourse = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkET = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAudN = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAud = New DevExpress.XtraEditors.CheckEdit()
        Me.chkItogo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkZET = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkCtrlInSession = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHoursPrPreparing = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHoursDist = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHoursInter = New DevExpress.XtraEditors.CheckEdit()
        Me.rbtHoursInW = New System.Windows.Forms.RadioButton()
        Me.rbtHours = New System.Windows.Forms.RadioButton()
        Me.chkVZ = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCmbVZ = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.chkSelectAll = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSaveParam = New DevExpress.XtraEditors.CheckEdit()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkET_VZ = New DevExpress.XtraEditors.CheckEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkControls.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbControls.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.gbVarPart.SuspendLayout()
        CType(Me.chkVarAud.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVarMax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.chkHoursOstIzuchAudN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursOstIzuch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZETOstIzuch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.chkPHoursPrPreparing.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursPrPercent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHPlanVZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbHPlanVZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursAudPercent.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursDist.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursAudN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursInter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursAud.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursItogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursItogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursEx.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHoursSRS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxZET.SuspendLayout()
        CType(Me.chkETFact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHinZET.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZETFact.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZETExp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.chkHoursPereattAudN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCtrlPereatt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursPereatt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZETPereatt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.chkSubject.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKafName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmpt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIndex.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.chkCmbSession.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbCourse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbImestr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.chkET.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAudN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAud.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkItogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkZET.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.chkCtrlInSession.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursPrPreparing.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursDist.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHoursInter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbVZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSelectAll.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSaveParam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.chkET_VZ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(721, 428)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.Color.MediumBlue
        Me.LinkLabel1.Location = New System.Drawing.Point(9, 10)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(337, 18)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Отображать в плане следующую информацию:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.chkControls)
        Me.GroupBox1.Controls.Add(Me.chkCmbControls)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox1.Location = New System.Drawing.Point(7, 101)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(549, 45)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Контроль"
        '
        'chkControls
        '
        Me.chkControls.EditValue = True
        Me.chkControls.Location = New System.Drawing.Point(9, 19)
        Me.chkControls.Name = "chkControls"
        Me.chkControls.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkControls.Properties.Appearance.Options.UseFont = True
        Me.chkControls.Properties.Caption = "Формы контроля"
        Me.chkControls.Size = New System.Drawing.Size(125, 19)
        Me.chkControls.TabIndex = 12
        '
        'chkCmbControls
        '
        Me.chkCmbControls.Location = New System.Drawing.Point(143, 18)
        Me.chkCmbControls.Name = "chkCmbControls"
        Me.chkCmbControls.Properties.AllowMultiSelect = True
        Me.chkCmbControls.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbControls.Properties.Appearance.Options.UseFont = True
        Me.chkCmbControls.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbControls.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbControls.Size = New System.Drawing.Size(403, 22)
        Me.chkCmbControls.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.gbVarPart)
        Me.GroupBox3.Controls.Add(Me.GroupBox11)
        Me.GroupBox3.Controls.Add(Me.GroupBox9)
        Me.GroupBox3.Controls.Add(Me.GroupBoxZET)
        Me.GroupBox3.Controls.Add(Me.GroupBox10)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox3.Location = New System.Drawing.Point(6, 31)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(563, 385)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Общая"
        '
        'gbVarPart
        '
        Me.gbVarPart.Controls.Add(Me.chkVarAud)
        Me.gbVarPart.Controls.Add(Me.chkVarMax)
        Me.gbVarPart.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.gbVarPart.ForeColor = System.Drawing.Color.DarkBlue
        Me.gbVarPart.Location = New System.Drawing.Point(376, 304)
        Me.gbVarPart.Name = "gbVarPart"
        Me.gbVarPart.Size = New System.Drawing.Size(180, 72)
        Me.gbVarPart.TabIndex = 21
        Me.gbVarPart.TabStop = False
        Me.gbVarPart.Text = "Доля вариативной части"
        '
        'chkVarAud
        '
        Me.chkVarAud.Location = New System.Drawing.Point(10, 45)
        Me.chkVarAud.Name = "chkVarAud"
        Me.chkVarAud.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkVarAud.Properties.Appearance.Options.UseFont = True
        Me.chkVarAud.Properties.Caption = "по обязательной"
        Me.chkVarAud.Size = New System.Drawing.Size(164, 19)
        Me.chkVarAud.TabIndex = 18
        '
        'chkVarMax
        '
        Me.chkVarMax.EditValue = True
        Me.chkVarMax.Location = New System.Drawing.Point(10, 21)
        Me.chkVarMax.Name = "chkVarMax"
        Me.chkVarMax.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkVarMax.Properties.Appearance.Options.UseFont = True
        Me.chkVarMax.Properties.Caption = "по максимальной"
        Me.chkVarMax.Size = New System.Drawing.Size(164, 19)
        Me.chkVarMax.TabIndex = 17
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkHoursOstIzuchAudN)
        Me.GroupBox11.Controls.Add(Me.chkHoursOstIzuch)
        Me.GroupBox11.Controls.Add(Me.chkZETOstIzuch)
        Me.GroupBox11.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.GroupBox11.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox11.Location = New System.Drawing.Point(191, 304)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(180, 46)
        Me.GroupBox11.TabIndex = 20
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Подлежит изучению"
        '
        'chkHoursOstIzuchAudN
        '
        Me.chkHoursOstIzuchAudN.EditValue = True
        Me.chkHoursOstIzuchAudN.Location = New System.Drawing.Point(119, 21)
        Me.chkHoursOstIzuchAudN.Name = "chkHoursOstIzuchAudN"
        Me.chkHoursOstIzuchAudN.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursOstIzuchAudN.Properties.Appearance.Options.UseFont = True
        Me.chkHoursOstIzuchAudN.Properties.Caption = "Обяз."
        Me.chkHoursOstIzuchAudN.Size = New System.Drawing.Size(58, 19)
        Me.chkHoursOstIzuchAudN.TabIndex = 21
        '
        'chkHoursOstIzuch
        '
        Me.chkHoursOstIzuch.EditValue = True
        Me.chkHoursOstIzuch.Location = New System.Drawing.Point(57, 21)
        Me.chkHoursOstIzuch.Name = "chkHoursOstIzuch"
        Me.chkHoursOstIzuch.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursOstIzuch.Properties.Appearance.Options.UseFont = True
        Me.chkHoursOstIzuch.Properties.Caption = "Часов"
        Me.chkHoursOstIzuch.Size = New System.Drawing.Size(65, 19)
        Me.chkHoursOstIzuch.TabIndex = 18
        '
        'chkZETOstIzuch
        '
        Me.chkZETOstIzuch.EditValue = True
        Me.chkZETOstIzuch.Location = New System.Drawing.Point(6, 21)
        Me.chkZETOstIzuch.Name = "chkZETOstIzuch"
        Me.chkZETOstIzuch.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETOstIzuch.Properties.Appearance.Options.UseFont = True
        Me.chkZETOstIzuch.Properties.Caption = "з.е. "
        Me.chkZETOstIzuch.Size = New System.Drawing.Size(49, 19)
        Me.chkZETOstIzuch.TabIndex = 17
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkPHoursPrPreparing)
        Me.GroupBox9.Controls.Add(Me.chkPHoursPrPercent)
        Me.GroupBox9.Controls.Add(Me.chkHPlanVZ)
        Me.GroupBox9.Controls.Add(Me.chkCmbHPlanVZ)
        Me.GroupBox9.Controls.Add(Me.chkPHoursAudPercent)
        Me.GroupBox9.Controls.Add(Me.chkPHoursDist)
        Me.GroupBox9.Controls.Add(Me.chkPHoursAudN)
        Me.GroupBox9.Controls.Add(Me.chkPHoursInter)
        Me.GroupBox9.Controls.Add(Me.chkPHoursAud)
        Me.GroupBox9.Controls.Add(Me.chkPHoursItogo)
        Me.GroupBox9.Controls.Add(Me.chkHoursItogo)
        Me.GroupBox9.Controls.Add(Me.chkPHoursEx)
        Me.GroupBox9.Controls.Add(Me.chkPHoursSRS)
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.GroupBox9.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox9.Location = New System.Drawing.Point(7, 147)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(549, 156)
        Me.GroupBox9.TabIndex = 18
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Итого часов:"
        '
        'chkPHoursPrPreparing
        '
        Me.chkPHoursPrPreparing.Location = New System.Drawing.Point(326, 99)
        Me.chkPHoursPrPreparing.Name = "chkPHoursPrPreparing"
        Me.chkPHoursPrPreparing.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursPrPreparing.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursPrPreparing.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPHoursPrPreparing.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPHoursPrPreparing.Properties.AutoHeight = False
        Me.chkPHoursPrPreparing.Properties.Caption = "- на практическую подготовку"
        Me.chkPHoursPrPreparing.Size = New System.Drawing.Size(217, 20)
        Me.chkPHoursPrPreparing.TabIndex = 34
        '
        'chkPHoursPrPercent
        '
        Me.chkPHoursPrPercent.Location = New System.Drawing.Point(326, 47)
        Me.chkPHoursPrPercent.Name = "chkPHoursPrPercent"
        Me.chkPHoursPrPercent.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursPrPercent.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursPrPercent.Properties.Caption = "- доля практических"
        Me.chkPHoursPrPercent.Size = New System.Drawing.Size(150, 19)
        Me.chkPHoursPrPercent.TabIndex = 33
        '
        'chkHPlanVZ
        '
        Me.chkHPlanVZ.Location = New System.Drawing.Point(7, 126)
        Me.chkHPlanVZ.Name = "chkHPlanVZ"
        Me.chkHPlanVZ.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHPlanVZ.Properties.Appearance.Options.UseFont = True
        Me.chkHPlanVZ.Properties.Caption = "- по видам занятий"
        Me.chkHPlanVZ.Size = New System.Drawing.Size(130, 19)
        Me.chkHPlanVZ.TabIndex = 32
        '
        'chkCmbHPlanVZ
        '
        Me.chkCmbHPlanVZ.Location = New System.Drawing.Point(143, 125)
        Me.chkCmbHPlanVZ.Name = "chkCmbHPlanVZ"
        Me.chkCmbHPlanVZ.Properties.AllowMultiSelect = True
        Me.chkCmbHPlanVZ.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbHPlanVZ.Properties.Appearance.Options.UseFont = True
        Me.chkCmbHPlanVZ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbHPlanVZ.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbHPlanVZ.Size = New System.Drawing.Size(403, 22)
        Me.chkCmbHPlanVZ.TabIndex = 31
        '
        'chkPHoursAudPercent
        '
        Me.chkPHoursAudPercent.Location = New System.Drawing.Point(326, 21)
        Me.chkPHoursAudPercent.Name = "chkPHoursAudPercent"
        Me.chkPHoursAudPercent.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursAudPercent.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursAudPercent.Properties.Caption = "- доля контактных"
        Me.chkPHoursAudPercent.Size = New System.Drawing.Size(124, 19)
        Me.chkPHoursAudPercent.TabIndex = 30
        '
        'chkPHoursDist
        '
        Me.chkPHoursDist.Location = New System.Drawing.Point(141, 99)
        Me.chkPHoursDist.Name = "chkPHoursDist"
        Me.chkPHoursDist.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursDist.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursDist.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPHoursDist.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPHoursDist.Properties.AutoHeight = False
        Me.chkPHoursDist.Properties.Caption = "- в электронной форме"
        Me.chkPHoursDist.Size = New System.Drawing.Size(170, 20)
        Me.chkPHoursDist.TabIndex = 29
        '
        'chkPHoursAudN
        '
        Me.chkPHoursAudN.Location = New System.Drawing.Point(7, 99)
        Me.chkPHoursAudN.Name = "chkPHoursAudN"
        Me.chkPHoursAudN.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursAudN.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursAudN.Properties.Caption = "- аудиторных"
        Me.chkPHoursAudN.Size = New System.Drawing.Size(107, 19)
        Me.chkPHoursAudN.TabIndex = 28
        '
        'chkPHoursInter
        '
        Me.chkPHoursInter.Location = New System.Drawing.Point(141, 73)
        Me.chkPHoursInter.Name = "chkPHoursInter"
        Me.chkPHoursInter.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursInter.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursInter.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPHoursInter.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPHoursInter.Properties.AutoHeight = False
        Me.chkPHoursInter.Properties.Caption = "- в интерактивной форме"
        Me.chkPHoursInter.Size = New System.Drawing.Size(170, 20)
        Me.chkPHoursInter.TabIndex = 27
        '
        'chkPHoursAud
        '
        Me.chkPHoursAud.EditValue = True
        Me.chkPHoursAud.Location = New System.Drawing.Point(6, 73)
        Me.chkPHoursAud.Name = "chkPHoursAud"
        Me.chkPHoursAud.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursAud.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursAud.Properties.Caption = "- контактных"
        Me.chkPHoursAud.Size = New System.Drawing.Size(107, 19)
        Me.chkPHoursAud.TabIndex = 26
        '
        'chkPHoursItogo
        '
        Me.chkPHoursItogo.EditValue = True
        Me.chkPHoursItogo.Location = New System.Drawing.Point(6, 47)
        Me.chkPHoursItogo.Name = "chkPHoursItogo"
        Me.chkPHoursItogo.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursItogo.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursItogo.Properties.Caption = "- по плану"
        Me.chkPHoursItogo.Size = New System.Drawing.Size(107, 19)
        Me.chkPHoursItogo.TabIndex = 25
        '
        'chkHoursItogo
        '
        Me.chkHoursItogo.EditValue = True
        Me.chkHoursItogo.Location = New System.Drawing.Point(6, 21)
        Me.chkHoursItogo.Name = "chkHoursItogo"
        Me.chkHoursItogo.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursItogo.Properties.Appearance.Options.UseFont = True
        Me.chkHoursItogo.Properties.Caption = "- экспертное"
        Me.chkHoursItogo.Size = New System.Drawing.Size(107, 19)
        Me.chkHoursItogo.TabIndex = 24
        '
        'chkPHoursEx
        '
        Me.chkPHoursEx.EditValue = True
        Me.chkPHoursEx.Location = New System.Drawing.Point(141, 47)
        Me.chkPHoursEx.Name = "chkPHoursEx"
        Me.chkPHoursEx.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursEx.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursEx.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPHoursEx.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkPHoursEx.Properties.AutoHeight = False
        Me.chkPHoursEx.Properties.Caption = "- на контроль"
        Me.chkPHoursEx.Size = New System.Drawing.Size(118, 20)
        Me.chkPHoursEx.TabIndex = 23
        '
        'chkPHoursSRS
        '
        Me.chkPHoursSRS.EditValue = True
        Me.chkPHoursSRS.Location = New System.Drawing.Point(141, 21)
        Me.chkPHoursSRS.Name = "chkPHoursSRS"
        Me.chkPHoursSRS.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPHoursSRS.Properties.Appearance.Options.UseFont = True
        Me.chkPHoursSRS.Properties.Caption = "- СР"
        Me.chkPHoursSRS.Size = New System.Drawing.Size(118, 19)
        Me.chkPHoursSRS.TabIndex = 22
        '
        'GroupBoxZET
        '
        Me.GroupBoxZET.Controls.Add(Me.chkETFact)
        Me.GroupBoxZET.Controls.Add(Me.chkHinZET)
        Me.GroupBoxZET.Controls.Add(Me.chkZETFact)
        Me.GroupBoxZET.Controls.Add(Me.chkZETExp)
        Me.GroupBoxZET.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.GroupBoxZET.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBoxZET.Location = New System.Drawing.Point(326, 16)
        Me.GroupBoxZET.Name = "GroupBoxZET"
        Me.GroupBoxZET.Size = New System.Drawing.Size(230, 85)
        Me.GroupBoxZET.TabIndex = 17
        Me.GroupBoxZET.TabStop = False
        Me.GroupBoxZET.Text = "з.е."
        '
        'chkETFact
        '
        Me.chkETFact.EditValue = True
        Me.chkETFact.Location = New System.Drawing.Point(148, 50)
        Me.chkETFact.Name = "chkETFact"
        Me.chkETFact.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkETFact.Properties.Appearance.Options.UseFont = True
        Me.chkETFact.Properties.Caption = "е.т. (факт)"
        Me.chkETFact.Size = New System.Drawing.Size(79, 19)
        Me.chkETFact.TabIndex = 22
        '
        'chkHinZET
        '
        Me.chkHinZET.EditValue = True
        Me.chkHinZET.Location = New System.Drawing.Point(7, 50)
        Me.chkHinZET.Name = "chkHinZET"
        Me.chkHinZET.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHinZET.Properties.Appearance.Options.UseFont = True
        Me.chkHinZET.Properties.Caption = "Часов в однойЗЕТ"
        Me.chkHinZET.Size = New System.Drawing.Size(135, 19)
        Me.chkHinZET.TabIndex = 21
        '
        'chkZETFact
        '
        Me.chkZETFact.EditValue = True
        Me.chkZETFact.Location = New System.Drawing.Point(148, 20)
        Me.chkZETFact.Name = "chkZETFact"
        Me.chkZETFact.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETFact.Properties.Appearance.Options.UseFont = True
        Me.chkZETFact.Properties.Caption = "з.е. (факт)"
        Me.chkZETFact.Size = New System.Drawing.Size(79, 19)
        Me.chkZETFact.TabIndex = 18
        '
        'chkZETExp
        '
        Me.chkZETExp.EditValue = True
        Me.chkZETExp.Location = New System.Drawing.Point(7, 20)
        Me.chkZETExp.Name = "chkZETExp"
        Me.chkZETExp.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETExp.Properties.Appearance.Options.UseFont = True
        Me.chkZETExp.Properties.Caption = "з.е. (экспертное)"
        Me.chkZETExp.Size = New System.Drawing.Size(135, 19)
        Me.chkZETExp.TabIndex = 17
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkHoursPereattAudN)
        Me.GroupBox10.Controls.Add(Me.chkCtrlPereatt)
        Me.GroupBox10.Controls.Add(Me.chkHoursPereatt)
        Me.GroupBox10.Controls.Add(Me.chkZETPereatt)
        Me.GroupBox10.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.GroupBox10.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox10.Location = New System.Drawing.Point(6, 304)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(180, 72)
        Me.GroupBox10.TabIndex = 19
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Изучено и переатт."
        '
        'chkHoursPereattAudN
        '
        Me.chkHoursPereattAudN.EditValue = True
        Me.chkHoursPereattAudN.Location = New System.Drawing.Point(110, 21)
        Me.chkHoursPereattAudN.Name = "chkHoursPereattAudN"
        Me.chkHoursPereattAudN.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursPereattAudN.Properties.Appearance.Options.UseFont = True
        Me.chkHoursPereattAudN.Properties.Caption = "Обяз."
        Me.chkHoursPereattAudN.Size = New System.Drawing.Size(64, 19)
        Me.chkHoursPereattAudN.TabIndex = 20
        '
        'chkCtrlPereatt
        '
        Me.chkCtrlPereatt.EditValue = True
        Me.chkCtrlPereatt.Location = New System.Drawing.Point(9, 45)
        Me.chkCtrlPereatt.Name = "chkCtrlPereatt"
        Me.chkCtrlPereatt.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCtrlPereatt.Properties.Appearance.Options.UseFont = True
        Me.chkCtrlPereatt.Properties.Caption = "Формы контроля"
        Me.chkCtrlPereatt.Size = New System.Drawing.Size(125, 19)
        Me.chkCtrlPereatt.TabIndex = 19
        '
        'chkHoursPereatt
        '
        Me.chkHoursPereatt.EditValue = True
        Me.chkHoursPereatt.Location = New System.Drawing.Point(51, 21)
        Me.chkHoursPereatt.Name = "chkHoursPereatt"
        Me.chkHoursPereatt.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursPereatt.Properties.Appearance.Options.UseFont = True
        Me.chkHoursPereatt.Properties.Caption = "Часов"
        Me.chkHoursPereatt.Size = New System.Drawing.Size(64, 19)
        Me.chkHoursPereatt.TabIndex = 18
        '
        'chkZETPereatt
        '
        Me.chkZETPereatt.EditValue = True
        Me.chkZETPereatt.Location = New System.Drawing.Point(9, 21)
        Me.chkZETPereatt.Name = "chkZETPereatt"
        Me.chkZETPereatt.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETPereatt.Properties.Appearance.Options.UseFont = True
        Me.chkZETPereatt.Properties.Caption = "з.е. "
        Me.chkZETPereatt.Size = New System.Drawing.Size(47, 19)
        Me.chkZETPereatt.TabIndex = 17
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.chkSubject)
        Me.GroupBox4.Controls.Add(Me.chkLevel)
        Me.GroupBox4.Controls.Add(Me.chkKafName)
        Me.GroupBox4.Controls.Add(Me.chkKaf)
        Me.GroupBox4.Controls.Add(Me.chkCmpt)
        Me.GroupBox4.Controls.Add(Me.chkIndex)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(313, 85)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        '
        'chkSubject
        '
        Me.chkSubject.Location = New System.Drawing.Point(141, 62)
        Me.chkSubject.Name = "chkSubject"
        Me.chkSubject.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSubject.Properties.Appearance.Options.UseFont = True
        Me.chkSubject.Properties.Caption = "Предметная область"
        Me.chkSubject.Size = New System.Drawing.Size(165, 19)
        Me.chkSubject.TabIndex = 17
        Me.chkSubject.Visible = False
        '
        'chkLevel
        '
        Me.chkLevel.Location = New System.Drawing.Point(7, 62)
        Me.chkLevel.Name = "chkLevel"
        Me.chkLevel.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkLevel.Properties.Appearance.Options.UseFont = True
        Me.chkLevel.Properties.Caption = "Уровень"
        Me.chkLevel.Size = New System.Drawing.Size(106, 19)
        Me.chkLevel.TabIndex = 16
        '
        'chkKafName
        '
        Me.chkKafName.EditValue = True
        Me.chkKafName.Location = New System.Drawing.Point(141, 38)
        Me.chkKafName.Name = "chkKafName"
        Me.chkKafName.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKafName.Properties.Appearance.Options.UseFont = True
        Me.chkKafName.Properties.Caption = "Наименование кафедры"
        Me.chkKafName.Size = New System.Drawing.Size(167, 19)
        Me.chkKafName.TabIndex = 15
        '
        'chkKaf
        '
        Me.chkKaf.EditValue = True
        Me.chkKaf.Location = New System.Drawing.Point(7, 38)
        Me.chkKaf.Name = "chkKaf"
        Me.chkKaf.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKaf.Properties.Appearance.Options.UseFont = True
        Me.chkKaf.Properties.Caption = "Код кафедры"
        Me.chkKaf.Size = New System.Drawing.Size(106, 19)
        Me.chkKaf.TabIndex = 14
        '
        'chkCmpt
        '
        Me.chkCmpt.EditValue = True
        Me.chkCmpt.Location = New System.Drawing.Point(141, 14)
        Me.chkCmpt.Name = "chkCmpt"
        Me.chkCmpt.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmpt.Properties.Appearance.Options.UseFont = True
        Me.chkCmpt.Properties.Caption = "Компетенции"
        Me.chkCmpt.Size = New System.Drawing.Size(105, 19)
        Me.chkCmpt.TabIndex = 13
        '
        'chkIndex
        '
        Me.chkIndex.EditValue = True
        Me.chkIndex.Location = New System.Drawing.Point(7, 14)
        Me.chkIndex.Name = "chkIndex"
        Me.chkIndex.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIndex.Properties.Appearance.Options.UseFont = True
        Me.chkIndex.Properties.Caption = "Индекс"
        Me.chkIndex.Size = New System.Drawing.Size(84, 19)
        Me.chkIndex.TabIndex = 12
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.GroupBox12)
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox6.Location = New System.Drawing.Point(570, 31)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(323, 385)
        Me.GroupBox6.TabIndex = 11
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "В семестрах/на курсах"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox12.Controls.Add(Me.chkCmbSession)
        Me.GroupBox12.Controls.Add(Me.rbtFilterSession)
        Me.GroupBox12.Controls.Add(Me.chkCmbCourse)
        Me.GroupBox12.Controls.Add(Me.chkCmbImestr)
        Me.GroupBox12.Controls.Add(Me.rbtFilterImestr)
        Me.GroupBox12.Controls.Add(Me.rbtFilterCourse)
        Me.GroupBox12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox12.Location = New System.Drawing.Point(7, 278)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(313, 98)
        Me.GroupBox12.TabIndex = 16
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Фильтр"
        '
        'chkCmbSession
        '
        Me.chkCmbSession.Location = New System.Drawing.Point(115, 70)
        Me.chkCmbSession.Name = "chkCmbSession"
        Me.chkCmbSession.Properties.AllowMultiSelect = True
        Me.chkCmbSession.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbSession.Properties.Appearance.Options.UseFont = True
        Me.chkCmbSession.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbSession.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbSession.Size = New System.Drawing.Size(192, 22)
        Me.chkCmbSession.TabIndex = 27
        '
        'rbtFilterSession
        '
        Me.rbtFilterSession.AutoSize = True
        Me.rbtFilterSession.Location = New System.Drawing.Point(9, 71)
        Me.rbtFilterSession.Name = "rbtFilterSession"
        Me.rbtFilterSession.Size = New System.Drawing.Size(70, 20)
        Me.rbtFilterSession.TabIndex = 26
        Me.rbtFilterSession.Text = "Сессии"
        Me.rbtFilterSession.UseVisualStyleBackColor = True
        '
        'chkCmbCourse
        '
        Me.chkCmbCourse.Location = New System.Drawing.Point(115, 45)
        Me.chkCmbCourse.Name = "chkCmbCourse"
        Me.chkCmbCourse.Properties.AllowMultiSelect = True
        Me.chkCmbCourse.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbCourse.Properties.Appearance.Options.UseFont = True
        Me.chkCmbCourse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbCourse.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbCourse.Size = New System.Drawing.Size(192, 22)
        Me.chkCmbCourse.TabIndex = 25
        '
        'chkCmbImestr
        '
        Me.chkCmbImestr.Location = New System.Drawing.Point(115, 21)
        Me.chkCmbImestr.Name = "chkCmbImestr"
        Me.chkCmbImestr.Properties.AllowMultiSelect = True
        Me.chkCmbImestr.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbImestr.Properties.Appearance.Options.UseFont = True
        Me.chkCmbImestr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbImestr.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbImestr.Size = New System.Drawing.Size(192, 22)
        Me.chkCmbImestr.TabIndex = 24
        '
        'rbtFilterImestr
        '
        Me.rbtFilterImestr.AutoSize = True
        Me.rbtFilterImestr.Checked = True
        Me.rbtFilterImestr.Location = New System.Drawing.Point(9, 21)
        Me.rbtFilterImestr.Name = "rbtFilterImestr"
        Me.rbtFilterImestr.Size = New System.Drawing.Size(86, 20)
        Me.rbtFilterImestr.TabIndex = 21
        Me.rbtFilterImestr.TabStop = True
        Me.rbtFilterImestr.Text = "Семестры"
        Me.rbtFilterImestr.UseVisualStyleBackColor = True
        '
        'rbtFilterCourse
        '
        Me.rbtFilterCourse.AutoSize = True
        Me.rbtFilterCourse.Location = New System.Drawing.Point(9, 45)
        Me.rbtFilterCourse.Name = "rbtFilterCourse"
        Me.rbtFilterCourse.Size = New System.Drawing.Size(64, 20)
        Me.rbtFilterCourse.TabIndex = 7
        Me.rbtFilterCourse.Text = "Курсы"
        Me.rbtFilterCourse.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkET)
        Me.GroupBox7.Controls.Add(Me.chkAudN)
        Me.GroupBox7.Controls.Add(Me.chkAud)
        Me.GroupBox7.Controls.Add(Me.chkItogo)
        Me.GroupBox7.Controls.Add(Me.chkZET)
        Me.GroupBox7.Location = New System.Drawing.Point(7, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(314, 68)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        '
        'chkET
        '
        Me.chkET.EditValue = True
        Me.chkET.Location = New System.Drawing.Point(89, 17)
        Me.chkET.Name = "chkET"
        Me.chkET.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkET.Properties.Appearance.Options.UseFont = True
        Me.chkET.Properties.Caption = "е.т."
        Me.chkET.Size = New System.Drawing.Size(40, 19)
        Me.chkET.TabIndex = 18
        '
        'chkAudN
        '
        Me.chkAudN.Location = New System.Drawing.Point(166, 42)
        Me.chkAudN.Name = "chkAudN"
        Me.chkAudN.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAudN.Properties.Appearance.Options.UseFont = True
        Me.chkAudN.Properties.Caption = "Аудиторные часов"
        Me.chkAudN.Size = New System.Drawing.Size(130, 19)
        Me.chkAudN.TabIndex = 17
        '
        'chkAud
        '
        Me.chkAud.Location = New System.Drawing.Point(8, 42)
        Me.chkAud.Name = "chkAud"
        Me.chkAud.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAud.Properties.Appearance.Options.UseFont = True
        Me.chkAud.Properties.Caption = "Контактные часы"
        Me.chkAud.Size = New System.Drawing.Size(130, 19)
        Me.chkAud.TabIndex = 16
        '
        'chkItogo
        '
        Me.chkItogo.EditValue = True
        Me.chkItogo.Location = New System.Drawing.Point(166, 17)
        Me.chkItogo.Name = "chkItogo"
        Me.chkItogo.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkItogo.Properties.Appearance.Options.UseFont = True
        Me.chkItogo.Properties.Caption = "Итого часов"
        Me.chkItogo.Size = New System.Drawing.Size(98, 19)
        Me.chkItogo.TabIndex = 15
        '
        'chkZET
        '
        Me.chkZET.EditValue = True
        Me.chkZET.Location = New System.Drawing.Point(7, 17)
        Me.chkZET.Name = "chkZET"
        Me.chkZET.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZET.Properties.Appearance.Options.UseFont = True
        Me.chkZET.Properties.Caption = "з.е."
        Me.chkZET.Size = New System.Drawing.Size(48, 19)
        Me.chkZET.TabIndex = 14
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox2.Controls.Add(Me.rbtHoursInW)
        Me.GroupBox2.Controls.Add(Me.rbtHours)
        Me.GroupBox2.Controls.Add(Me.chkVZ)
        Me.GroupBox2.Controls.Add(Me.chkCmbVZ)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 84)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(313, 190)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'chkCtrlInSession
        '
        Me.chkCtrlInSession.Location = New System.Drawing.Point(3, 78)
        Me.chkCtrlInSession.Name = "chkCtrlInSession"
        Me.chkCtrlInSession.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCtrlInSession.Properties.Appearance.Options.UseFont = True
        Me.chkCtrlInSession.Properties.Caption = "Формы контроля (в сессиях)"
        Me.chkCtrlInSession.Size = New System.Drawing.Size(241, 19)
        Me.chkCtrlInSession.TabIndex = 19
        '
        'chkHoursPrPreparing
        '
        Me.chkHoursPrPreparing.Location = New System.Drawing.Point(3, 53)
        Me.chkHoursPrPreparing.Name = "chkHoursPrPreparing"
        Me.chkHoursPrPreparing.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursPrPreparing.Properties.Appearance.Options.UseFont = True
        Me.chkHoursPrPreparing.Properties.Caption = "Часы на практическую подготовку"
        Me.chkHoursPrPreparing.Size = New System.Drawing.Size(235, 19)
        Me.chkHoursPrPreparing.TabIndex = 18
        '
        'chkHoursDist
        '
        Me.chkHoursDist.Location = New System.Drawing.Point(3, 28)
        Me.chkHoursDist.Name = "chkHoursDist"
        Me.chkHoursDist.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursDist.Properties.Appearance.Options.UseFont = True
        Me.chkHoursDist.Properties.Caption = "Часы в электронной форме"
        Me.chkHoursDist.Size = New System.Drawing.Size(200, 19)
        Me.chkHoursDist.TabIndex = 17
        '
        'chkHoursInter
        '
        Me.chkHoursInter.Location = New System.Drawing.Point(3, 3)
        Me.chkHoursInter.Name = "chkHoursInter"
        Me.chkHoursInter.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursInter.Properties.Appearance.Options.UseFont = True
        Me.chkHoursInter.Properties.Caption = "Часы в интерактивной форме"
        Me.chkHoursInter.Size = New System.Drawing.Size(200, 19)
        Me.chkHoursInter.TabIndex = 16
        '
        'rbtHoursInW
        '
        Me.rbtHoursInW.AutoSize = True
        Me.rbtHoursInW.Location = New System.Drawing.Point(10, 67)
        Me.rbtHoursInW.Name = "rbtHoursInW"
        Me.rbtHoursInW.Size = New System.Drawing.Size(119, 20)
        Me.rbtHoursInW.TabIndex = 14
        Me.rbtHoursInW.Text = "Часы в неделю"
        Me.rbtHoursInW.UseVisualStyleBackColor = True
        '
        'rbtHours
        '
        Me.rbtHours.AutoSize = True
        Me.rbtHours.Checked = True
        Me.rbtHours.Location = New System.Drawing.Point(10, 44)
        Me.rbtHours.Name = "rbtHours"
        Me.rbtHours.Size = New System.Drawing.Size(177, 20)
        Me.rbtHours.TabIndex = 13
        Me.rbtHours.TabStop = True
        Me.rbtHours.Text = "В объемных показателях"
        Me.rbtHours.UseVisualStyleBackColor = True
        '
        'chkVZ
        '
        Me.chkVZ.EditValue = True
        Me.chkVZ.Location = New System.Drawing.Point(7, 17)
        Me.chkVZ.Name = "chkVZ"
        Me.chkVZ.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkVZ.Properties.Appearance.Options.UseFont = True
        Me.chkVZ.Properties.Caption = "Виды занятий"
        Me.chkVZ.Size = New System.Drawing.Size(102, 19)
        Me.chkVZ.TabIndex = 12
        '
        'chkCmbVZ
        '
        Me.chkCmbVZ.Location = New System.Drawing.Point(115, 17)
        Me.chkCmbVZ.Name = "chkCmbVZ"
        Me.chkCmbVZ.Properties.AllowMultiSelect = True
        Me.chkCmbVZ.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbVZ.Properties.Appearance.Options.UseFont = True
        Me.chkCmbVZ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbVZ.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbVZ.Size = New System.Drawing.Size(192, 22)
        Me.chkCmbVZ.TabIndex = 8
        '
        'chkSelectAll
        '
        Me.chkSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSelectAll.Location = New System.Drawing.Point(10, 415)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSelectAll.Properties.Appearance.Options.UseFont = True
        Me.chkSelectAll.Properties.Caption = "Выбрать/снять все"
        Me.chkSelectAll.Size = New System.Drawing.Size(140, 19)
        Me.chkSelectAll.TabIndex = 13
        '
        'chkSaveParam
        '
        Me.chkSaveParam.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSaveParam.Location = New System.Drawing.Point(10, 437)
        Me.chkSaveParam.Name = "chkSaveParam"
        Me.chkSaveParam.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSaveParam.Properties.Appearance.Options.UseFont = True
        Me.chkSaveParam.Properties.Caption = "Сохранять параметры вида плана"
        Me.chkSaveParam.Size = New System.Drawing.Size(232, 19)
        Me.chkSaveParam.TabIndex = 15
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkET_VZ, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHoursInter, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkCtrlInSession, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHoursDist, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHoursPrPreparing, 0, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 86)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(247, 102)
        Me.TableLayoutPanel2.TabIndex = 20
        '
        'chkET_VZ
        '
        Me.chkET_VZ.Location = New System.Drawing.Point(3, 103)
        Me.chkET_VZ.Name = "chkET_VZ"
        Me.chkET_VZ.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkET_VZ.Properties.Appearance.Options.UseFont = True
        Me.chkET_VZ.Properties.Caption = "е.т. по видам занятий"
        Me.chkET_VZ.Size = New System.Drawing.Size(219, 19)
        Me.chkET_VZ.TabIndex = 21
        Me.chkET_VZ.Visible = False
        '
        'DialogSetViewPlan
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(896, 463)
        Me.Controls.Add(Me.chkSaveParam)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSetViewPlan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Настроить вид плана"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.chkControls.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbControls.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.gbVarPart.ResumeLayout(False)
        CType(Me.chkVarAud.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVarMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.chkHoursOstIzuchAudN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursOstIzuch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZETOstIzuch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.chkPHoursPrPreparing.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursPrPercent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHPlanVZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbHPlanVZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursAudPercent.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursDist.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursAudN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursInter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursAud.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursItogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursItogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursEx.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHoursSRS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxZET.ResumeLayout(False)
        CType(Me.chkETFact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHinZET.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZETFact.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZETExp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.chkHoursPereattAudN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCtrlPereatt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursPereatt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZETPereatt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.chkSubject.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKafName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkKaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmpt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIndex.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.chkCmbSession.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbCourse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbImestr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.chkET.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAudN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAud.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkItogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkZET.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.chkCtrlInSession.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursPrPreparing.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursDist.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHoursInter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbVZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSelectAll.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSaveParam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.chkET_VZ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
