<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmParamForPlanOZ
    Inherits System.Windows.Forms.Form

    'Форма переопределяет метод Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamForPlanOZ))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnUmol = New System.Windows.Forms.Button()
        Me.lblProc = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkPrPreparingHours = New System.Windows.Forms.CheckBox()
        Me.chkKontactHours = New System.Windows.Forms.CheckBox()
        Me.chkDistHours = New System.Windows.Forms.CheckBox()
        Me.chkInterHours = New System.Windows.Forms.CheckBox()
        Me.chkFacultativy = New System.Windows.Forms.CheckBox()
        Me.chkKompetence = New System.Windows.Forms.CheckBox()
        Me.chkKursovye = New System.Windows.Forms.CheckBox()
        Me.chkImportSpec = New System.Windows.Forms.CheckBox()
        Me.chkFizkult = New System.Windows.Forms.CheckBox()
        Me.chkSvod = New System.Windows.Forms.CheckBox()
        Me.chkNormy = New System.Windows.Forms.CheckBox()
        Me.chkPract = New System.Windows.Forms.CheckBox()
        Me.chkIGA = New System.Windows.Forms.CheckBox()
        Me.chkPlan = New System.Windows.Forms.CheckBox()
        Me.chkTitul = New System.Windows.Forms.CheckBox()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox6.SuspendLayout()
        CType(Me.UpDownMinAudCh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownMaxAudCh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.UpDownSrokMongth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownSrokYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOk.Location = New System.Drawing.Point(393, 266)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(132, 29)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "Ок"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 266)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(387, 28)
        Me.ProgressBar1.TabIndex = 12
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(531, 266)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(146, 29)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Выход"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnUmol
        '
        Me.btnUmol.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUmol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUmol.Location = New System.Drawing.Point(393, 228)
        Me.btnUmol.Name = "btnUmol"
        Me.btnUmol.Size = New System.Drawing.Size(284, 32)
        Me.btnUmol.TabIndex = 9
        Me.btnUmol.Text = "Восстановить значения по умолчанию"
        Me.btnUmol.UseVisualStyleBackColor = True
        '
        'lblProc
        '
        Me.lblProc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProc.BackColor = System.Drawing.Color.Azure
        Me.lblProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Blue
        Me.lblProc.Location = New System.Drawing.Point(345, 228)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(45, 32)
        Me.lblProc.TabIndex = 8
        '
        'lblComment
        '
        Me.lblComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblComment.BackColor = System.Drawing.Color.Azure
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(3, 228)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(337, 33)
        Me.lblComment.TabIndex = 7
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.UpDownMinAudCh)
        Me.GroupBox6.Controls.Add(Me.UpDownMaxAudCh)
        Me.GroupBox6.Controls.Add(Me.chkMinAudCh)
        Me.GroupBox6.Controls.Add(Me.chkMaxAudCh)
        Me.GroupBox6.Location = New System.Drawing.Point(345, 126)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(332, 97)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Аудиторная нагрузка в неделю"
        '
        'UpDownMinAudCh
        '
        Me.UpDownMinAudCh.Enabled = False
        Me.UpDownMinAudCh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownMinAudCh.ForeColor = System.Drawing.Color.Blue
        Me.UpDownMinAudCh.Location = New System.Drawing.Point(281, 61)
        Me.UpDownMinAudCh.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.UpDownMinAudCh.Name = "UpDownMinAudCh"
        Me.UpDownMinAudCh.Size = New System.Drawing.Size(49, 21)
        Me.UpDownMinAudCh.TabIndex = 3
        Me.UpDownMinAudCh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownMinAudCh.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'UpDownMaxAudCh
        '
        Me.UpDownMaxAudCh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownMaxAudCh.ForeColor = System.Drawing.Color.Blue
        Me.UpDownMaxAudCh.Location = New System.Drawing.Point(281, 28)
        Me.UpDownMaxAudCh.Maximum = New Decimal(New Integer() {54, 0, 0, 0})
        Me.UpDownMaxAudCh.Name = "UpDownMaxAudCh"
        Me.UpDownMaxAudCh.Size = New System.Drawing.Size(49, 21)
        Me.UpDownMaxAudCh.TabIndex = 2
        Me.UpDownMaxAudCh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UpDownMaxAudCh.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'chkMinAudCh
        '
        Me.chkMinAudCh.AutoSize = True
        Me.chkMinAudCh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMinAudCh.ForeColor = System.Drawing.Color.Blue
        Me.chkMinAudCh.Location = New System.Drawing.Point(9, 62)
        Me.chkMinAudCh.Name = "chkMinAudCh"
        Me.chkMinAudCh.Size = New System.Drawing.Size(269, 19)
        Me.chkMinAudCh.TabIndex = 1
        Me.chkMinAudCh.Text = "Минимальный объем контактной работы"
        Me.chkMinAudCh.UseVisualStyleBackColor = True
        '
        'chkMaxAudCh
        '
        Me.chkMaxAudCh.AutoSize = True
        Me.chkMaxAudCh.Checked = True
        Me.chkMaxAudCh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaxAudCh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMaxAudCh.ForeColor = System.Drawing.Color.Blue
        Me.chkMaxAudCh.Location = New System.Drawing.Point(9, 29)
        Me.chkMaxAudCh.Name = "chkMaxAudCh"
        Me.chkMaxAudCh.Size = New System.Drawing.Size(274, 19)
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
        Me.GroupBox5.Location = New System.Drawing.Point(345, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(332, 117)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Срок обучения"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(207, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 15)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "месяца(ев)"
        '
        'txtSrokMongth
        '
        Me.txtSrokMongth.BackColor = System.Drawing.SystemColors.Window
        Me.txtSrokMongth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSrokMongth.ForeColor = System.Drawing.Color.Blue
        Me.txtSrokMongth.Location = New System.Drawing.Point(145, 82)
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
        Me.UpDownSrokMongth.Location = New System.Drawing.Point(184, 82)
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
        Me.txtSrokYear.Location = New System.Drawing.Point(145, 52)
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
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(207, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "год(а)"
        '
        'UpDownSrokYear
        '
        Me.UpDownSrokYear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UpDownSrokYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.UpDownSrokYear.ForeColor = System.Drawing.Color.Blue
        Me.UpDownSrokYear.Location = New System.Drawing.Point(184, 52)
        Me.UpDownSrokYear.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.UpDownSrokYear.Name = "UpDownSrokYear"
        Me.UpDownSrokYear.Size = New System.Drawing.Size(17, 21)
        Me.UpDownSrokYear.TabIndex = 2
        Me.UpDownSrokYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optUvelich
        '
        Me.optUvelich.AutoSize = True
        Me.optUvelich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.optUvelich.ForeColor = System.Drawing.Color.Blue
        Me.optUvelich.Location = New System.Drawing.Point(13, 52)
        Me.optUvelich.Name = "optUvelich"
        Me.optUvelich.Size = New System.Drawing.Size(137, 19)
        Me.optUvelich.TabIndex = 1
        Me.optUvelich.Text = "Увеличить срок на "
        Me.optUvelich.UseVisualStyleBackColor = True
        '
        'optSame
        '
        Me.optSame.AutoSize = True
        Me.optSame.Checked = True
        Me.optSame.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.optSame.ForeColor = System.Drawing.Color.Blue
        Me.optSame.Location = New System.Drawing.Point(13, 25)
        Me.optSame.Name = "optSame"
        Me.optSame.Size = New System.Drawing.Size(169, 19)
        Me.optSame.TabIndex = 0
        Me.optSame.TabStop = True
        Me.optSame.Text = "Оставлять как у очников"
        Me.optSame.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPrPreparingHours)
        Me.GroupBox2.Controls.Add(Me.chkKontactHours)
        Me.GroupBox2.Controls.Add(Me.chkDistHours)
        Me.GroupBox2.Controls.Add(Me.chkInterHours)
        Me.GroupBox2.Controls.Add(Me.chkFacultativy)
        Me.GroupBox2.Controls.Add(Me.chkKompetence)
        Me.GroupBox2.Controls.Add(Me.chkKursovye)
        Me.GroupBox2.Controls.Add(Me.chkImportSpec)
        Me.GroupBox2.Controls.Add(Me.chkFizkult)
        Me.GroupBox2.Controls.Add(Me.chkSvod)
        Me.GroupBox2.Controls.Add(Me.chkNormy)
        Me.GroupBox2.Controls.Add(Me.chkPract)
        Me.GroupBox2.Controls.Add(Me.chkIGA)
        Me.GroupBox2.Controls.Add(Me.chkPlan)
        Me.GroupBox2.Controls.Add(Me.chkTitul)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(337, 220)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Перенос данных из УП очной формы"
        '
        'chkPrPreparingHours
        '
        Me.chkPrPreparingHours.AutoSize = True
        Me.chkPrPreparingHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPrPreparingHours.ForeColor = System.Drawing.Color.Blue
        Me.chkPrPreparingHours.Location = New System.Drawing.Point(9, 170)
        Me.chkPrPreparingHours.Name = "chkPrPreparingHours"
        Me.chkPrPreparingHours.Size = New System.Drawing.Size(224, 19)
        Me.chkPrPreparingHours.TabIndex = 252
        Me.chkPrPreparingHours.Text = "Часы на практическую подготовку"
        Me.chkPrPreparingHours.UseVisualStyleBackColor = True
        '
        'chkKontactHours
        '
        Me.chkKontactHours.AutoSize = True
        Me.chkKontactHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontactHours.ForeColor = System.Drawing.Color.Blue
        Me.chkKontactHours.Location = New System.Drawing.Point(9, 195)
        Me.chkKontactHours.Name = "chkKontactHours"
        Me.chkKontactHours.Size = New System.Drawing.Size(265, 19)
        Me.chkKontactHours.TabIndex = 251
        Me.chkKontactHours.Text = "Часы контактной работы на аттестацию"
        Me.chkKontactHours.UseVisualStyleBackColor = True
        '
        'chkDistHours
        '
        Me.chkDistHours.AutoSize = True
        Me.chkDistHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDistHours.ForeColor = System.Drawing.Color.Blue
        Me.chkDistHours.Location = New System.Drawing.Point(9, 145)
        Me.chkDistHours.Name = "chkDistHours"
        Me.chkDistHours.Size = New System.Drawing.Size(188, 19)
        Me.chkDistHours.TabIndex = 250
        Me.chkDistHours.Text = "Часы в электронной форме"
        Me.chkDistHours.UseVisualStyleBackColor = True
        '
        'chkInterHours
        '
        Me.chkInterHours.AutoSize = True
        Me.chkInterHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkInterHours.ForeColor = System.Drawing.Color.Blue
        Me.chkInterHours.Location = New System.Drawing.Point(9, 120)
        Me.chkInterHours.Name = "chkInterHours"
        Me.chkInterHours.Size = New System.Drawing.Size(203, 19)
        Me.chkInterHours.TabIndex = 249
        Me.chkInterHours.Text = "Часы в интерактивной форме"
        Me.chkInterHours.UseVisualStyleBackColor = True
        '
        'chkFacultativy
        '
        Me.chkFacultativy.AutoSize = True
        Me.chkFacultativy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFacultativy.ForeColor = System.Drawing.Color.Blue
        Me.chkFacultativy.Location = New System.Drawing.Point(186, 95)
        Me.chkFacultativy.Name = "chkFacultativy"
        Me.chkFacultativy.Size = New System.Drawing.Size(113, 19)
        Me.chkFacultativy.TabIndex = 248
        Me.chkFacultativy.Text = "Факультативы"
        Me.chkFacultativy.UseVisualStyleBackColor = True
        '
        'chkKompetence
        '
        Me.chkKompetence.AutoSize = True
        Me.chkKompetence.Checked = True
        Me.chkKompetence.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKompetence.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKompetence.ForeColor = System.Drawing.Color.Blue
        Me.chkKompetence.Location = New System.Drawing.Point(155, 20)
        Me.chkKompetence.Name = "chkKompetence"
        Me.chkKompetence.Size = New System.Drawing.Size(106, 19)
        Me.chkKompetence.TabIndex = 247
        Me.chkKompetence.Text = "Компетенции"
        Me.chkKompetence.UseVisualStyleBackColor = True
        '
        'chkKursovye
        '
        Me.chkKursovye.AutoSize = True
        Me.chkKursovye.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKursovye.ForeColor = System.Drawing.Color.Blue
        Me.chkKursovye.Location = New System.Drawing.Point(155, 45)
        Me.chkKursovye.Name = "chkKursovye"
        Me.chkKursovye.Size = New System.Drawing.Size(82, 19)
        Me.chkKursovye.TabIndex = 246
        Me.chkKursovye.Text = "Курсовые"
        Me.chkKursovye.UseVisualStyleBackColor = True
        '
        'chkImportSpec
        '
        Me.chkImportSpec.AutoSize = True
        Me.chkImportSpec.Checked = True
        Me.chkImportSpec.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImportSpec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkImportSpec.ForeColor = System.Drawing.Color.Blue
        Me.chkImportSpec.Location = New System.Drawing.Point(9, 70)
        Me.chkImportSpec.Name = "chkImportSpec"
        Me.chkImportSpec.Size = New System.Drawing.Size(268, 19)
        Me.chkImportSpec.TabIndex = 7
        Me.chkImportSpec.Text = "Импортировать учебный график очников"
        Me.chkImportSpec.UseVisualStyleBackColor = True
        '
        'chkFizkult
        '
        Me.chkFizkult.AutoSize = True
        Me.chkFizkult.Checked = True
        Me.chkFizkult.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFizkult.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFizkult.ForeColor = System.Drawing.Color.Blue
        Me.chkFizkult.Location = New System.Drawing.Point(9, 95)
        Me.chkFizkult.Name = "chkFizkult"
        Me.chkFizkult.Size = New System.Drawing.Size(150, 19)
        Me.chkFizkult.TabIndex = 6
        Me.chkFizkult.Text = "Физическая культура"
        Me.chkFizkult.UseVisualStyleBackColor = True
        '
        'chkSvod
        '
        Me.chkSvod.AutoSize = True
        Me.chkSvod.Checked = True
        Me.chkSvod.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSvod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSvod.ForeColor = System.Drawing.Color.Blue
        Me.chkSvod.Location = New System.Drawing.Point(267, 45)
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
        Me.chkNormy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNormy.ForeColor = System.Drawing.Color.Blue
        Me.chkNormy.Location = New System.Drawing.Point(267, 20)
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
        Me.chkPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPract.ForeColor = System.Drawing.Color.Blue
        Me.chkPract.Location = New System.Drawing.Point(70, 20)
        Me.chkPract.Name = "chkPract"
        Me.chkPract.Size = New System.Drawing.Size(82, 19)
        Me.chkPract.TabIndex = 3
        Me.chkPract.Text = "Практики"
        Me.chkPract.UseVisualStyleBackColor = True
        '
        'chkIGA
        '
        Me.chkIGA.AutoSize = True
        Me.chkIGA.Checked = True
        Me.chkIGA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIGA.ForeColor = System.Drawing.Color.Blue
        Me.chkIGA.Location = New System.Drawing.Point(70, 45)
        Me.chkIGA.Name = "chkIGA"
        Me.chkIGA.Size = New System.Drawing.Size(49, 19)
        Me.chkIGA.TabIndex = 2
        Me.chkIGA.Text = "ГИА"
        Me.chkIGA.UseVisualStyleBackColor = True
        '
        'chkPlan
        '
        Me.chkPlan.AutoSize = True
        Me.chkPlan.Checked = True
        Me.chkPlan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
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
        Me.chkTitul.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkTitul.ForeColor = System.Drawing.Color.Blue
        Me.chkTitul.Location = New System.Drawing.Point(9, 20)
        Me.chkTitul.Name = "chkTitul"
        Me.chkTitul.Size = New System.Drawing.Size(59, 19)
        Me.chkTitul.TabIndex = 0
        Me.chkTitul.Text = "Титул"
        Me.chkTitul.UseVisualStyleBackColor = True
        '
        'FolderBrowser
        '
        Me.FolderBrowser.ShowNewFolderButton = False
        '
        'OpenFile
        '
        Me.OpenFile.FileName = "OpenFile"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnOk)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.btnUmol)
        Me.Panel1.Controls.Add(Me.lblComment)
        Me.Panel1.Controls.Add(Me.lblProc)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 300)
        Me.Panel1.TabIndex = 1
        '
        'frmParamForPlanOZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 302)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmParamForPlanOZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Создание УП очно-заочной формы на базе УП очной формы (ФГОС-3)"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.UpDownMinAudCh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownMaxAudCh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.UpDownSrokMongth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownSrokYear, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents chkFizkult As System.Windows.Forms.CheckBox
    Friend WithEvents chkSvod As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormy As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optSame As System.Windows.Forms.RadioButton
    Friend WithEvents UpDownSrokYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents optUvelich As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents UpDownMaxAudCh As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkMinAudCh As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaxAudCh As System.Windows.Forms.CheckBox
    Friend WithEvents UpDownMinAudCh As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnUmol As System.Windows.Forms.Button
    Friend WithEvents lblProc As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtSrokYear As System.Windows.Forms.TextBox
    Friend WithEvents chkKompetence As System.Windows.Forms.CheckBox
    Friend WithEvents chkKursovye As System.Windows.Forms.CheckBox
    Friend WithEvents txtSrokMongth As System.Windows.Forms.TextBox
    Friend WithEvents UpDownSrokMongth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkFacultativy As System.Windows.Forms.CheckBox
    Friend WithEvents chkInterHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkImportSpec As System.Windows.Forms.CheckBox
    Friend WithEvents chkDistHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkKontactHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrPreparingHours As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
