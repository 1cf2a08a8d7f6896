<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamDistribute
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamDistribute))
        Me.GroupBoxEx = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.spMaxHEx = New DevExpress.XtraEditors.SpinEdit
        Me.spMinHEx = New DevExpress.XtraEditors.SpinEdit
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBoxFizkult = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblAttenFK = New System.Windows.Forms.Label
        Me.GridForFizkult = New FlexCell.Grid
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rbtNotIntZETFizk = New System.Windows.Forms.RadioButton
        Me.rbtIntZETFizk = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBoxKSR = New System.Windows.Forms.GroupBox
        Me.chkChetnosty = New DevExpress.XtraEditors.CheckEdit
        Me.chkWithKSR_KP_KR = New DevExpress.XtraEditors.CheckEdit
        Me.spEditHoursKSR = New DevExpress.XtraEditors.SpinEdit
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkWithKSR = New DevExpress.XtraEditors.CheckEdit
        Me.RadioGroup1 = New DevExpress.XtraEditors.RadioGroup
        Me.spEditPersentKSR = New DevExpress.XtraEditors.SpinEdit
        Me.GroupBoxWeek = New System.Windows.Forms.GroupBox
        Me.GridWeekTOFact = New FlexCell.Grid
        Me.chkSaveParam = New System.Windows.Forms.CheckBox
        Me.btnAuto = New System.Windows.Forms.Button
        Me.GroupBoxNagr = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.spHinWEx = New DevExpress.XtraEditors.SpinEdit
        Me.spHinWTO = New DevExpress.XtraEditors.SpinEdit
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPanel = New System.Windows.Forms.Panel
        Me.GroupBoxEx.SuspendLayout()
        CType(Me.spMaxHEx.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spMinHEx.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFizkult.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBoxKSR.SuspendLayout()
        CType(Me.chkChetnosty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkWithKSR_KP_KR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spEditHoursKSR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkWithKSR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spEditPersentKSR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxWeek.SuspendLayout()
        Me.GroupBoxNagr.SuspendLayout()
        CType(Me.spHinWEx.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spHinWTO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.btnPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxEx
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBoxEx, 2)
        Me.GroupBoxEx.Controls.Add(Me.Label3)
        Me.GroupBoxEx.Controls.Add(Me.spMaxHEx)
        Me.GroupBoxEx.Controls.Add(Me.spMinHEx)
        Me.GroupBoxEx.Controls.Add(Me.Label1)
        Me.GroupBoxEx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxEx.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxEx.Location = New System.Drawing.Point(3, 116)
        Me.GroupBoxEx.Name = "GroupBoxEx"
        Me.GroupBoxEx.Size = New System.Drawing.Size(733, 48)
        Me.GroupBoxEx.TabIndex = 2
        Me.GroupBoxEx.TabStop = False
        Me.GroupBoxEx.Text = "Распределение часов на экзамены"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(471, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 16)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "до"
        '
        'spMaxHEx
        '
        Me.spMaxHEx.EditValue = New Decimal(New Integer() {36, 0, 0, 0})
        Me.spMaxHEx.Location = New System.Drawing.Point(497, 20)
        Me.spMaxHEx.Name = "spMaxHEx"
        Me.spMaxHEx.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.spMaxHEx.Properties.Appearance.Options.UseFont = True
        Me.spMaxHEx.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spMaxHEx.Properties.Increment = New Decimal(New Integer() {9, 0, 0, 0})
        Me.spMaxHEx.Properties.Mask.EditMask = "n0"
        Me.spMaxHEx.Properties.MaxValue = New Decimal(New Integer() {144, 0, 0, 0})
        Me.spMaxHEx.Size = New System.Drawing.Size(45, 22)
        Me.spMaxHEx.TabIndex = 8
        '
        'spMinHEx
        '
        Me.spMinHEx.EditValue = New Decimal(New Integer() {27, 0, 0, 0})
        Me.spMinHEx.Location = New System.Drawing.Point(414, 20)
        Me.spMinHEx.Name = "spMinHEx"
        Me.spMinHEx.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.spMinHEx.Properties.Appearance.Options.UseFont = True
        Me.spMinHEx.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spMinHEx.Properties.Increment = New Decimal(New Integer() {9, 0, 0, 0})
        Me.spMinHEx.Properties.Mask.EditMask = "n0"
        Me.spMinHEx.Properties.MaxValue = New Decimal(New Integer() {144, 0, 0, 0})
        Me.spMinHEx.Size = New System.Drawing.Size(45, 22)
        Me.spMinHEx.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(413, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Количество часов, отводимое на подготовку к одному экзамену от"
        '
        'GroupBoxFizkult
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBoxFizkult, 2)
        Me.GroupBoxFizkult.Controls.Add(Me.Label4)
        Me.GroupBoxFizkult.Controls.Add(Me.lblAttenFK)
        Me.GroupBoxFizkult.Controls.Add(Me.GridForFizkult)
        Me.GroupBoxFizkult.Controls.Add(Me.GroupBox4)
        Me.GroupBoxFizkult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxFizkult.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxFizkult.Location = New System.Drawing.Point(3, 348)
        Me.GroupBoxFizkult.Name = "GroupBoxFizkult"
        Me.GroupBoxFizkult.Size = New System.Drawing.Size(733, 337)
        Me.GroupBoxFizkult.TabIndex = 3
        Me.GroupBoxFizkult.TabStop = False
        Me.GroupBoxFizkult.Text = "Распределение часов по дисциплине ""[pname]"""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 288)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Примечание:"
        '
        'lblAttenFK
        '
        Me.lblAttenFK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblAttenFK.Location = New System.Drawing.Point(17, 303)
        Me.lblAttenFK.Name = "lblAttenFK"
        Me.lblAttenFK.Size = New System.Drawing.Size(701, 31)
        Me.lblAttenFK.TabIndex = 3
        Me.lblAttenFK.Text = " При превышении максимально допустимого количества часов по дисциплине ""[pname]"" " & _
            "в год план не будет удовлетворять требованиям ФГОС-3"
        '
        'GridForFizkult
        '
        Me.GridForFizkult.AllowUserResizing = FlexCell.ResizeEnum.flexResizeBoth
        Me.GridForFizkult.BackColorBkg = System.Drawing.Color.Transparent
        Me.GridForFizkult.BackColorFixed = System.Drawing.Color.Aquamarine
        Me.GridForFizkult.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GridForFizkult.BackColorSel = System.Drawing.Color.Transparent
        Me.GridForFizkult.BorderColor = System.Drawing.Color.DarkGray
        Me.GridForFizkult.CellBorderColor = System.Drawing.Color.Gray
        Me.GridForFizkult.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.GridForFizkult.CheckedImage = CType(resources.GetObject("GridForFizkult.CheckedImage"), System.Drawing.Bitmap)
        Me.GridForFizkult.DisplayFocusRect = False
        Me.GridForFizkult.DisplayRowArrow = True
        Me.GridForFizkult.DrawMode = FlexCell.DrawModeEnum.flexDrawThemed
        Me.GridForFizkult.EnterKeyMoveTo = FlexCell.MoveToEnum.flexMoveToRight
        Me.GridForFizkult.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridForFizkult.GridColor = System.Drawing.Color.DarkGray
        Me.GridForFizkult.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridForFizkult.Location = New System.Drawing.Point(4, 78)
        Me.GridForFizkult.Name = "GridForFizkult"
        Me.GridForFizkult.Size = New System.Drawing.Size(723, 209)
        Me.GridForFizkult.TabIndex = 14
        Me.GridForFizkult.UncheckedImage = CType(resources.GetObject("GridForFizkult.UncheckedImage"), System.Drawing.Bitmap)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtNotIntZETFizk)
        Me.GroupBox4.Controls.Add(Me.rbtIntZETFizk)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 22)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(722, 54)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'rbtNotIntZETFizk
        '
        Me.rbtNotIntZETFizk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtNotIntZETFizk.Location = New System.Drawing.Point(372, 13)
        Me.rbtNotIntZETFizk.Name = "rbtNotIntZETFizk"
        Me.rbtNotIntZETFizk.Size = New System.Drawing.Size(288, 34)
        Me.rbtNotIntZETFizk.TabIndex = 13
        Me.rbtNotIntZETFizk.Text = "Распределять зачетные единицы на данный курс пропорционально отведенным часам"
        Me.rbtNotIntZETFizk.UseVisualStyleBackColor = False
        '
        'rbtIntZETFizk
        '
        Me.rbtIntZETFizk.Checked = True
        Me.rbtIntZETFizk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtIntZETFizk.Location = New System.Drawing.Point(6, 13)
        Me.rbtIntZETFizk.Name = "rbtIntZETFizk"
        Me.rbtIntZETFizk.Size = New System.Drawing.Size(307, 34)
        Me.rbtIntZETFizk.TabIndex = 12
        Me.rbtIntZETFizk.TabStop = True
        Me.rbtIntZETFizk.Text = "Относить зачетную единицу к данному курсу по мере набора 200 часов"
        Me.rbtIntZETFizk.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOK.Location = New System.Drawing.Point(109, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 30)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(215, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 30)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBoxKSR
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBoxKSR, 2)
        Me.GroupBoxKSR.Controls.Add(Me.chkChetnosty)
        Me.GroupBoxKSR.Controls.Add(Me.chkWithKSR_KP_KR)
        Me.GroupBoxKSR.Controls.Add(Me.spEditHoursKSR)
        Me.GroupBoxKSR.Controls.Add(Me.GroupBox1)
        Me.GroupBoxKSR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxKSR.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxKSR.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxKSR.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxKSR.Name = "GroupBoxKSR"
        Me.GroupBoxKSR.Size = New System.Drawing.Size(733, 107)
        Me.GroupBoxKSR.TabIndex = 6
        Me.GroupBoxKSR.TabStop = False
        Me.GroupBoxKSR.Text = "Часы на КСР"
        '
        'chkChetnosty
        '
        Me.chkChetnosty.EditValue = True
        Me.chkChetnosty.Location = New System.Drawing.Point(8, 83)
        Me.chkChetnosty.Name = "chkChetnosty"
        Me.chkChetnosty.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkChetnosty.Properties.Appearance.Options.UseFont = True
        Me.chkChetnosty.Properties.Appearance.Options.UseTextOptions = True
        Me.chkChetnosty.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.chkChetnosty.Properties.Caption = "Соблюдать четность аудиторных часов"
        Me.chkChetnosty.Size = New System.Drawing.Size(282, 20)
        Me.chkChetnosty.TabIndex = 6
        '
        'chkWithKSR_KP_KR
        '
        Me.chkWithKSR_KP_KR.Location = New System.Drawing.Point(8, 62)
        Me.chkWithKSR_KP_KR.Name = "chkWithKSR_KP_KR"
        Me.chkWithKSR_KP_KR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkWithKSR_KP_KR.Properties.Appearance.Options.UseFont = True
        Me.chkWithKSR_KP_KR.Properties.Appearance.Options.UseTextOptions = True
        Me.chkWithKSR_KP_KR.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.chkWithKSR_KP_KR.Properties.Caption = "Выделять часы на КСР при наличии КП, КР"
        Me.chkWithKSR_KP_KR.Size = New System.Drawing.Size(282, 20)
        Me.chkWithKSR_KP_KR.TabIndex = 4
        '
        'spEditHoursKSR
        '
        Me.spEditHoursKSR.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.spEditHoursKSR.Location = New System.Drawing.Point(296, 61)
        Me.spEditHoursKSR.Name = "spEditHoursKSR"
        Me.spEditHoursKSR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.spEditHoursKSR.Properties.Appearance.Options.UseFont = True
        Me.spEditHoursKSR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spEditHoursKSR.Properties.Mask.EditMask = "n0"
        Me.spEditHoursKSR.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.spEditHoursKSR.Size = New System.Drawing.Size(45, 22)
        Me.spEditHoursKSR.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkWithKSR)
        Me.GroupBox1.Controls.Add(Me.RadioGroup1)
        Me.GroupBox1.Controls.Add(Me.spEditPersentKSR)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(538, 38)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'chkWithKSR
        '
        Me.chkWithKSR.Location = New System.Drawing.Point(2, 15)
        Me.chkWithKSR.Name = "chkWithKSR"
        Me.chkWithKSR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkWithKSR.Properties.Appearance.Options.UseFont = True
        Me.chkWithKSR.Properties.Caption = "Выделять часы на КСР"
        Me.chkWithKSR.Size = New System.Drawing.Size(172, 20)
        Me.chkWithKSR.TabIndex = 1
        '
        'RadioGroup1
        '
        Me.RadioGroup1.Location = New System.Drawing.Point(238, 12)
        Me.RadioGroup1.Name = "RadioGroup1"
        Me.RadioGroup1.Properties.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.RadioGroup1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioGroup1.Properties.Appearance.Options.UseBackColor = True
        Me.RadioGroup1.Properties.Appearance.Options.UseFont = True
        Me.RadioGroup1.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "от СР"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "от аудиторных часов")})
        Me.RadioGroup1.Size = New System.Drawing.Size(291, 22)
        Me.RadioGroup1.TabIndex = 3
        '
        'spEditPersentKSR
        '
        Me.spEditPersentKSR.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.spEditPersentKSR.Location = New System.Drawing.Point(171, 14)
        Me.spEditPersentKSR.Name = "spEditPersentKSR"
        Me.spEditPersentKSR.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.spEditPersentKSR.Properties.Appearance.Options.UseFont = True
        Me.spEditPersentKSR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spEditPersentKSR.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.spEditPersentKSR.Properties.Mask.EditMask = "p0"
        Me.spEditPersentKSR.Properties.MaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spEditPersentKSR.Size = New System.Drawing.Size(53, 22)
        Me.spEditPersentKSR.TabIndex = 2
        '
        'GroupBoxWeek
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBoxWeek, 2)
        Me.GroupBoxWeek.Controls.Add(Me.GridWeekTOFact)
        Me.GroupBoxWeek.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxWeek.Location = New System.Drawing.Point(3, 246)
        Me.GroupBoxWeek.Name = "GroupBoxWeek"
        Me.GroupBoxWeek.Size = New System.Drawing.Size(733, 96)
        Me.GroupBoxWeek.TabIndex = 7
        Me.GroupBoxWeek.TabStop = False
        Me.GroupBoxWeek.Text = "Соблюдение кратности в семестрах аудиторных часов неделям"
        '
        'GridWeekTOFact
        '
        Me.GridWeekTOFact.AllowUserResizing = FlexCell.ResizeEnum.flexResizeBoth
        Me.GridWeekTOFact.BackColorBkg = System.Drawing.Color.Transparent
        Me.GridWeekTOFact.BackColorFixed = System.Drawing.Color.Aquamarine
        Me.GridWeekTOFact.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GridWeekTOFact.BackColorSel = System.Drawing.Color.Transparent
        Me.GridWeekTOFact.BorderColor = System.Drawing.Color.DarkGray
        Me.GridWeekTOFact.CellBorderColor = System.Drawing.Color.Gray
        Me.GridWeekTOFact.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.GridWeekTOFact.CheckedImage = CType(resources.GetObject("GridWeekTOFact.CheckedImage"), System.Drawing.Bitmap)
        Me.GridWeekTOFact.DisplayFocusRect = False
        Me.GridWeekTOFact.DisplayRowArrow = True
        Me.GridWeekTOFact.DrawMode = FlexCell.DrawModeEnum.flexDrawThemed
        Me.GridWeekTOFact.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridWeekTOFact.GridColor = System.Drawing.Color.DarkGray
        Me.GridWeekTOFact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridWeekTOFact.Location = New System.Drawing.Point(3, 20)
        Me.GridWeekTOFact.Name = "GridWeekTOFact"
        Me.GridWeekTOFact.Rows = 2
        Me.GridWeekTOFact.Size = New System.Drawing.Size(724, 70)
        Me.GridWeekTOFact.TabIndex = 11
        Me.GridWeekTOFact.UncheckedImage = CType(resources.GetObject("GridWeekTOFact.UncheckedImage"), System.Drawing.Bitmap)
        '
        'chkSaveParam
        '
        Me.chkSaveParam.AutoSize = True
        Me.chkSaveParam.Checked = True
        Me.chkSaveParam.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaveParam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSaveParam.Location = New System.Drawing.Point(10, 698)
        Me.chkSaveParam.Margin = New System.Windows.Forms.Padding(10, 10, 3, 3)
        Me.chkSaveParam.Name = "chkSaveParam"
        Me.chkSaveParam.Size = New System.Drawing.Size(312, 19)
        Me.chkSaveParam.TabIndex = 15
        Me.chkSaveParam.Text = "Сохранять параметры распределения з.е."
        Me.chkSaveParam.UseVisualStyleBackColor = True
        '
        'btnAuto
        '
        Me.btnAuto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAuto.Location = New System.Drawing.Point(3, 3)
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(100, 30)
        Me.btnAuto.TabIndex = 16
        Me.btnAuto.Text = "По умолчанию"
        Me.btnAuto.UseVisualStyleBackColor = True
        '
        'GroupBoxNagr
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBoxNagr, 2)
        Me.GroupBoxNagr.Controls.Add(Me.Label8)
        Me.GroupBoxNagr.Controls.Add(Me.Label7)
        Me.GroupBoxNagr.Controls.Add(Me.spHinWEx)
        Me.GroupBoxNagr.Controls.Add(Me.spHinWTO)
        Me.GroupBoxNagr.Controls.Add(Me.Label6)
        Me.GroupBoxNagr.Controls.Add(Me.Label5)
        Me.GroupBoxNagr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxNagr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxNagr.Location = New System.Drawing.Point(3, 170)
        Me.GroupBoxNagr.Name = "GroupBoxNagr"
        Me.GroupBoxNagr.Size = New System.Drawing.Size(733, 70)
        Me.GroupBoxNagr.TabIndex = 10
        Me.GroupBoxNagr.TabStop = False
        Me.GroupBoxNagr.Text = "Максимальная недельная нагрузка"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(295, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 16)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "часа"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(295, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 16)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "часа"
        '
        'spHinWEx
        '
        Me.spHinWEx.EditValue = New Decimal(New Integer() {54, 0, 0, 0})
        Me.spHinWEx.Location = New System.Drawing.Point(244, 44)
        Me.spHinWEx.Name = "spHinWEx"
        Me.spHinWEx.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.spHinWEx.Properties.Appearance.Options.UseFont = True
        Me.spHinWEx.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spHinWEx.Properties.Mask.EditMask = "n0"
        Me.spHinWEx.Properties.MaxValue = New Decimal(New Integer() {144, 0, 0, 0})
        Me.spHinWEx.Size = New System.Drawing.Size(45, 22)
        Me.spHinWEx.TabIndex = 10
        '
        'spHinWTO
        '
        Me.spHinWTO.EditValue = New Decimal(New Integer() {54, 0, 0, 0})
        Me.spHinWTO.Location = New System.Drawing.Point(244, 21)
        Me.spHinWTO.Name = "spHinWTO"
        Me.spHinWTO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.spHinWTO.Properties.Appearance.Options.UseFont = True
        Me.spHinWTO.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.spHinWTO.Properties.Mask.EditMask = "n0"
        Me.spHinWTO.Properties.MaxValue = New Decimal(New Integer() {144, 0, 0, 0})
        Me.spHinWTO.Size = New System.Drawing.Size(45, 22)
        Me.spHinWTO.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(233, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "- в период экзаменационных сессий:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(234, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "- в период теоретического обучения:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.29229!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.70771!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnPanel, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBoxKSR, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBoxNagr, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSaveParam, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBoxEx, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBoxWeek, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBoxFizkult, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(739, 728)
        Me.TableLayoutPanel1.TabIndex = 19
        '
        'btnPanel
        '
        Me.btnPanel.Controls.Add(Me.btnCancel)
        Me.btnPanel.Controls.Add(Me.btnOK)
        Me.btnPanel.Controls.Add(Me.btnAuto)
        Me.btnPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPanel.Location = New System.Drawing.Point(418, 691)
        Me.btnPanel.Name = "btnPanel"
        Me.btnPanel.Size = New System.Drawing.Size(318, 35)
        Me.btnPanel.TabIndex = 20
        '
        'frmParamDistribute
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoScroll = True
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(739, 728)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmParamDistribute"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Параметры распределения з.е."
        Me.GroupBoxEx.ResumeLayout(False)
        CType(Me.spMaxHEx.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spMinHEx.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFizkult.ResumeLayout(False)
        Me.GroupBoxFizkult.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBoxKSR.ResumeLayout(False)
        CType(Me.chkChetnosty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkWithKSR_KP_KR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spEditHoursKSR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.chkWithKSR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroup1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spEditPersentKSR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxWeek.ResumeLayout(False)
        Me.GroupBoxNagr.ResumeLayout(False)
        CType(Me.spHinWEx.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spHinWTO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.btnPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxEx As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxFizkult As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNotIntZETFizk As System.Windows.Forms.RadioButton
    Friend WithEvents rbtIntZETFizk As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GridForFizkult As FlexCell.Grid
    Friend WithEvents lblAttenFK As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxKSR As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxWeek As System.Windows.Forms.GroupBox
    Friend WithEvents GridWeekTOFact As FlexCell.Grid
    Friend WithEvents chkSaveParam As System.Windows.Forms.CheckBox
    Friend WithEvents btnAuto As System.Windows.Forms.Button
    Friend WithEvents chkWithKSR As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents spEditPersentKSR As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioGroup1 As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents chkWithKSR_KP_KR As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents spEditHoursKSR As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkChetnosty As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents spMaxHEx As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents spMinHEx As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupBoxNagr As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents spHinWEx As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents spHinWTO As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnPanel As System.Windows.Forms.Panel
End Class
