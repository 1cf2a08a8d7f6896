<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamForPlanZ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamForPlanZ))
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkPrPreparingHours = New System.Windows.Forms.CheckBox()
        Me.chkKontactHours = New System.Windows.Forms.CheckBox()
        Me.chkDiffNIR = New System.Windows.Forms.CheckBox()
        Me.chkDistHours = New System.Windows.Forms.CheckBox()
        Me.chkInterHours = New System.Windows.Forms.CheckBox()
        Me.chkFacultativy = New System.Windows.Forms.CheckBox()
        Me.chkFizkult = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.numCountS = New System.Windows.Forms.NumericUpDown()
        Me.LabelCountS = New System.Windows.Forms.Label()
        Me.rbtCourse = New System.Windows.Forms.RadioButton()
        Me.rbtImestr = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnUmol = New System.Windows.Forms.Button()
        Me.lblProc = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.grbHoursCtrl = New System.Windows.Forms.GroupBox()
        Me.UpDownHoursZachO = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UpDownHoursZach = New System.Windows.Forms.NumericUpDown()
        Me.UpDownHoursEx = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.UpDownMinAudCh = New System.Windows.Forms.NumericUpDown()
        Me.UpDownMaxAudCh = New System.Windows.Forms.NumericUpDown()
        Me.chkMinAudCh = New System.Windows.Forms.CheckBox()
        Me.chkMaxAudCh = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSrokMongth = New System.Windows.Forms.TextBox()
        Me.UpDownSrokMongth = New System.Windows.Forms.NumericUpDown()
        Me.txtSrokYear = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UpDownSrokYear = New System.Windows.Forms.NumericUpDown()
        Me.optUvelich = New System.Windows.Forms.RadioButton()
        Me.optSame = New System.Windows.Forms.RadioButton()
        Me.grbDaysDoroga = New System.Windows.Forms.GroupBox()
        Me.GridDaySession = New FlexCell.Grid()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GridControlBlocks = New DevExpress.XtraGrid.GridControl()
        Me.GridBlocks = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.NumberCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IndexCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ProcentCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkKompetence = New System.Windows.Forms.CheckBox()
        Me.chkKursovye = New System.Windows.Forms.CheckBox()
        Me.btnUseFile = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.chkImportSesZ = New System.Windows.Forms.CheckBox()
        Me.chkImportSpec = New System.Windows.Forms.CheckBox()
        Me.chkSvod = New System.Windows.Forms.CheckBox()
        Me.chkNormy = New System.Windows.Forms.CheckBox()
        Me.chkPract = New System.Windows.Forms.CheckBox()
        Me.chkIGA = New System.Windows.Forms.CheckBox()
        Me.chkPlan = New System.Windows.Forms.CheckBox()
        Me.chkTitul = New System.Windows.Forms.CheckBox()
        Me.IndexBlockCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox8.SuspendLayout()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numCountS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbHoursCtrl.SuspendLayout()
        CType(Me.UpDownHoursZachO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownHoursZach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownHoursEx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.UpDownMinAudCh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownMaxAudCh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.UpDownSrokMongth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownSrokYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDaysDoroga.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.GridControlBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkPrPreparingHours)
        Me.GroupBox8.Controls.Add(Me.chkKontactHours)
        Me.GroupBox8.Controls.Add(Me.chkDiffNIR)
        Me.GroupBox8.Controls.Add(Me.chkDistHours)
        Me.GroupBox8.Controls.Add(Me.chkInterHours)
        Me.GroupBox8.Controls.Add(Me.chkFacultativy)
        Me.GroupBox8.Controls.Add(Me.chkFizkult)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(3, 70)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(277, 160)
        Me.GroupBox8.TabIndex = 253
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Перенести с планом"
        '
        'chkPrPreparingHours
        '
        Me.chkPrPreparingHours.AutoSize = True
        Me.chkPrPreparingHours.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPrPreparingHours.ForeColor = System.Drawing.Color.Blue
        Me.chkPrPreparingHours.Location = New System.Drawing.Point(6, 90)
        Me.chkPrPreparingHours.Name = "chkPrPreparingHours"
        Me.chkPrPreparingHours.Size = New System.Drawing.Size(218, 19)
        Me.chkPrPreparingHours.TabIndex = 259
        Me.chkPrPreparingHours.Text = "Часы на практическую подготовку"
        Me.chkPrPreparingHours.UseVisualStyleBackColor = True
        '
        'chkKontactHours
        '
        Me.chkKontactHours.AutoSize = True
        Me.chkKontactHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontactHours.ForeColor = System.Drawing.Color.Blue
        Me.chkKontactHours.Location = New System.Drawing.Point(6, 136)
        Me.chkKontactHours.Name = "chkKontactHours"
        Me.chkKontactHours.Size = New System.Drawing.Size(265, 19)
        Me.chkKontactHours.TabIndex = 258
        Me.chkKontactHours.Text = "Часы контактной работы на аттестацию"
        Me.chkKontactHours.UseVisualStyleBackColor = True
        '
        'chkDiffNIR
        '
        Me.chkDiffNIR.AutoSize = True
        Me.chkDiffNIR.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiffNIR.ForeColor = System.Drawing.Color.Blue
        Me.chkDiffNIR.Location = New System.Drawing.Point(6, 113)
        Me.chkDiffNIR.Name = "chkDiffNIR"
        Me.chkDiffNIR.Size = New System.Drawing.Size(211, 19)
        Me.chkDiffNIR.TabIndex = 257
        Me.chkDiffNIR.Text = "НИР сделать рассредоточенной"
        Me.chkDiffNIR.UseVisualStyleBackColor = True
        '
        'chkDistHours
        '
        Me.chkDistHours.AutoSize = True
        Me.chkDistHours.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDistHours.ForeColor = System.Drawing.Color.Blue
        Me.chkDistHours.Location = New System.Drawing.Point(6, 67)
        Me.chkDistHours.Name = "chkDistHours"
        Me.chkDistHours.Size = New System.Drawing.Size(183, 19)
        Me.chkDistHours.TabIndex = 256
        Me.chkDistHours.Text = "Часы в электронной форме"
        Me.chkDistHours.UseVisualStyleBackColor = True
        '
        'chkInterHours
        '
        Me.chkInterHours.AutoSize = True
        Me.chkInterHours.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkInterHours.ForeColor = System.Drawing.Color.Blue
        Me.chkInterHours.Location = New System.Drawing.Point(6, 44)
        Me.chkInterHours.Name = "chkInterHours"
        Me.chkInterHours.Size = New System.Drawing.Size(195, 19)
        Me.chkInterHours.TabIndex = 255
        Me.chkInterHours.Text = "Часы в интерактивной форме"
        Me.chkInterHours.UseVisualStyleBackColor = True
        '
        'chkFacultativy
        '
        Me.chkFacultativy.AutoSize = True
        Me.chkFacultativy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFacultativy.ForeColor = System.Drawing.Color.Blue
        Me.chkFacultativy.Location = New System.Drawing.Point(149, 21)
        Me.chkFacultativy.Name = "chkFacultativy"
        Me.chkFacultativy.Size = New System.Drawing.Size(105, 19)
        Me.chkFacultativy.TabIndex = 254
        Me.chkFacultativy.Text = "Факультативы"
        Me.chkFacultativy.UseVisualStyleBackColor = True
        '
        'chkFizkult
        '
        Me.chkFizkult.AutoSize = True
        Me.chkFizkult.Checked = True
        Me.chkFizkult.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFizkult.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFizkult.ForeColor = System.Drawing.Color.Blue
        Me.chkFizkult.Location = New System.Drawing.Point(6, 21)
        Me.chkFizkult.Name = "chkFizkult"
        Me.chkFizkult.Size = New System.Drawing.Size(145, 19)
        Me.chkFizkult.TabIndex = 253
        Me.chkFizkult.Text = "Физическая культура"
        Me.chkFizkult.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 480)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(464, 30)
        Me.ProgressBar1.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numCountS)
        Me.GroupBox1.Controls.Add(Me.LabelCountS)
        Me.GroupBox1.Controls.Add(Me.rbtCourse)
        Me.GroupBox1.Controls.Add(Me.rbtImestr)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 96)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Параметры построения"
        '
        'numCountS
        '
        Me.numCountS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCountS.ForeColor = System.Drawing.Color.Blue
        Me.numCountS.Location = New System.Drawing.Point(169, 69)
        Me.numCountS.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numCountS.Name = "numCountS"
        Me.numCountS.Size = New System.Drawing.Size(47, 21)
        Me.numCountS.TabIndex = 37
        '
        'LabelCountS
        '
        Me.LabelCountS.AutoSize = True
        Me.LabelCountS.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelCountS.ForeColor = System.Drawing.Color.Blue
        Me.LabelCountS.Location = New System.Drawing.Point(25, 72)
        Me.LabelCountS.Name = "LabelCountS"
        Me.LabelCountS.Size = New System.Drawing.Size(138, 15)
        Me.LabelCountS.TabIndex = 36
        Me.LabelCountS.Text = "Сессий в учебном году:"
        '
        'rbtCourse
        '
        Me.rbtCourse.AutoSize = True
        Me.rbtCourse.Checked = True
        Me.rbtCourse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtCourse.ForeColor = System.Drawing.Color.Blue
        Me.rbtCourse.Location = New System.Drawing.Point(8, 46)
        Me.rbtCourse.Name = "rbtCourse"
        Me.rbtCourse.Size = New System.Drawing.Size(245, 19)
        Me.rbtCourse.TabIndex = 2
        Me.rbtCourse.TabStop = True
        Me.rbtCourse.Text = "Планирование по курсам (с сессиями)"
        Me.rbtCourse.UseVisualStyleBackColor = True
        '
        'rbtImestr
        '
        Me.rbtImestr.AutoSize = True
        Me.rbtImestr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtImestr.ForeColor = System.Drawing.Color.Blue
        Me.rbtImestr.Location = New System.Drawing.Point(9, 21)
        Me.rbtImestr.Name = "rbtImestr"
        Me.rbtImestr.Size = New System.Drawing.Size(193, 19)
        Me.rbtImestr.TabIndex = 1
        Me.rbtImestr.Text = "Планирование по семестрам"
        Me.rbtImestr.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(612, 479)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(138, 30)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Выход"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOk.Location = New System.Drawing.Point(471, 480)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(138, 30)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "Ок"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnUmol
        '
        Me.btnUmol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUmol.Location = New System.Drawing.Point(471, 445)
        Me.btnUmol.Name = "btnUmol"
        Me.btnUmol.Size = New System.Drawing.Size(279, 30)
        Me.btnUmol.TabIndex = 9
        Me.btnUmol.Text = "Восстановить значения по умолчанию"
        Me.btnUmol.UseVisualStyleBackColor = True
        '
        'lblProc
        '
        Me.lblProc.BackColor = System.Drawing.Color.Azure
        Me.lblProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Blue
        Me.lblProc.Location = New System.Drawing.Point(416, 445)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(50, 30)
        Me.lblProc.TabIndex = 8
        Me.lblProc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComment
        '
        Me.lblComment.BackColor = System.Drawing.Color.Azure
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(2, 445)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(408, 30)
        Me.lblComment.TabIndex = 7
        '
        'grbHoursCtrl
        '
        Me.grbHoursCtrl.Controls.Add(Me.UpDownHoursZachO)
        Me.grbHoursCtrl.Controls.Add(Me.Label1)
        Me.grbHoursCtrl.Controls.Add(Me.UpDownHoursZach)
        Me.grbHoursCtrl.Controls.Add(Me.UpDownHoursEx)
        Me.grbHoursCtrl.Controls.Add(Me.Label6)
        Me.grbHoursCtrl.Controls.Add(Me.Label5)
        Me.grbHoursCtrl.Controls.Add(Me.Label4)
        Me.grbHoursCtrl.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grbHoursCtrl.Location = New System.Drawing.Point(362, 360)
        Me.grbHoursCtrl.Name = "grbHoursCtrl"
        Me.grbHoursCtrl.Size = New System.Drawing.Size(390, 79)
        Me.grbHoursCtrl.TabIndex = 6
        Me.grbHoursCtrl.TabStop = False
        Me.grbHoursCtrl.Text = "Формы контроля"
        '
        'UpDownHoursZachO
        '
        Me.UpDownHoursZachO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownHoursZachO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownHoursZachO.ForeColor = System.Drawing.Color.Blue
        Me.UpDownHoursZachO.Location = New System.Drawing.Point(313, 49)
        Me.UpDownHoursZachO.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.UpDownHoursZachO.Name = "UpDownHoursZachO"
        Me.UpDownHoursZachO.Size = New System.Drawing.Size(45, 21)
        Me.UpDownHoursZachO.TabIndex = 6
        Me.UpDownHoursZachO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownHoursZachO.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(192, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "зачет с оценкой"
        '
        'UpDownHoursZach
        '
        Me.UpDownHoursZach.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownHoursZach.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownHoursZach.ForeColor = System.Drawing.Color.Blue
        Me.UpDownHoursZach.Location = New System.Drawing.Point(104, 48)
        Me.UpDownHoursZach.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.UpDownHoursZach.Name = "UpDownHoursZach"
        Me.UpDownHoursZach.Size = New System.Drawing.Size(45, 21)
        Me.UpDownHoursZach.TabIndex = 4
        Me.UpDownHoursZach.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownHoursZach.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'UpDownHoursEx
        '
        Me.UpDownHoursEx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownHoursEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownHoursEx.ForeColor = System.Drawing.Color.Blue
        Me.UpDownHoursEx.Location = New System.Drawing.Point(313, 22)
        Me.UpDownHoursEx.Maximum = New Decimal(New Integer() {36, 0, 0, 0})
        Me.UpDownHoursEx.Name = "UpDownHoursEx"
        Me.UpDownHoursEx.Size = New System.Drawing.Size(45, 21)
        Me.UpDownHoursEx.TabIndex = 3
        Me.UpDownHoursEx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownHoursEx.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(51, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 15)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "зачет"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(243, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "экзамен"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(12, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(195, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Количество часов, отводимое на:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.UpDownMinAudCh)
        Me.GroupBox6.Controls.Add(Me.UpDownMaxAudCh)
        Me.GroupBox6.Controls.Add(Me.chkMinAudCh)
        Me.GroupBox6.Controls.Add(Me.chkMaxAudCh)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(363, 81)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(390, 79)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Контактная работа"
        '
        'UpDownMinAudCh
        '
        Me.UpDownMinAudCh.Enabled = False
        Me.UpDownMinAudCh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownMinAudCh.ForeColor = System.Drawing.Color.Blue
        Me.UpDownMinAudCh.Location = New System.Drawing.Point(281, 46)
        Me.UpDownMinAudCh.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.UpDownMinAudCh.Name = "UpDownMinAudCh"
        Me.UpDownMinAudCh.Size = New System.Drawing.Size(52, 21)
        Me.UpDownMinAudCh.TabIndex = 3
        Me.UpDownMinAudCh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownMinAudCh.Value = New Decimal(New Integer() {160, 0, 0, 0})
        '
        'UpDownMaxAudCh
        '
        Me.UpDownMaxAudCh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownMaxAudCh.ForeColor = System.Drawing.Color.Blue
        Me.UpDownMaxAudCh.Location = New System.Drawing.Point(281, 21)
        Me.UpDownMaxAudCh.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.UpDownMaxAudCh.Name = "UpDownMaxAudCh"
        Me.UpDownMaxAudCh.Size = New System.Drawing.Size(52, 21)
        Me.UpDownMaxAudCh.TabIndex = 2
        Me.UpDownMaxAudCh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownMaxAudCh.Value = New Decimal(New Integer() {200, 0, 0, 0})
        '
        'chkMinAudCh
        '
        Me.chkMinAudCh.AutoSize = True
        Me.chkMinAudCh.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMinAudCh.ForeColor = System.Drawing.Color.Blue
        Me.chkMinAudCh.Location = New System.Drawing.Point(9, 49)
        Me.chkMinAudCh.Name = "chkMinAudCh"
        Me.chkMinAudCh.Size = New System.Drawing.Size(269, 19)
        Me.chkMinAudCh.TabIndex = 1
        Me.chkMinAudCh.Text = "Минимальнный объем контактной работы"
        Me.chkMinAudCh.UseVisualStyleBackColor = True
        '
        'chkMaxAudCh
        '
        Me.chkMaxAudCh.AutoSize = True
        Me.chkMaxAudCh.Checked = True
        Me.chkMaxAudCh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaxAudCh.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMaxAudCh.ForeColor = System.Drawing.Color.Blue
        Me.chkMaxAudCh.Location = New System.Drawing.Point(9, 23)
        Me.chkMaxAudCh.Name = "chkMaxAudCh"
        Me.chkMaxAudCh.Size = New System.Drawing.Size(267, 19)
        Me.chkMaxAudCh.TabIndex = 0
        Me.chkMaxAudCh.Text = "Максимальный объем контактной работы"
        Me.chkMaxAudCh.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.txtSrokMongth)
        Me.GroupBox5.Controls.Add(Me.UpDownSrokMongth)
        Me.GroupBox5.Controls.Add(Me.txtSrokYear)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.UpDownSrokYear)
        Me.GroupBox5.Controls.Add(Me.optUvelich)
        Me.GroupBox5.Controls.Add(Me.optSame)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(363, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(390, 72)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Срок обучения"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(316, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 15)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "месяца(ев)"
        '
        'txtSrokMongth
        '
        Me.txtSrokMongth.BackColor = System.Drawing.SystemColors.Window
        Me.txtSrokMongth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSrokMongth.ForeColor = System.Drawing.Color.Blue
        Me.txtSrokMongth.Location = New System.Drawing.Point(254, 46)
        Me.txtSrokMongth.Name = "txtSrokMongth"
        Me.txtSrokMongth.ReadOnly = True
        Me.txtSrokMongth.Size = New System.Drawing.Size(37, 21)
        Me.txtSrokMongth.TabIndex = 6
        Me.txtSrokMongth.Text = "0"
        Me.txtSrokMongth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'UpDownSrokMongth
        '
        Me.UpDownSrokMongth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownSrokMongth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownSrokMongth.ForeColor = System.Drawing.Color.Blue
        Me.UpDownSrokMongth.Location = New System.Drawing.Point(293, 46)
        Me.UpDownSrokMongth.Maximum = New Decimal(New Integer() {11, 0, 0, 0})
        Me.UpDownSrokMongth.Name = "UpDownSrokMongth"
        Me.UpDownSrokMongth.Size = New System.Drawing.Size(17, 21)
        Me.UpDownSrokMongth.TabIndex = 5
        Me.UpDownSrokMongth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSrokYear
        '
        Me.txtSrokYear.BackColor = System.Drawing.SystemColors.Window
        Me.txtSrokYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSrokYear.ForeColor = System.Drawing.Color.Blue
        Me.txtSrokYear.Location = New System.Drawing.Point(145, 46)
        Me.txtSrokYear.Name = "txtSrokYear"
        Me.txtSrokYear.ReadOnly = True
        Me.txtSrokYear.Size = New System.Drawing.Size(37, 21)
        Me.txtSrokYear.TabIndex = 4
        Me.txtSrokYear.Text = "0"
        Me.txtSrokYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(207, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "год(а)"
        '
        'UpDownSrokYear
        '
        Me.UpDownSrokYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownSrokYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownSrokYear.ForeColor = System.Drawing.Color.Blue
        Me.UpDownSrokYear.Location = New System.Drawing.Point(184, 46)
        Me.UpDownSrokYear.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.UpDownSrokYear.Name = "UpDownSrokYear"
        Me.UpDownSrokYear.Size = New System.Drawing.Size(17, 21)
        Me.UpDownSrokYear.TabIndex = 2
        Me.UpDownSrokYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optUvelich
        '
        Me.optUvelich.AutoSize = True
        Me.optUvelich.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.optUvelich.ForeColor = System.Drawing.Color.Blue
        Me.optUvelich.Location = New System.Drawing.Point(13, 46)
        Me.optUvelich.Name = "optUvelich"
        Me.optUvelich.Size = New System.Drawing.Size(133, 19)
        Me.optUvelich.TabIndex = 1
        Me.optUvelich.Text = "Увеличить срок на "
        Me.optUvelich.UseVisualStyleBackColor = True
        '
        'optSame
        '
        Me.optSame.AutoSize = True
        Me.optSame.Checked = True
        Me.optSame.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.optSame.ForeColor = System.Drawing.Color.Blue
        Me.optSame.Location = New System.Drawing.Point(13, 21)
        Me.optSame.Name = "optSame"
        Me.optSame.Size = New System.Drawing.Size(163, 19)
        Me.optSame.TabIndex = 0
        Me.optSame.TabStop = True
        Me.optSame.Text = "Оставлять как у очников"
        Me.optSame.UseVisualStyleBackColor = True
        '
        'grbDaysDoroga
        '
        Me.grbDaysDoroga.Controls.Add(Me.GridDaySession)
        Me.grbDaysDoroga.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grbDaysDoroga.Location = New System.Drawing.Point(542, 166)
        Me.grbDaysDoroga.Name = "grbDaysDoroga"
        Me.grbDaysDoroga.Size = New System.Drawing.Size(212, 188)
        Me.grbDaysDoroga.TabIndex = 3
        Me.grbDaysDoroga.TabStop = False
        Me.grbDaysDoroga.Text = "Дни на сессии"
        '
        'GridDaySession
        '
        Me.GridDaySession.BackColorBkg = System.Drawing.Color.Transparent
        Me.GridDaySession.BackColorFixed = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridDaySession.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GridDaySession.BackColorSel = System.Drawing.Color.Transparent
        Me.GridDaySession.BorderColor = System.Drawing.Color.DarkGray
        Me.GridDaySession.BorderStyle = FlexCell.BorderStyleEnum.None
        Me.GridDaySession.CellBorderColor = System.Drawing.Color.Gray
        Me.GridDaySession.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.GridDaySession.CheckedImage = CType(resources.GetObject("GridDaySession.CheckedImage"), System.Drawing.Bitmap)
        Me.GridDaySession.Cols = 3
        Me.GridDaySession.DisplayFocusRect = False
        Me.GridDaySession.DisplayRowArrow = True
        Me.GridDaySession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDaySession.DrawMode = FlexCell.DrawModeEnum.OwnerDraw
        Me.GridDaySession.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridDaySession.GridColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridDaySession.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridDaySession.Location = New System.Drawing.Point(3, 21)
        Me.GridDaySession.Name = "GridDaySession"
        Me.GridDaySession.Rows = 8
        Me.GridDaySession.Size = New System.Drawing.Size(206, 164)
        Me.GridDaySession.TabIndex = 0
        Me.GridDaySession.UncheckedImage = CType(resources.GetObject("GridDaySession.UncheckedImage"), System.Drawing.Bitmap)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GridControlBlocks)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(363, 166)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(173, 188)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Проценты перехода"
        '
        'GridControlBlocks
        '
        Me.GridControlBlocks.Location = New System.Drawing.Point(6, 37)
        Me.GridControlBlocks.MainView = Me.GridBlocks
        Me.GridControlBlocks.Name = "GridControlBlocks"
        Me.GridControlBlocks.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSpinEdit1})
        Me.GridControlBlocks.Size = New System.Drawing.Size(161, 142)
        Me.GridControlBlocks.TabIndex = 10
        Me.GridControlBlocks.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridBlocks})
        '
        'GridBlocks
        '
        Me.GridBlocks.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NumberCol, Me.IndexCol, Me.ProcentCol})
        Me.GridBlocks.GridControl = Me.GridControlBlocks
        Me.GridBlocks.Name = "GridBlocks"
        Me.GridBlocks.OptionsView.ShowColumnHeaders = False
        Me.GridBlocks.OptionsView.ShowDetailButtons = False
        Me.GridBlocks.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridBlocks.OptionsView.ShowGroupPanel = False
        Me.GridBlocks.OptionsView.ShowIndicator = False
        Me.GridBlocks.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.NumberCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'NumberCol
        '
        Me.NumberCol.Caption = "GridColumn1"
        Me.NumberCol.FieldName = "Номер"
        Me.NumberCol.Name = "NumberCol"
        Me.NumberCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.IndexCol.AppearanceCell.ForeColor = System.Drawing.Color.Blue
        Me.IndexCol.AppearanceCell.Options.UseFont = True
        Me.IndexCol.AppearanceCell.Options.UseForeColor = True
        Me.IndexCol.Caption = "GridColumn1"
        Me.IndexCol.FieldName = "Идентификатор"
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 0
        Me.IndexCol.Width = 45
        '
        'ProcentCol
        '
        Me.ProcentCol.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ProcentCol.AppearanceCell.ForeColor = System.Drawing.Color.Blue
        Me.ProcentCol.AppearanceCell.Options.UseFont = True
        Me.ProcentCol.AppearanceCell.Options.UseForeColor = True
        Me.ProcentCol.Caption = "GridColumn1"
        Me.ProcentCol.ColumnEdit = Me.RepositoryItemSpinEdit1
        Me.ProcentCol.FieldName = "Procent"
        Me.ProcentCol.Name = "ProcentCol"
        Me.ProcentCol.Visible = True
        Me.ProcentCol.VisibleIndex = 1
        Me.ProcentCol.Width = 114
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.Mask.EditMask = "P"
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(6, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Изменение % перехода"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox8)
        Me.GroupBox2.Controls.Add(Me.chkKompetence)
        Me.GroupBox2.Controls.Add(Me.chkKursovye)
        Me.GroupBox2.Controls.Add(Me.btnUseFile)
        Me.GroupBox2.Controls.Add(Me.txtFileName)
        Me.GroupBox2.Controls.Add(Me.chkImportSesZ)
        Me.GroupBox2.Controls.Add(Me.chkImportSpec)
        Me.GroupBox2.Controls.Add(Me.chkSvod)
        Me.GroupBox2.Controls.Add(Me.chkNormy)
        Me.GroupBox2.Controls.Add(Me.chkPract)
        Me.GroupBox2.Controls.Add(Me.chkIGA)
        Me.GroupBox2.Controls.Add(Me.chkPlan)
        Me.GroupBox2.Controls.Add(Me.chkTitul)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(356, 341)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Перенос данных из УП очников"
        '
        'chkKompetence
        '
        Me.chkKompetence.AutoSize = True
        Me.chkKompetence.Checked = True
        Me.chkKompetence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKompetence.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKompetence.ForeColor = System.Drawing.Color.Blue
        Me.chkKompetence.Location = New System.Drawing.Point(151, 20)
        Me.chkKompetence.Name = "chkKompetence"
        Me.chkKompetence.Size = New System.Drawing.Size(103, 19)
        Me.chkKompetence.TabIndex = 247
        Me.chkKompetence.Text = "Компетенции"
        Me.chkKompetence.UseVisualStyleBackColor = True
        '
        'chkKursovye
        '
        Me.chkKursovye.AutoSize = True
        Me.chkKursovye.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKursovye.ForeColor = System.Drawing.Color.Blue
        Me.chkKursovye.Location = New System.Drawing.Point(151, 45)
        Me.chkKursovye.Name = "chkKursovye"
        Me.chkKursovye.Size = New System.Drawing.Size(80, 19)
        Me.chkKursovye.TabIndex = 246
        Me.chkKursovye.Text = "Курсовые"
        Me.chkKursovye.UseVisualStyleBackColor = True
        '
        'btnUseFile
        '
        Me.btnUseFile.Image = My.Resources.Resources.folder_open
        Me.btnUseFile.Location = New System.Drawing.Point(303, 298)
        Me.btnUseFile.Name = "btnUseFile"
        Me.btnUseFile.Size = New System.Drawing.Size(41, 34)
        Me.btnUseFile.TabIndex = 245
        Me.btnUseFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUseFile.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.Color.White
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(6, 298)
        Me.txtFileName.Multiline = True
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFileName.Size = New System.Drawing.Size(291, 34)
        Me.txtFileName.TabIndex = 9
        '
        'chkImportSesZ
        '
        Me.chkImportSesZ.AutoSize = True
        Me.chkImportSesZ.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkImportSesZ.ForeColor = System.Drawing.Color.Blue
        Me.chkImportSesZ.Location = New System.Drawing.Point(6, 270)
        Me.chkImportSesZ.Name = "chkImportSesZ"
        Me.chkImportSesZ.Size = New System.Drawing.Size(349, 19)
        Me.chkImportSesZ.TabIndex = 8
        Me.chkImportSesZ.Text = "Импортировать сессионный график заочников из файла"
        Me.chkImportSesZ.UseVisualStyleBackColor = True
        '
        'chkImportSpec
        '
        Me.chkImportSpec.AutoSize = True
        Me.chkImportSpec.Checked = True
        Me.chkImportSpec.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportSpec.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkImportSpec.ForeColor = System.Drawing.Color.Blue
        Me.chkImportSpec.Location = New System.Drawing.Point(6, 245)
        Me.chkImportSpec.Name = "chkImportSpec"
        Me.chkImportSpec.Size = New System.Drawing.Size(259, 19)
        Me.chkImportSpec.TabIndex = 7
        Me.chkImportSpec.Text = "Импортировать учебный график очников"
        Me.chkImportSpec.UseVisualStyleBackColor = True
        '
        'chkSvod
        '
        Me.chkSvod.AutoSize = True
        Me.chkSvod.Checked = True
        Me.chkSvod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSvod.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSvod.ForeColor = System.Drawing.Color.Blue
        Me.chkSvod.Location = New System.Drawing.Point(260, 45)
        Me.chkSvod.Name = "chkSvod"
        Me.chkSvod.Size = New System.Drawing.Size(55, 19)
        Me.chkSvod.TabIndex = 5
        Me.chkSvod.Text = "Свод"
        Me.chkSvod.UseVisualStyleBackColor = True
        '
        'chkNormy
        '
        Me.chkNormy.AutoSize = True
        Me.chkNormy.Enabled = False
        Me.chkNormy.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNormy.ForeColor = System.Drawing.Color.Blue
        Me.chkNormy.Location = New System.Drawing.Point(260, 20)
        Me.chkNormy.Name = "chkNormy"
        Me.chkNormy.Size = New System.Drawing.Size(67, 19)
        Me.chkNormy.TabIndex = 4
        Me.chkNormy.Text = "Нормы"
        Me.chkNormy.UseVisualStyleBackColor = True
        '
        'chkPract
        '
        Me.chkPract.AutoSize = True
        Me.chkPract.Checked = True
        Me.chkPract.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPract.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPract.ForeColor = System.Drawing.Color.Blue
        Me.chkPract.Location = New System.Drawing.Point(70, 20)
        Me.chkPract.Name = "chkPract"
        Me.chkPract.Size = New System.Drawing.Size(80, 19)
        Me.chkPract.TabIndex = 3
        Me.chkPract.Text = "Практики"
        Me.chkPract.UseVisualStyleBackColor = True
        '
        'chkIGA
        '
        Me.chkIGA.AutoSize = True
        Me.chkIGA.Checked = True
        Me.chkIGA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIGA.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIGA.ForeColor = System.Drawing.Color.Blue
        Me.chkIGA.Location = New System.Drawing.Point(70, 45)
        Me.chkIGA.Name = "chkIGA"
        Me.chkIGA.Size = New System.Drawing.Size(48, 19)
        Me.chkIGA.TabIndex = 2
        Me.chkIGA.Text = "ИГА"
        Me.chkIGA.UseVisualStyleBackColor = True
        '
        'chkPlan
        '
        Me.chkPlan.AutoSize = True
        Me.chkPlan.Checked = True
        Me.chkPlan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlan.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPlan.ForeColor = System.Drawing.Color.Blue
        Me.chkPlan.Location = New System.Drawing.Point(9, 45)
        Me.chkPlan.Name = "chkPlan"
        Me.chkPlan.Size = New System.Drawing.Size(56, 19)
        Me.chkPlan.TabIndex = 1
        Me.chkPlan.Text = "План"
        Me.chkPlan.UseVisualStyleBackColor = True
        '
        'chkTitul
        '
        Me.chkTitul.AutoSize = True
        Me.chkTitul.Checked = True
        Me.chkTitul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTitul.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkTitul.ForeColor = System.Drawing.Color.Blue
        Me.chkTitul.Location = New System.Drawing.Point(9, 20)
        Me.chkTitul.Name = "chkTitul"
        Me.chkTitul.Size = New System.Drawing.Size(56, 19)
        Me.chkTitul.TabIndex = 0
        Me.chkTitul.Text = "Титул"
        Me.chkTitul.UseVisualStyleBackColor = True
        '
        'IndexBlockCol
        '
        Me.IndexBlockCol.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexBlockCol.AppearanceCell.ForeColor = System.Drawing.Color.Blue
        Me.IndexBlockCol.AppearanceCell.Options.UseFont = True
        Me.IndexBlockCol.AppearanceCell.Options.UseForeColor = True
        Me.IndexBlockCol.Caption = "GridColumn1"
        Me.IndexBlockCol.FieldName = "Идентификатор"
        Me.IndexBlockCol.Name = "IndexBlockCol"
        Me.IndexBlockCol.OptionsColumn.AllowEdit = False
        Me.IndexBlockCol.OptionsColumn.FixedWidth = True
        Me.IndexBlockCol.Width = 45
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.grbHoursCtrl)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.lblComment)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.lblProc)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.btnUmol)
        Me.Panel1.Controls.Add(Me.btnOk)
        Me.Panel1.Controls.Add(Me.grbDaysDoroga)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(759, 514)
        Me.Panel1.TabIndex = 15
        '
        'frmParamForPlanZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 518)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmParamForPlanZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Создание УП заочной формы на базе УП очной формы (ФГОС-3)"
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numCountS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbHoursCtrl.ResumeLayout(False)
        Me.grbHoursCtrl.PerformLayout()
        CType(Me.UpDownHoursZachO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownHoursZach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownHoursEx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.UpDownMinAudCh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownMaxAudCh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.UpDownSrokMongth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownSrokYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDaysDoroga.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.GridControlBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPract As System.Windows.Forms.CheckBox
    Friend WithEvents chkIGA As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlan As System.Windows.Forms.CheckBox
    Friend WithEvents chkTitul As System.Windows.Forms.CheckBox
    Friend WithEvents chkSvod As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormy As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportSpec As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportSesZ As System.Windows.Forms.CheckBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grbDaysDoroga As System.Windows.Forms.GroupBox
    Friend WithEvents GridDaySession As FlexCell.Grid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optSame As System.Windows.Forms.RadioButton
    Friend WithEvents UpDownSrokYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents optUvelich As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents UpDownMaxAudCh As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMinAudCh As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaxAudCh As System.Windows.Forms.CheckBox
    Friend WithEvents grbHoursCtrl As System.Windows.Forms.GroupBox
    Friend WithEvents UpDownHoursEx As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UpDownMinAudCh As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownHoursZach As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnUmol As System.Windows.Forms.Button
    Friend WithEvents lblProc As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnUseFile As System.Windows.Forms.Button
    Friend WithEvents txtSrokYear As System.Windows.Forms.TextBox
    Friend WithEvents chkKompetence As System.Windows.Forms.CheckBox
    Friend WithEvents chkKursovye As System.Windows.Forms.CheckBox
    Friend WithEvents UpDownHoursZachO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSrokMongth As System.Windows.Forms.TextBox
    Friend WithEvents UpDownSrokMongth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtCourse As System.Windows.Forms.RadioButton
    Friend WithEvents rbtImestr As System.Windows.Forms.RadioButton
    Friend WithEvents numCountS As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelCountS As System.Windows.Forms.Label
    Friend WithEvents GridControlBlocks As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridBlocks As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ProcentCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents ProgressBar1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiffNIR As System.Windows.Forms.CheckBox
    Friend WithEvents chkDistHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkFacultativy As System.Windows.Forms.CheckBox
    Friend WithEvents chkFizkult As System.Windows.Forms.CheckBox
    Friend WithEvents chkKontactHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrPreparingHours As System.Windows.Forms.CheckBox
    Friend WithEvents IndexBlockCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NumberCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IndexCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
