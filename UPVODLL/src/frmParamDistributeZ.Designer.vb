<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamDistributeZ
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamDistributeZ))
        Me.GroupBoxFizkult = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAttenFK = New System.Windows.Forms.Label()
        Me.GridForFizkult = New FlexCell.Grid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbtNotIntZETFizk = New System.Windows.Forms.RadioButton()
        Me.rbtIntZETFizk = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkSaveParam = New System.Windows.Forms.CheckBox()
        Me.btnAuto = New System.Windows.Forms.Button()
        Me.GroupBoxKontrol = New System.Windows.Forms.GroupBox()
        Me.UpDownHoursZachO = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UpDownHoursZach = New System.Windows.Forms.NumericUpDown()
        Me.UpDownHoursEx = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBoxKSR = New System.Windows.Forms.GroupBox()
        Me.chkWithKSR_KP_KR = New DevExpress.XtraEditors.CheckEdit()
        Me.spEditHoursKSR = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkWithKSR = New DevExpress.XtraEditors.CheckEdit()
        Me.RadioGroup1 = New DevExpress.XtraEditors.RadioGroup()
        Me.spEditPersentKSR = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupBoxNagr = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.spHinWTO = New DevExpress.XtraEditors.SpinEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBoxFizkult.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.GroupBoxKontrol.SuspendLayout
        CType(Me.UpDownHoursZachO,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.UpDownHoursZach,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.UpDownHoursEx,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBoxKSR.SuspendLayout
        CType(Me.chkWithKSR_KP_KR.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.spEditHoursKSR.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        CType(Me.chkWithKSR.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RadioGroup1.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.spEditPersentKSR.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBoxNagr.SuspendLayout
        CType(Me.spHinWTO.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'GroupBoxFizkult
        '
        Me.GroupBoxFizkult.Controls.Add(Me.Label4)
        Me.GroupBoxFizkult.Controls.Add(Me.lblAttenFK)
        Me.GroupBoxFizkult.Controls.Add(Me.GridForFizkult)
        Me.GroupBoxFizkult.Controls.Add(Me.GroupBox4)
        Me.GroupBoxFizkult.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.GroupBoxFizkult.Location = New System.Drawing.Point(8, 234)
        Me.GroupBoxFizkult.Name = "GroupBoxFizkult"
        Me.GroupBoxFizkult.Size = New System.Drawing.Size(638, 247)
        Me.GroupBoxFizkult.TabIndex = 3
        Me.GroupBoxFizkult.TabStop = false
        Me.GroupBoxFizkult.Text = "Распределение часов по дисциплине ""[pname]"""
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 191)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Примечание:"
        '
        'lblAttenFK
        '
        Me.lblAttenFK.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.lblAttenFK.Location = New System.Drawing.Point(17, 209)
        Me.lblAttenFK.Name = "lblAttenFK"
        Me.lblAttenFK.Size = New System.Drawing.Size(600, 31)
        Me.lblAttenFK.TabIndex = 3
        Me.lblAttenFK.Text = " При превышении максимально допустимого количества часов по дисциплине ""[pname]"" " & _ 
            "в год план не будет удовлетворять требованиям ФГОС-3"
        '
        'GridForFizkult
        '
        Me.GridForFizkult.AllowUserResizing = FlexCell.ResizeEnum.NotAllowed
        Me.GridForFizkult.BackColorBkg = System.Drawing.Color.Transparent
        Me.GridForFizkult.BackColorFixed = System.Drawing.Color.Aquamarine
        Me.GridForFizkult.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(128,Byte),Integer))
        Me.GridForFizkult.BackColorSel = System.Drawing.Color.Transparent
        Me.GridForFizkult.BorderColor = System.Drawing.Color.DarkGray
        Me.GridForFizkult.CellBorderColor = System.Drawing.Color.Gray
        Me.GridForFizkult.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.GridForFizkult.CheckedImage = CType(resources.GetObject("GridForFizkult.CheckedImage"),System.Drawing.Bitmap)
        Me.GridForFizkult.DisplayFocusRect = false
        Me.GridForFizkult.DisplayRowArrow = true
        Me.GridForFizkult.DrawMode = FlexCell.DrawModeEnum.GDIPlus
        Me.GridForFizkult.EnterKeyMoveTo = FlexCell.MoveToEnum.Right
        Me.GridForFizkult.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.GridForFizkult.GridColor = System.Drawing.Color.DarkGray
        Me.GridForFizkult.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridForFizkult.Location = New System.Drawing.Point(13, 76)
        Me.GridForFizkult.Name = "GridForFizkult"
        Me.GridForFizkult.Rows = 4
        Me.GridForFizkult.Size = New System.Drawing.Size(617, 106)
        Me.GridForFizkult.TabIndex = 2
        Me.GridForFizkult.UncheckedImage = CType(resources.GetObject("GridForFizkult.UncheckedImage"),System.Drawing.Bitmap)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtNotIntZETFizk)
        Me.GroupBox4.Controls.Add(Me.rbtIntZETFizk)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(616, 51)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = false
        '
        'rbtNotIntZETFizk
        '
        Me.rbtNotIntZETFizk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.rbtNotIntZETFizk.Location = New System.Drawing.Point(315, 13)
        Me.rbtNotIntZETFizk.Name = "rbtNotIntZETFizk"
        Me.rbtNotIntZETFizk.Size = New System.Drawing.Size(288, 34)
        Me.rbtNotIntZETFizk.TabIndex = 1
        Me.rbtNotIntZETFizk.Text = "Распределять зачетные единицы на данный курс пропорционально отведенным часам"
        Me.rbtNotIntZETFizk.UseVisualStyleBackColor = false
        '
        'rbtIntZETFizk
        '
        Me.rbtIntZETFizk.Checked = true
        Me.rbtIntZETFizk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.rbtIntZETFizk.Location = New System.Drawing.Point(6, 13)
        Me.rbtIntZETFizk.Name = "rbtIntZETFizk"
        Me.rbtIntZETFizk.Size = New System.Drawing.Size(307, 34)
        Me.rbtIntZETFizk.TabIndex = 0
        Me.rbtIntZETFizk.TabStop = true
        Me.rbtIntZETFizk.Text = "Относить зачетную единицу к данному курсу по мере набора 200 часов"
        Me.rbtIntZETFizk.UseVisualStyleBackColor = false
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(443, 487)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = true
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(549, 487)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'chkSaveParam
        '
        Me.chkSaveParam.AutoSize = true
        Me.chkSaveParam.Checked = true
        Me.chkSaveParam.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveParam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.chkSaveParam.Location = New System.Drawing.Point(8, 498)
        Me.chkSaveParam.Name = "chkSaveParam"
        Me.chkSaveParam.Size = New System.Drawing.Size(312, 19)
        Me.chkSaveParam.TabIndex = 8
        Me.chkSaveParam.Text = "Сохранять параметры распределения з.е."
        Me.chkSaveParam.UseVisualStyleBackColor = true
        '
        'btnAuto
        '
        Me.btnAuto.Location = New System.Drawing.Point(337, 487)
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(100, 30)
        Me.btnAuto.TabIndex = 9
        Me.btnAuto.Text = "По умолчанию"
        Me.btnAuto.UseVisualStyleBackColor = true
        '
        'GroupBoxKontrol
        '
        Me.GroupBoxKontrol.Controls.Add(Me.UpDownHoursZachO)
        Me.GroupBoxKontrol.Controls.Add(Me.Label1)
        Me.GroupBoxKontrol.Controls.Add(Me.UpDownHoursZach)
        Me.GroupBoxKontrol.Controls.Add(Me.UpDownHoursEx)
        Me.GroupBoxKontrol.Controls.Add(Me.Label6)
        Me.GroupBoxKontrol.Controls.Add(Me.Label5)
        Me.GroupBoxKontrol.Controls.Add(Me.Label7)
        Me.GroupBoxKontrol.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.GroupBoxKontrol.Location = New System.Drawing.Point(12, 5)
        Me.GroupBoxKontrol.Name = "GroupBoxKontrol"
        Me.GroupBoxKontrol.Size = New System.Drawing.Size(634, 75)
        Me.GroupBoxKontrol.TabIndex = 10
        Me.GroupBoxKontrol.TabStop = false
        Me.GroupBoxKontrol.Text = "Распределение часов на контроль"
        '
        'UpDownHoursZachO
        '
        Me.UpDownHoursZachO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownHoursZachO.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.UpDownHoursZachO.ForeColor = System.Drawing.Color.Black
        Me.UpDownHoursZachO.Location = New System.Drawing.Point(564, 46)
        Me.UpDownHoursZachO.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.UpDownHoursZachO.Name = "UpDownHoursZachO"
        Me.UpDownHoursZachO.Size = New System.Drawing.Size(45, 23)
        Me.UpDownHoursZachO.TabIndex = 6
        Me.UpDownHoursZachO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownHoursZachO.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(438, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "зачет с оценкой"
        '
        'UpDownHoursZach
        '
        Me.UpDownHoursZach.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownHoursZach.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.UpDownHoursZach.ForeColor = System.Drawing.Color.Black
        Me.UpDownHoursZach.Location = New System.Drawing.Point(325, 46)
        Me.UpDownHoursZach.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.UpDownHoursZach.Name = "UpDownHoursZach"
        Me.UpDownHoursZach.Size = New System.Drawing.Size(45, 23)
        Me.UpDownHoursZach.TabIndex = 4
        Me.UpDownHoursZach.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownHoursZach.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'UpDownHoursEx
        '
        Me.UpDownHoursEx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownHoursEx.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.UpDownHoursEx.ForeColor = System.Drawing.Color.Black
        Me.UpDownHoursEx.Location = New System.Drawing.Point(146, 46)
        Me.UpDownHoursEx.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.UpDownHoursEx.Name = "UpDownHoursEx"
        Me.UpDownHoursEx.Size = New System.Drawing.Size(45, 23)
        Me.UpDownHoursEx.TabIndex = 3
        Me.UpDownHoursEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownHoursEx.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(270, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "зачет"
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(73, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "экзамен"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(203, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Количество часов, отводимое на"
        '
        'GroupBoxKSR
        '
        Me.GroupBoxKSR.Controls.Add(Me.chkWithKSR_KP_KR)
        Me.GroupBoxKSR.Controls.Add(Me.spEditHoursKSR)
        Me.GroupBoxKSR.Controls.Add(Me.GroupBox1)
        Me.GroupBoxKSR.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.GroupBoxKSR.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxKSR.Location = New System.Drawing.Point(12, 80)
        Me.GroupBoxKSR.Name = "GroupBoxKSR"
        Me.GroupBoxKSR.Size = New System.Drawing.Size(634, 97)
        Me.GroupBoxKSR.TabIndex = 7
        Me.GroupBoxKSR.TabStop = false
        Me.GroupBoxKSR.Text = "Часы на КСР"
        '
        'chkWithKSR_KP_KR
        '
        Me.chkWithKSR_KP_KR.Location = New System.Drawing.Point(8, 69)
        Me.chkWithKSR_KP_KR.Name = "chkWithKSR_KP_KR"
        Me.chkWithKSR_KP_KR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.chkWithKSR_KP_KR.Properties.Appearance.Options.UseFont = true
        Me.chkWithKSR_KP_KR.Properties.Appearance.Options.UseTextOptions = true
        Me.chkWithKSR_KP_KR.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.chkWithKSR_KP_KR.Properties.Caption = "Выделять часы на КСР при наличии КП, КР"
        Me.chkWithKSR_KP_KR.Size = New System.Drawing.Size(282, 20)
        Me.chkWithKSR_KP_KR.TabIndex = 18
        '
        'spEditHoursKSR
        '
        Me.spEditHoursKSR.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.spEditHoursKSR.Location = New System.Drawing.Point(296, 68)
        Me.spEditHoursKSR.Name = "spEditHoursKSR"
        Me.spEditHoursKSR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.spEditHoursKSR.Properties.Appearance.Options.UseFont = true
        Me.spEditHoursKSR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spEditHoursKSR.Properties.Mask.EditMask = "n0"
        Me.spEditHoursKSR.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.spEditHoursKSR.Size = New System.Drawing.Size(45, 22)
        Me.spEditHoursKSR.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkWithKSR)
        Me.GroupBox1.Controls.Add(Me.RadioGroup1)
        Me.GroupBox1.Controls.Add(Me.spEditPersentKSR)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(538, 45)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = false
        '
        'chkWithKSR
        '
        Me.chkWithKSR.Location = New System.Drawing.Point(2, 15)
        Me.chkWithKSR.Name = "chkWithKSR"
        Me.chkWithKSR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.chkWithKSR.Properties.Appearance.Options.UseFont = true
        Me.chkWithKSR.Properties.Caption = "Выделять часы на КСР"
        Me.chkWithKSR.Size = New System.Drawing.Size(172, 20)
        Me.chkWithKSR.TabIndex = 14
        '
        'RadioGroup1
        '
        Me.RadioGroup1.Location = New System.Drawing.Point(238, 13)
        Me.RadioGroup1.Name = "RadioGroup1"
        Me.RadioGroup1.Properties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.RadioGroup1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.RadioGroup1.Properties.Appearance.Options.UseBackColor = true
        Me.RadioGroup1.Properties.Appearance.Options.UseFont = true
        Me.RadioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "от СР"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "от аудиторных часов")})
        Me.RadioGroup1.Size = New System.Drawing.Size(291, 22)
        Me.RadioGroup1.TabIndex = 16
        '
        'spEditPersentKSR
        '
        Me.spEditPersentKSR.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.spEditPersentKSR.Location = New System.Drawing.Point(171, 14)
        Me.spEditPersentKSR.Name = "spEditPersentKSR"
        Me.spEditPersentKSR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.spEditPersentKSR.Properties.Appearance.Options.UseFont = true
        Me.spEditPersentKSR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spEditPersentKSR.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.spEditPersentKSR.Properties.Mask.EditMask = "p0"
        Me.spEditPersentKSR.Properties.MaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spEditPersentKSR.Size = New System.Drawing.Size(53, 22)
        Me.spEditPersentKSR.TabIndex = 15
        '
        'GroupBoxNagr
        '
        Me.GroupBoxNagr.Controls.Add(Me.Label2)
        Me.GroupBoxNagr.Controls.Add(Me.spHinWTO)
        Me.GroupBoxNagr.Controls.Add(Me.Label9)
        Me.GroupBoxNagr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.GroupBoxNagr.Location = New System.Drawing.Point(12, 183)
        Me.GroupBoxNagr.Name = "GroupBoxNagr"
        Me.GroupBoxNagr.Size = New System.Drawing.Size(634, 49)
        Me.GroupBoxNagr.TabIndex = 11
        Me.GroupBoxNagr.TabStop = false
        Me.GroupBoxNagr.Text = "Максимальная недельная нагрузка"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label2.Location = New System.Drawing.Point(197, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "часа"
        '
        'spHinWTO
        '
        Me.spHinWTO.EditValue = New Decimal(New Integer() {54, 0, 0, 0})
        Me.spHinWTO.Location = New System.Drawing.Point(146, 21)
        Me.spHinWTO.Name = "spHinWTO"
        Me.spHinWTO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.spHinWTO.Properties.Appearance.Options.UseFont = true
        Me.spHinWTO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spHinWTO.Properties.Mask.EditMask = "n0"
        Me.spHinWTO.Properties.MaxValue = New Decimal(New Integer() {144, 0, 0, 0})
        Me.spHinWTO.Size = New System.Drawing.Size(45, 22)
        Me.spHinWTO.TabIndex = 31
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(234, 16)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "в период  обучения:"
        '
        'frmParamDistributeZ
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(658, 525)
        Me.Controls.Add(Me.GroupBoxNagr)
        Me.Controls.Add(Me.GroupBoxKSR)
        Me.Controls.Add(Me.GroupBoxKontrol)
        Me.Controls.Add(Me.btnAuto)
        Me.Controls.Add(Me.chkSaveParam)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBoxFizkult)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmParamDistributeZ"
        Me.ShowIcon = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Параметры распределения з.е."
        Me.GroupBoxFizkult.ResumeLayout(false)
        Me.GroupBoxFizkult.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBoxKontrol.ResumeLayout(false)
        Me.GroupBoxKontrol.PerformLayout
        CType(Me.UpDownHoursZachO,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.UpDownHoursZach,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.UpDownHoursEx,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBoxKSR.ResumeLayout(false)
        CType(Me.chkWithKSR_KP_KR.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.spEditHoursKSR.Properties,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        CType(Me.chkWithKSR.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RadioGroup1.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.spEditPersentKSR.Properties,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBoxNagr.ResumeLayout(false)
        CType(Me.spHinWTO.Properties,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents GroupBoxFizkult As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNotIntZETFizk As System.Windows.Forms.RadioButton
    Friend WithEvents rbtIntZETFizk As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GridForFizkult As FlexCell.Grid
    Friend WithEvents lblAttenFK As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSaveParam As System.Windows.Forms.CheckBox
    Friend WithEvents btnAuto As System.Windows.Forms.Button
    Friend WithEvents GroupBoxKontrol As System.Windows.Forms.GroupBox
    Friend WithEvents UpDownHoursZachO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UpDownHoursZach As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownHoursEx As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxKSR As System.Windows.Forms.GroupBox
    Friend WithEvents chkWithKSR_KP_KR As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents spEditHoursKSR As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWithKSR As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents RadioGroup1 As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents spEditPersentKSR As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupBoxNagr As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents spHinWTO As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
