Partial Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.GroupBox6.Location = New System.Drawing.Point(12, 284)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(487, 52)
        Me.GroupBox6.TabIndex = 56
        Me.GroupBox6.TabStop = False
        '
        'rbtIntImestrZET
        '
        Me.rbtIntImestrZET.AutoSize = True
        Me.rbtIntImestrZET.Enabled = False
        Me.rbtIntImestrZET.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtIntImestrZET.Location = New System.Drawing.Point(353, 28)
        Me.rbtIntImestrZET.Name = "rbtIntImestrZET"
        Me.rbtIntImestrZET.Size = New System.Drawing.Size(90, 19)
        Me.rbtIntImestrZET.TabIndex = 1
        Me.rbtIntImestrZET.Text = "за семестр"
        Me.rbtIntImestrZET.UseVisualStyleBackColor = True
        '
        'rbtIntCourseZET
        '
        Me.rbtIntCourseZET.AutoSize = True
        Me.rbtIntCourseZET.Checked = True
        Me.rbtIntCourseZET.Enabled = False
        Me.rbtIntCourseZET.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtIntCourseZET.Location = New System.Drawing.Point(353, 8)
        Me.rbtIntCourseZET.Name = "rbtIntCourseZET"
        Me.rbtIntCourseZET.Size = New System.Drawing.Size(116, 19)
        Me.rbtIntCourseZET.TabIndex = 0
        Me.rbtIntCourseZET.TabStop = True
        Me.rbtIntCourseZET.Text = "за год обучения"
        Me.rbtIntCourseZET.UseVisualStyleBackColor = True
        '
        'chkZETisInt
        '
        Me.chkZETisInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETisInt.Location = New System.Drawing.Point(3, 19)
        Me.chkZETisInt.Name = "chkZETisInt"
        Me.chkZETisInt.Size = New System.Drawing.Size(358, 20)
        Me.chkZETisInt.TabIndex = 18
        Me.chkZETisInt.Text = "Проверять целочисленность з.е. дисциплин / практик"
        Me.chkZETisInt.UseVisualStyleBackColor = True
        '
        'chkFillTitle
        '
        Me.chkFillTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFillTitle.Location = New System.Drawing.Point(15, 8)
        Me.chkFillTitle.Name = "chkFillTitle"
        Me.chkFillTitle.Size = New System.Drawing.Size(303, 20)
        Me.chkFillTitle.TabIndex = 47
        Me.chkFillTitle.Text = "Проверять заполнение титульного листа"
        Me.chkFillTitle.UseVisualStyleBackColor = True
        '
        'chkZETExpertTrue
        '
        Me.chkZETExpertTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETExpertTrue.Location = New System.Drawing.Point(15, 337)
        Me.chkZETExpertTrue.Name = "chkZETExpertTrue"
        Me.chkZETExpertTrue.Size = New System.Drawing.Size(499, 21)
        Me.chkZETExpertTrue.TabIndex = 32
        Me.chkZETExpertTrue.Text = "Проверять соответствие з.е. (экспертных) и з.е. (факт), накопленных по плану"
        Me.chkZETExpertTrue.UseVisualStyleBackColor = True
        '
        'chkDiscZETIsInt
        '
        Me.chkDiscZETIsInt.Checked = True
        Me.chkDiscZETIsInt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDiscZETIsInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscZETIsInt.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDiscZETIsInt.Location = New System.Drawing.Point(15, 267)
        Me.chkDiscZETIsInt.Name = "chkDiscZETIsInt"
        Me.chkDiscZETIsInt.Size = New System.Drawing.Size(538, 20)
        Me.chkDiscZETIsInt.TabIndex = 19
        Me.chkDiscZETIsInt.Text = "Проверять целочисленность общей трудоемкости составляющих ОП"
        Me.chkDiscZETIsInt.UseVisualStyleBackColor = True
        '
        'chkZETdelta
        '
        Me.chkZETdelta.Checked = True
        Me.chkZETdelta.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZETdelta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETdelta.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkZETdelta.Location = New System.Drawing.Point(15, 142)
        Me.chkZETdelta.Name = "chkZETdelta"
        Me.chkZETdelta.Size = New System.Drawing.Size(448, 20)
        Me.chkZETdelta.TabIndex = 6
        Me.chkZETdelta.Text = "Отклонение з.е. от допустимых значений по блокам"
        Me.chkZETdelta.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(362, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(50, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "З.Е."
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown2.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumericUpDown2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown2.ForeColor = System.Drawing.Color.MediumBlue
        Me.NumericUpDown2.Location = New System.Drawing.Point(310, 115)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.ReadOnly = True
        Me.NumericUpDown2.Size = New System.Drawing.Size(51, 21)
        Me.NumericUpDown2.TabIndex = 4
        Me.NumericUpDown2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'chkOOPyear
        '
        Me.chkOOPyear.Checked = True
        Me.chkOOPyear.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOOPyear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOOPyear.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkOOPyear.Location = New System.Drawing.Point(15, 115)
        Me.chkOOPyear.Name = "chkOOPyear"
        Me.chkOOPyear.Size = New System.Drawing.Size(303, 20)
        Me.chkOOPyear.TabIndex = 3
        Me.chkOOPyear.Text = "Трудоемкость ОПОП за учебный год"
        Me.chkOOPyear.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(362, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(50, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "З.Е."
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown1.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown1.ForeColor = System.Drawing.Color.MediumBlue
        Me.NumericUpDown1.Location = New System.Drawing.Point(310, 88)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {420, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(51, 21)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'chkOOPItog
        '
        Me.chkOOPItog.Checked = True
        Me.chkOOPItog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOOPItog.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOOPItog.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkOOPItog.Location = New System.Drawing.Point(15, 88)
        Me.chkOOPItog.Name = "chkOOPItog"
        Me.chkOOPItog.Size = New System.Drawing.Size(269, 20)
        Me.chkOOPItog.TabIndex = 0
        Me.chkOOPItog.Text = "Трудоемкость ОПОП за весь срок обучения"
        Me.chkOOPItog.UseVisualStyleBackColor = True
        '
        'tpGeneralTwo
        '
        Me.tpGeneralTwo.Controls.Add(Me.GroupBox11)
        Me.tpGeneralTwo.Controls.Add(Me.numMaxSemOP)
        Me.tpGeneralTwo.Controls.Add(Me.numMaxLecOP)
        Me.tpGeneralTwo.Controls.Add(Me.chkSemOP)
        Me.tpGeneralTwo.Controls.Add(Me.chkLecOP)
        Me.tpGeneralTwo.Controls.Add(Me.lblHinWEx)
        Me.tpGeneralTwo.Controls.Add(Me.numHinWEx54)
        Me.tpGeneralTwo.Controls.Add(Me.lblHinWTO)
        Me.tpGeneralTwo.Controls.Add(Me.numMinKontact)
        Me.tpGeneralTwo.Controls.Add(Me.chkHinWAuditMin)
        Me.tpGeneralTwo.Controls.Add(Me.Label47)
        Me.tpGeneralTwo.Controls.Add(Me.numEqZET36)
        Me.tpGeneralTwo.Controls.Add(Me.chkEqZETRange)
        Me.tpGeneralTwo.Controls.Add(Me.chkEqZET36)
        Me.tpGeneralTwo.Controls.Add(Me.numInterMax)
        Me.tpGeneralTwo.Controls.Add(Me.Label14)
        Me.tpGeneralTwo.Controls.Add(Me.numInterMin)
        Me.tpGeneralTwo.Controls.Add(Me.Label15)
        Me.tpGeneralTwo.Controls.Add(Me.chkInter)
        Me.tpGeneralTwo.Controls.Add(Me.numLectMax)
        Me.tpGeneralTwo.Controls.Add(Me.Label12)
        Me.tpGeneralTwo.Controls.Add(Me.numLectMin)
        Me.tpGeneralTwo.Controls.Add(Me.Label13)
        Me.tpGeneralTwo.Controls.Add(Me.chkLect)
        Me.tpGeneralTwo.Controls.Add(Me.numHinAuditSrMax)
        Me.tpGeneralTwo.Controls.Add(Me.Label10)
        Me.tpGeneralTwo.Controls.Add(Me.numHinAuditSrMin)
        Me.tpGeneralTwo.Controls.Add(Me.Label11)
        Me.tpGeneralTwo.Controls.Add(Me.chkHinWAuditSr)
        Me.tpGeneralTwo.Controls.Add(Me.numHinWAuditMax)
        Me.tpGeneralTwo.Controls.Add(Me.lblHinWAuditMax)
        Me.tpGeneralTwo.Controls.Add(Me.numHinWAuditMin)
        Me.tpGeneralTwo.Controls.Add(Me.lblHinWAuditMin)
        Me.tpGeneralTwo.Controls.Add(Me.chkHinWAudit)
        Me.tpGeneralTwo.Controls.Add(Me.numHinW54)
        Me.tpGeneralTwo.Controls.Add(Me.chkHinW54)
        Me.tpGeneralTwo.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneralTwo.Name = "tpGeneralTwo"
        Me.tpGeneralTwo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneralTwo.Size = New System.Drawing.Size(596, 495)
        Me.tpGeneralTwo.TabIndex = 1
        Me.tpGeneralTwo.Text = "Общее II"
        Me.tpGeneralTwo.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkKontPereatt)
        Me.GroupBox11.Controls.Add(Me.chkKontB1)
        Me.GroupBox11.Controls.Add(Me.Label6)
        Me.GroupBox11.Controls.Add(Me.numKontB1PercentMin)
        Me.GroupBox11.Controls.Add(Me.numKontB1PercentMax)
        Me.GroupBox11.Controls.Add(Me.Label5)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 221)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(560, 61)
        Me.GroupBox11.TabIndex = 63
        Me.GroupBox11.TabStop = False
        '
        'chkKontPereatt
        '
        Me.chkKontPereatt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontPereatt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKontPereatt.Location = New System.Drawing.Point(362, 8)
        Me.chkKontPereatt.Name = "chkKontPereatt"
        Me.chkKontPereatt.Size = New System.Drawing.Size(198, 20)
        Me.chkKontPereatt.TabIndex = 63
        Me.chkKontPereatt.Text = "с учетом переаттестованных"
        Me.chkKontPereatt.UseVisualStyleBackColor = True
        '
        'chkKontB1
        '
        Me.chkKontB1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontB1.ForeColor = System.Drawing.Color.Black
        Me.chkKontB1.Location = New System.Drawing.Point(9, 14)
        Me.chkKontB1.Name = "chkKontB1"
        Me.chkKontB1.Size = New System.Drawing.Size(319, 40)
        Me.chkKontB1.TabIndex = 58
        Me.chkKontB1.Text = "Объем (процент) контактной работы по учебным занятиям от общего объема часов по Б" & _
            "локу 1 "
        Me.chkKontB1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(479, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 20)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "до"
        '
        'numKontB1PercentMin
        '
        Me.numKontB1PercentMin.BackColor = System.Drawing.SystemColors.Window
        Me.numKontB1PercentMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKontB1PercentMin.Enabled = False
        Me.numKontB1PercentMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKontB1PercentMin.ForeColor = System.Drawing.Color.MediumBlue
        Me.numKontB1PercentMin.Location = New System.Drawing.Point(420, 31)
        Me.numKontB1PercentMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKontB1PercentMin.Name = "numKontB1PercentMin"
        Me.numKontB1PercentMin.ReadOnly = True
        Me.numKontB1PercentMin.Size = New System.Drawing.Size(42, 21)
        Me.numKontB1PercentMin.TabIndex = 59
        Me.numKontB1PercentMin.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'numKontB1PercentMax
        '
        Me.numKontB1PercentMax.BackColor = System.Drawing.SystemColors.Window
        Me.numKontB1PercentMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKontB1PercentMax.Enabled = False
        Me.numKontB1PercentMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKontB1PercentMax.ForeColor = System.Drawing.Color.MediumBlue
        Me.numKontB1PercentMax.Location = New System.Drawing.Point(506, 31)
        Me.numKontB1PercentMax.Name = "numKontB1PercentMax"
        Me.numKontB1PercentMax.ReadOnly = True
        Me.numKontB1PercentMax.Size = New System.Drawing.Size(42, 21)
        Me.numKontB1PercentMax.TabIndex = 61
        Me.numKontB1PercentMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(394, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 20)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "от"
        '
        'numMaxSemOP
        '
        Me.numMaxSemOP.BackColor = System.Drawing.SystemColors.Window
        Me.numMaxSemOP.Cursor = System.Windows.Forms.Cursors.Default
        Me.numMaxSemOP.Enabled = False
        Me.numMaxSemOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numMaxSemOP.ForeColor = System.Drawing.Color.MediumBlue
        Me.numMaxSemOP.Location = New System.Drawing.Point(436, 341)
        Me.numMaxSemOP.Name = "numMaxSemOP"
        Me.numMaxSemOP.ReadOnly = True
        Me.numMaxSemOP.Size = New System.Drawing.Size(42, 21)
        Me.numMaxSemOP.TabIndex = 57
        Me.numMaxSemOP.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'numMaxLecOP
        '
        Me.numMaxLecOP.BackColor = System.Drawing.SystemColors.Window
        Me.numMaxLecOP.Cursor = System.Windows.Forms.Cursors.Default
        Me.numMaxLecOP.Enabled = False
        Me.numMaxLecOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numMaxLecOP.ForeColor = System.Drawing.Color.MediumBlue
        Me.numMaxLecOP.Location = New System.Drawing.Point(436, 315)
        Me.numMaxLecOP.Name = "numMaxLecOP"
        Me.numMaxLecOP.ReadOnly = True
        Me.numMaxLecOP.Size = New System.Drawing.Size(42, 21)
        Me.numMaxLecOP.TabIndex = 56
        Me.numMaxLecOP.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'chkSemOP
        '
        Me.chkSemOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSemOP.ForeColor = System.Drawing.Color.Black
        Me.chkSemOP.Location = New System.Drawing.Point(15, 342)
        Me.chkSemOP.Name = "chkSemOP"
        Me.chkSemOP.Size = New System.Drawing.Size(413, 20)
        Me.chkSemOP.TabIndex = 55
        Me.chkSemOP.Text = "Максимальный объем (%) занятий семинарского типа по ОП"
        Me.chkSemOP.UseVisualStyleBackColor = True
        '
        'chkLecOP
        '
        Me.chkLecOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkLecOP.ForeColor = System.Drawing.Color.Black
        Me.chkLecOP.Location = New System.Drawing.Point(15, 316)
        Me.chkLecOP.Name = "chkLecOP"
        Me.chkLecOP.Size = New System.Drawing.Size(415, 20)
        Me.chkLecOP.TabIndex = 54
        Me.chkLecOP.Text = "Максимальный объем (%) занятий лекционного типа по ОП"
        Me.chkLecOP.UseVisualStyleBackColor = True
        '
        'lblHinWEx
        '
        Me.lblHinWEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHinWEx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinWEx.Location = New System.Drawing.Point(317, 37)
        Me.lblHinWEx.Name = "lblHinWEx"
        Me.lblHinWEx.Size = New System.Drawing.Size(122, 20)
        Me.lblHinWEx.TabIndex = 53
        Me.lblHinWEx.Text = "в период экз."
        '
        'numHinWEx54
        '
        Me.numHinWEx54.BackColor = System.Drawing.SystemColors.Window
        Me.numHinWEx54.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHinWEx54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHinWEx54.ForeColor = System.Drawing.Color.MediumBlue
        Me.numHinWEx54.Location = New System.Drawing.Point(440, 35)
        Me.numHinWEx54.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numHinWEx54.Name = "numHinWEx54"
        Me.numHinWEx54.ReadOnly = True
        Me.numHinWEx54.Size = New System.Drawing.Size(38, 21)
        Me.numHinWEx54.TabIndex = 52
        Me.numHinWEx54.Value = New Decimal(New Integer() {54, 0, 0, 0})
        '
        'lblHinWTO
        '
        Me.lblHinWTO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHinWTO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinWTO.Location = New System.Drawing.Point(317, 13)
        Me.lblHinWTO.Name = "lblHinWTO"
        Me.lblHinWTO.Size = New System.Drawing.Size(111, 20)
        Me.lblHinWTO.TabIndex = 51
        Me.lblHinWTO.Text = "в период ТО"
        '
        'numMinKontact
        '
        Me.numMinKontact.BackColor = System.Drawing.SystemColors.Window
        Me.numMinKontact.Cursor = System.Windows.Forms.Cursors.Default
        Me.numMinKontact.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numMinKontact.ForeColor = System.Drawing.Color.MediumBlue
        Me.numMinKontact.Location = New System.Drawing.Point(370, 100)
        Me.numMinKontact.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numMinKontact.Name = "numMinKontact"
        Me.numMinKontact.ReadOnly = True
        Me.numMinKontact.Size = New System.Drawing.Size(45, 21)
        Me.numMinKontact.TabIndex = 50
        Me.numMinKontact.Value = New Decimal(New Integer() {160, 0, 0, 0})
        Me.numMinKontact.Visible = False
        '
        'chkHinWAuditMin
        '
        Me.chkHinWAuditMin.Checked = True
        Me.chkHinWAuditMin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHinWAuditMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHinWAuditMin.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkHinWAuditMin.Location = New System.Drawing.Point(15, 93)
        Me.chkHinWAuditMin.Name = "chkHinWAuditMin"
        Me.chkHinWAuditMin.Size = New System.Drawing.Size(362, 34)
        Me.chkHinWAuditMin.TabIndex = 49
        Me.chkHinWAuditMin.Text = "Минимальный объем контактной работы за учебный год"
        Me.chkHinWAuditMin.UseVisualStyleBackColor = True
        Me.chkHinWAuditMin.Visible = False
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label47.Location = New System.Drawing.Point(486, 292)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(80, 18)
        Me.Label47.TabIndex = 48
        Me.Label47.Text = "акад. часам"
        '
        'numEqZET36
        '
        Me.numEqZET36.BackColor = System.Drawing.SystemColors.Window
        Me.numEqZET36.Cursor = System.Windows.Forms.Cursors.Default
        Me.numEqZET36.Enabled = False
        Me.numEqZET36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numEqZET36.Location = New System.Drawing.Point(436, 289)
        Me.numEqZET36.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numEqZET36.Name = "numEqZET36"
        Me.numEqZET36.ReadOnly = True
        Me.numEqZET36.Size = New System.Drawing.Size(42, 21)
        Me.numEqZET36.TabIndex = 47
        Me.numEqZET36.Value = New Decimal(New Integer() {36, 0, 0, 0})
        '
        'chkEqZETRange
        '
        Me.chkEqZETRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkEqZETRange.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkEqZETRange.Location = New System.Drawing.Point(15, 365)
        Me.chkEqZETRange.Name = "chkEqZETRange"
        Me.chkEqZETRange.Size = New System.Drawing.Size(536, 20)
        Me.chkEqZETRange.TabIndex = 46
        Me.chkEqZETRange.Text = "Часовой эквивалент 1 з.е. по дисциплине содержится в диапазоне 32-38 часов" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkEqZETRange.UseVisualStyleBackColor = True
        Me.chkEqZETRange.Visible = False
        '
        'chkEqZET36
        '
        Me.chkEqZET36.Checked = True
        Me.chkEqZET36.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEqZET36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkEqZET36.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkEqZET36.Location = New System.Drawing.Point(15, 290)
        Me.chkEqZET36.Name = "chkEqZET36"
        Me.chkEqZET36.Size = New System.Drawing.Size(394, 20)
        Me.chkEqZET36.TabIndex = 45
        Me.chkEqZET36.Text = "Часовой эквивалент одной з.е. в учебном плане равен" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkEqZET36.UseVisualStyleBackColor = True
        '
        'numInterMax
        '
        Me.numInterMax.BackColor = System.Drawing.SystemColors.Window
        Me.numInterMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numInterMax.Enabled = False
        Me.numInterMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numInterMax.ForeColor = System.Drawing.Color.MediumBlue
        Me.numInterMax.Location = New System.Drawing.Point(513, 197)
        Me.numInterMax.Name = "numInterMax"
        Me.numInterMax.ReadOnly = True
        Me.numInterMax.Size = New System.Drawing.Size(42, 21)
        Me.numInterMax.TabIndex = 32
        Me.numInterMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(486, 198)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 20)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "до"
        '
        'numInterMin
        '
        Me.numInterMin.BackColor = System.Drawing.SystemColors.Window
        Me.numInterMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numInterMin.Enabled = False
        Me.numInterMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numInterMin.ForeColor = System.Drawing.Color.MediumBlue
        Me.numInterMin.Location = New System.Drawing.Point(426, 197)
        Me.numInterMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numInterMin.Name = "numInterMin"
        Me.numInterMin.ReadOnly = True
        Me.numInterMin.Size = New System.Drawing.Size(42, 21)
        Me.numInterMin.TabIndex = 30
        Me.numInterMin.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(400, 198)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(25, 20)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "от"
        '
        'chkInter
        '
        Me.chkInter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkInter.ForeColor = System.Drawing.Color.Black
        Me.chkInter.Location = New System.Drawing.Point(15, 189)
        Me.chkInter.Name = "chkInter"
        Me.chkInter.Size = New System.Drawing.Size(383, 34)
        Me.chkInter.TabIndex = 28
        Me.chkInter.Text = "Доля занятий в интерактивной форме  в целом по Блоку 1"
        Me.chkInter.UseVisualStyleBackColor = True
        '
        'numLectMax
        '
        Me.numLectMax.BackColor = System.Drawing.SystemColors.Window
        Me.numLectMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numLectMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numLectMax.ForeColor = System.Drawing.Color.MediumBlue
        Me.numLectMax.Location = New System.Drawing.Point(513, 167)
        Me.numLectMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numLectMax.Name = "numLectMax"
        Me.numLectMax.ReadOnly = True
        Me.numLectMax.Size = New System.Drawing.Size(41, 21)
        Me.numLectMax.TabIndex = 27
        Me.numLectMax.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label12.Location = New System.Drawing.Point(486, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 20)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "до"
        '
        'numLectMin
        '
        Me.numLectMin.BackColor = System.Drawing.SystemColors.Window
        Me.numLectMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numLectMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numLectMin.ForeColor = System.Drawing.Color.MediumBlue
        Me.numLectMin.Location = New System.Drawing.Point(426, 167)
        Me.numLectMin.Name = "numLectMin"
        Me.numLectMin.ReadOnly = True
        Me.numLectMin.Size = New System.Drawing.Size(42, 21)
        Me.numLectMin.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(400, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(25, 20)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "от"
        '
        'chkLect
        '
        Me.chkLect.Checked = True
        Me.chkLect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkLect.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkLect.Location = New System.Drawing.Point(15, 167)
        Me.chkLect.Name = "chkLect"
        Me.chkLect.Size = New System.Drawing.Size(383, 20)
        Me.chkLect.TabIndex = 23
        Me.chkLect.Text = "Объем занятий лекционного типа в целом по Блоку 1"
        Me.chkLect.UseVisualStyleBackColor = True
        '
        'numHinAuditSrMax
        '
        Me.numHinAuditSrMax.BackColor = System.Drawing.SystemColors.Window
        Me.numHinAuditSrMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHinAuditSrMax.Enabled = False
        Me.numHinAuditSrMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHinAuditSrMax.Location = New System.Drawing.Point(513, 137)
        Me.numHinAuditSrMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numHinAuditSrMax.Name = "numHinAuditSrMax"
        Me.numHinAuditSrMax.ReadOnly = True
        Me.numHinAuditSrMax.Size = New System.Drawing.Size(42, 21)
        Me.numHinAuditSrMax.TabIndex = 22
        Me.numHinAuditSrMax.Value = New Decimal(New Integer() {27, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(486, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 20)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "до"
        '
        'numHinAuditSrMin
        '
        Me.numHinAuditSrMin.BackColor = System.Drawing.SystemColors.Window
        Me.numHinAuditSrMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHinAuditSrMin.Enabled = False
        Me.numHinAuditSrMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHinAuditSrMin.Location = New System.Drawing.Point(426, 137)
        Me.numHinAuditSrMin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numHinAuditSrMin.Name = "numHinAuditSrMin"
        Me.numHinAuditSrMin.ReadOnly = True
        Me.numHinAuditSrMin.Size = New System.Drawing.Size(42, 21)
        Me.numHinAuditSrMin.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label11.Location = New System.Drawing.Point(400, 138)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 20)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "от"
        '
        'chkHinWAuditSr
        '
        Me.chkHinWAuditSr.Checked = True
        Me.chkHinWAuditSr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHinWAuditSr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHinWAuditSr.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkHinWAuditSr.Location = New System.Drawing.Point(15, 127)
        Me.chkHinWAuditSr.Name = "chkHinWAuditSr"
        Me.chkHinWAuditSr.Size = New System.Drawing.Size(383, 39)
        Me.chkHinWAuditSr.TabIndex = 18
        Me.chkHinWAuditSr.Text = "Объем контактной работы обучающихся с преподавателем в неделю"
        Me.chkHinWAuditSr.UseVisualStyleBackColor = True
        '
        'numHinWAuditMax
        '
        Me.numHinWAuditMax.BackColor = System.Drawing.SystemColors.Window
        Me.numHinWAuditMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHinWAuditMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHinWAuditMax.ForeColor = System.Drawing.Color.MediumBlue
        Me.numHinWAuditMax.Location = New System.Drawing.Point(440, 67)
        Me.numHinWAuditMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numHinWAuditMax.Name = "numHinWAuditMax"
        Me.numHinWAuditMax.ReadOnly = True
        Me.numHinWAuditMax.Size = New System.Drawing.Size(38, 21)
        Me.numHinWAuditMax.TabIndex = 17
        Me.numHinWAuditMax.Value = New Decimal(New Integer() {27, 0, 0, 0})
        '
        'lblHinWAuditMax
        '
        Me.lblHinWAuditMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHinWAuditMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinWAuditMax.Location = New System.Drawing.Point(415, 67)
        Me.lblHinWAuditMax.Name = "lblHinWAuditMax"
        Me.lblHinWAuditMax.Size = New System.Drawing.Size(24, 20)
        Me.lblHinWAuditMax.TabIndex = 16
        Me.lblHinWAuditMax.Text = "до"
        '
        'numHinWAuditMin
        '
        Me.numHinWAuditMin.BackColor = System.Drawing.SystemColors.Window
        Me.numHinWAuditMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHinWAuditMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHinWAuditMin.ForeColor = System.Drawing.Color.MediumBlue
        Me.numHinWAuditMin.Location = New System.Drawing.Point(370, 67)
        Me.numHinWAuditMin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numHinWAuditMin.Name = "numHinWAuditMin"
        Me.numHinWAuditMin.ReadOnly = True
        Me.numHinWAuditMin.Size = New System.Drawing.Size(45, 21)
        Me.numHinWAuditMin.TabIndex = 15
        '
        'lblHinWAuditMin
        '
        Me.lblHinWAuditMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHinWAuditMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinWAuditMin.Location = New System.Drawing.Point(344, 67)
        Me.lblHinWAuditMin.Name = "lblHinWAuditMin"
        Me.lblHinWAuditMin.Size = New System.Drawing.Size(23, 20)
        Me.lblHinWAuditMin.TabIndex = 14
        Me.lblHinWAuditMin.Text = "от"
        '
        'chkHinWAudit
        '
        Me.chkHinWAudit.Checked = True
        Me.chkHinWAudit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHinWAudit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHinWAudit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHinWAudit.Location = New System.Drawing.Point(15, 56)
        Me.chkHinWAudit.Name = "chkHinWAudit"
        Me.chkHinWAudit.Size = New System.Drawing.Size(323, 39)
        Me.chkHinWAudit.TabIndex = 5
        Me.chkHinWAudit.Text = "Объем аудиторных занятий в неделю "
        Me.chkHinWAudit.UseVisualStyleBackColor = True
        '
        'numHinW54
        '
        Me.numHinW54.BackColor = System.Drawing.SystemColors.Window
        Me.numHinW54.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHinW54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHinW54.ForeColor = System.Drawing.Color.MediumBlue
        Me.numHinW54.Location = New System.Drawing.Point(440, 11)
        Me.numHinW54.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numHinW54.Name = "numHinW54"
        Me.numHinW54.ReadOnly = True
        Me.numHinW54.Size = New System.Drawing.Size(38, 21)
        Me.numHinW54.TabIndex = 4
        Me.numHinW54.Value = New Decimal(New Integer() {54, 0, 0, 0})
        '
        'chkHinW54
        '
        Me.chkHinW54.Checked = True
        Me.chkHinW54.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHinW54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHinW54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHinW54.Location = New System.Drawing.Point(15, 12)
        Me.chkHinW54.Name = "chkHinW54"
        Me.chkHinW54.Size = New System.Drawing.Size(303, 20)
        Me.chkHinW54.TabIndex = 3
        Me.chkHinW54.Text = "Максимальная недельная нагрузка в семестре"
        Me.chkHinW54.UseVisualStyleBackColor = True
        '
        'tpControl
        '
        Me.tpControl.Controls.Add(Me.GroupBoxKontRH)
        Me.tpControl.Controls.Add(Me.GroupBox1)
        Me.tpControl.Controls.Add(Me.numCntrlZHoursMax)
        Me.tpControl.Controls.Add(Me.lblCntrlZHoursMax)
        Me.tpControl.Controls.Add(Me.numCntrlZHoursMin)
        Me.tpControl.Controls.Add(Me.lblCntrlZHoursMin)
        Me.tpControl.Controls.Add(Me.chkCntrlZachHours)
        Me.tpControl.Controls.Add(Me.chkCntrlHasHoursItogWithMod)
        Me.tpControl.Controls.Add(Me.GroupBox10)
        Me.tpControl.Controls.Add(Me.chkKontSemSelect)
        Me.tpControl.Controls.Add(Me.GroupBox9)
        Me.tpControl.Controls.Add(Me.GroupBox8)
        Me.tpControl.Controls.Add(Me.Label49)
        Me.tpControl.Controls.Add(Me.Label50)
        Me.tpControl.Controls.Add(Me.numNormHoursZ)
        Me.tpControl.Controls.Add(Me.Label51)
        Me.tpControl.Controls.Add(Me.numNormHoursEx)
        Me.tpControl.Controls.Add(Me.Label52)
        Me.tpControl.Controls.Add(Me.numCntrlMaxKonR)
        Me.tpControl.Controls.Add(Me.chkCntrlKonR)
        Me.tpControl.Controls.Add(Me.chkCntrlHasHoursItogS)
        Me.tpControl.Controls.Add(Me.chkCntrlHasHours)
        Me.tpControl.Controls.Add(Me.numCntrlExHoursMax)
        Me.tpControl.Controls.Add(Me.lblCntrlExHoursMax)
        Me.tpControl.Controls.Add(Me.numCntrlExHoursMin)
        Me.tpControl.Controls.Add(Me.lblCntrlExHoursMin)
        Me.tpControl.Controls.Add(Me.chkCntrlExHours)
        Me.tpControl.Location = New System.Drawing.Point(4, 22)
        Me.tpControl.Name = "tpControl"
        Me.tpControl.Size = New System.Drawing.Size(596, 495)
        Me.tpControl.TabIndex = 3
        Me.tpControl.Text = "Контроль"
        Me.tpControl.UseVisualStyleBackColor = True
        '
        'GroupBoxKontRH
        '
        Me.GroupBoxKontRH.Controls.Add(Me.numKontRHObjMax)
        Me.GroupBoxKontRH.Controls.Add(Me.chkKontRHObj)
        Me.GroupBoxKontRH.Controls.Add(Me.chkKontRHYear)
        Me.GroupBoxKontRH.Controls.Add(Me.chkKontRH)
        Me.GroupBoxKontRH.Controls.Add(Me.numKontRHYearMax)
        Me.GroupBoxKontRH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.GroupBoxKontRH.Location = New System.Drawing.Point(7, 428)
        Me.GroupBoxKontRH.Name = "GroupBoxKontRH"
        Me.GroupBoxKontRH.Size = New System.Drawing.Size(546, 55)
        Me.GroupBoxKontRH.TabIndex = 72
        Me.GroupBoxKontRH.TabStop = False
        Me.GroupBoxKontRH.Text = "      Максимальное суммарное количество домашних контрольных работ"
        '
        'numKontRHObjMax
        '
        Me.numKontRHObjMax.BackColor = System.Drawing.SystemColors.Window
        Me.numKontRHObjMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKontRHObjMax.Enabled = False
        Me.numKontRHObjMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKontRHObjMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKontRHObjMax.Location = New System.Drawing.Point(448, 21)
        Me.numKontRHObjMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKontRHObjMax.Name = "numKontRHObjMax"
        Me.numKontRHObjMax.ReadOnly = True
        Me.numKontRHObjMax.Size = New System.Drawing.Size(38, 21)
        Me.numKontRHObjMax.TabIndex = 66
        Me.numKontRHObjMax.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'chkKontRHObj
        '
        Me.chkKontRHObj.AutoSize = True
        Me.chkKontRHObj.Enabled = False
        Me.chkKontRHObj.Location = New System.Drawing.Point(208, 23)
        Me.chkKontRHObj.Name = "chkKontRHObj"
        Me.chkKontRHObj.Size = New System.Drawing.Size(238, 19)
        Me.chkKontRHObj.TabIndex = 65
        Me.chkKontRHObj.Text = "по отдельной дисциплине, МДК, ПМ"
        Me.chkKontRHObj.UseVisualStyleBackColor = True
        '
        'chkKontRHYear
        '
        Me.chkKontRHYear.Enabled = False
        Me.chkKontRHYear.Location = New System.Drawing.Point(31, 23)
        Me.chkKontRHYear.Name = "chkKontRHYear"
        Me.chkKontRHYear.Size = New System.Drawing.Size(113, 19)
        Me.chkKontRHYear.TabIndex = 64
        Me.chkKontRHYear.Text = "в учебном году"
        Me.chkKontRHYear.UseVisualStyleBackColor = True
        '
        'chkKontRH
        '
        Me.chkKontRH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontRH.Location = New System.Drawing.Point(8, 0)
        Me.chkKontRH.Name = "chkKontRH"
        Me.chkKontRH.Size = New System.Drawing.Size(26, 20)
        Me.chkKontRH.TabIndex = 36
        Me.chkKontRH.UseVisualStyleBackColor = True
        '
        'numKontRHYearMax
        '
        Me.numKontRHYearMax.BackColor = System.Drawing.SystemColors.Window
        Me.numKontRHYearMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKontRHYearMax.Enabled = False
        Me.numKontRHYearMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKontRHYearMax.Location = New System.Drawing.Point(144, 21)
        Me.numKontRHYearMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKontRHYearMax.Name = "numKontRHYearMax"
        Me.numKontRHYearMax.ReadOnly = True
        Me.numKontRHYearMax.Size = New System.Drawing.Size(38, 21)
        Me.numKontRHYearMax.TabIndex = 37
        Me.numKontRHYearMax.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numKR_KPSemCount)
        Me.GroupBox1.Controls.Add(Me.chkKR_KPSem)
        Me.GroupBox1.Controls.Add(Me.chkKR_KPYear)
        Me.GroupBox1.Controls.Add(Me.numKR_KPAllCount)
        Me.GroupBox1.Controls.Add(Me.chkKR_KPAll)
        Me.GroupBox1.Controls.Add(Me.chkCntrlKR_KP)
        Me.GroupBox1.Controls.Add(Me.numKR_KPYearMax)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 282)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(546, 55)
        Me.GroupBox1.TabIndex = 71
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "      Максимальное суммарное количество курсовых работ и курсовых проектов"
        '
        'numKR_KPSemCount
        '
        Me.numKR_KPSemCount.BackColor = System.Drawing.SystemColors.Window
        Me.numKR_KPSemCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKR_KPSemCount.Enabled = False
        Me.numKR_KPSemCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKR_KPSemCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKR_KPSemCount.Location = New System.Drawing.Point(473, 22)
        Me.numKR_KPSemCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKR_KPSemCount.Name = "numKR_KPSemCount"
        Me.numKR_KPSemCount.ReadOnly = True
        Me.numKR_KPSemCount.Size = New System.Drawing.Size(38, 21)
        Me.numKR_KPSemCount.TabIndex = 66
        '
        'chkKR_KPSem
        '
        Me.chkKR_KPSem.AutoSize = True
        Me.chkKR_KPSem.Enabled = False
        Me.chkKR_KPSem.Location = New System.Drawing.Point(378, 23)
        Me.chkKR_KPSem.Name = "chkKR_KPSem"
        Me.chkKR_KPSem.Size = New System.Drawing.Size(92, 19)
        Me.chkKR_KPSem.TabIndex = 65
        Me.chkKR_KPSem.Text = "в семестре"
        Me.chkKR_KPSem.UseVisualStyleBackColor = True
        '
        'chkKR_KPYear
        '
        Me.chkKR_KPYear.Enabled = False
        Me.chkKR_KPYear.Location = New System.Drawing.Point(208, 23)
        Me.chkKR_KPYear.Name = "chkKR_KPYear"
        Me.chkKR_KPYear.Size = New System.Drawing.Size(113, 19)
        Me.chkKR_KPYear.TabIndex = 64
        Me.chkKR_KPYear.Text = "в учебном году"
        Me.chkKR_KPYear.UseVisualStyleBackColor = True
        '
        'numKR_KPAllCount
        '
        Me.numKR_KPAllCount.BackColor = System.Drawing.SystemColors.Window
        Me.numKR_KPAllCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKR_KPAllCount.Enabled = False
        Me.numKR_KPAllCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKR_KPAllCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKR_KPAllCount.Location = New System.Drawing.Point(145, 22)
        Me.numKR_KPAllCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKR_KPAllCount.Name = "numKR_KPAllCount"
        Me.numKR_KPAllCount.ReadOnly = True
        Me.numKR_KPAllCount.Size = New System.Drawing.Size(38, 21)
        Me.numKR_KPAllCount.TabIndex = 63
        '
        'chkKR_KPAll
        '
        Me.chkKR_KPAll.AutoSize = True
        Me.chkKR_KPAll.Enabled = False
        Me.chkKR_KPAll.Location = New System.Drawing.Point(31, 23)
        Me.chkKR_KPAll.Name = "chkKR_KPAll"
        Me.chkKR_KPAll.Size = New System.Drawing.Size(111, 19)
        Me.chkKR_KPAll.TabIndex = 63
        Me.chkKR_KPAll.Text = "в целом по ОП"
        Me.chkKR_KPAll.UseVisualStyleBackColor = True
        '
        'chkCntrlKR_KP
        '
        Me.chkCntrlKR_KP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlKR_KP.Location = New System.Drawing.Point(8, 0)
        Me.chkCntrlKR_KP.Name = "chkCntrlKR_KP"
        Me.chkCntrlKR_KP.Size = New System.Drawing.Size(26, 20)
        Me.chkCntrlKR_KP.TabIndex = 36
        Me.chkCntrlKR_KP.UseVisualStyleBackColor = True
        '
        'numKR_KPYearMax
        '
        Me.numKR_KPYearMax.BackColor = System.Drawing.SystemColors.Window
        Me.numKR_KPYearMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKR_KPYearMax.Enabled = False
        Me.numKR_KPYearMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKR_KPYearMax.Location = New System.Drawing.Point(321, 21)
        Me.numKR_KPYearMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKR_KPYearMax.Name = "numKR_KPYearMax"
        Me.numKR_KPYearMax.ReadOnly = True
        Me.numKR_KPYearMax.Size = New System.Drawing.Size(38, 21)
        Me.numKR_KPYearMax.TabIndex = 37
        '
        'numCntrlZHoursMax
        '
        Me.numCntrlZHoursMax.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlZHoursMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlZHoursMax.Enabled = False
        Me.numCntrlZHoursMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlZHoursMax.Location = New System.Drawing.Point(506, 402)
        Me.numCntrlZHoursMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numCntrlZHoursMax.Name = "numCntrlZHoursMax"
        Me.numCntrlZHoursMax.ReadOnly = True
        Me.numCntrlZHoursMax.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlZHoursMax.TabIndex = 70
        Me.numCntrlZHoursMax.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblCntrlZHoursMax
        '
        Me.lblCntrlZHoursMax.Enabled = False
        Me.lblCntrlZHoursMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCntrlZHoursMax.Location = New System.Drawing.Point(483, 403)
        Me.lblCntrlZHoursMax.Name = "lblCntrlZHoursMax"
        Me.lblCntrlZHoursMax.Size = New System.Drawing.Size(25, 20)
        Me.lblCntrlZHoursMax.TabIndex = 69
        Me.lblCntrlZHoursMax.Text = "до"
        '
        'numCntrlZHoursMin
        '
        Me.numCntrlZHoursMin.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlZHoursMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlZHoursMin.Enabled = False
        Me.numCntrlZHoursMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlZHoursMin.Location = New System.Drawing.Point(444, 403)
        Me.numCntrlZHoursMin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numCntrlZHoursMin.Name = "numCntrlZHoursMin"
        Me.numCntrlZHoursMin.ReadOnly = True
        Me.numCntrlZHoursMin.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlZHoursMin.TabIndex = 68
        Me.numCntrlZHoursMin.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblCntrlZHoursMin
        '
        Me.lblCntrlZHoursMin.Enabled = False
        Me.lblCntrlZHoursMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCntrlZHoursMin.Location = New System.Drawing.Point(421, 404)
        Me.lblCntrlZHoursMin.Name = "lblCntrlZHoursMin"
        Me.lblCntrlZHoursMin.Size = New System.Drawing.Size(25, 20)
        Me.lblCntrlZHoursMin.TabIndex = 67
        Me.lblCntrlZHoursMin.Text = "от"
        '
        'chkCntrlZachHours
        '
        Me.chkCntrlZachHours.AutoSize = True
        Me.chkCntrlZachHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlZachHours.Location = New System.Drawing.Point(15, 404)
        Me.chkCntrlZachHours.Name = "chkCntrlZachHours"
        Me.chkCntrlZachHours.Size = New System.Drawing.Size(359, 19)
        Me.chkCntrlZachHours.TabIndex = 66
        Me.chkCntrlZachHours.Text = "Количество часов, отводимое на зачет (зачет с оценкой)"
        Me.chkCntrlZachHours.UseVisualStyleBackColor = True
        '
        'chkCntrlHasHoursItogWithMod
        '
        Me.chkCntrlHasHoursItogWithMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlHasHoursItogWithMod.Location = New System.Drawing.Point(421, 3)
        Me.chkCntrlHasHoursItogWithMod.Name = "chkCntrlHasHoursItogWithMod"
        Me.chkCntrlHasHoursItogWithMod.Size = New System.Drawing.Size(143, 40)
        Me.chkCntrlHasHoursItogWithMod.TabIndex = 65
        Me.chkCntrlHasHoursItogWithMod.Text = "с учетом контроля по модулю"
        Me.chkCntrlHasHoursItogWithMod.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkCntrlEx)
        Me.GroupBox10.Controls.Add(Me.Label17)
        Me.GroupBox10.Controls.Add(Me.numCntrlExMin)
        Me.GroupBox10.Controls.Add(Me.lblCntrlExMax)
        Me.GroupBox10.Controls.Add(Me.numCntrlExMax)
        Me.GroupBox10.Controls.Add(Me.chkCntrlExSem)
        Me.GroupBox10.Controls.Add(Me.Label18)
        Me.GroupBox10.Controls.Add(Me.numCntrlExSemMax)
        Me.GroupBox10.Controls.Add(Me.chkCntrlZach)
        Me.GroupBox10.Controls.Add(Me.Label21)
        Me.GroupBox10.Controls.Add(Me.numCntrlZachMin)
        Me.GroupBox10.Controls.Add(Me.lblCntrlZachMax)
        Me.GroupBox10.Controls.Add(Me.numCntrlZachMax)
        Me.GroupBox10.Controls.Add(Me.chkCntrlZachSem)
        Me.GroupBox10.Controls.Add(Me.Label19)
        Me.GroupBox10.Controls.Add(Me.numCntrlZachSemMax)
        Me.GroupBox10.Location = New System.Drawing.Point(7, 89)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(546, 70)
        Me.GroupBox10.TabIndex = 7
        Me.GroupBox10.TabStop = False
        '
        'chkCntrlEx
        '
        Me.chkCntrlEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlEx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCntrlEx.Location = New System.Drawing.Point(8, 11)
        Me.chkCntrlEx.Name = "chkCntrlEx"
        Me.chkCntrlEx.Size = New System.Drawing.Size(199, 20)
        Me.chkCntrlEx.TabIndex = 18
        Me.chkCntrlEx.Text = "Количество экзаменов в году"
        Me.chkCntrlEx.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(204, 11)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 20)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "от"
        '
        'numCntrlExMin
        '
        Me.numCntrlExMin.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlExMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlExMin.Enabled = False
        Me.numCntrlExMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlExMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numCntrlExMin.Location = New System.Drawing.Point(230, 11)
        Me.numCntrlExMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlExMin.Name = "numCntrlExMin"
        Me.numCntrlExMin.ReadOnly = True
        Me.numCntrlExMin.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlExMin.TabIndex = 20
        '
        'lblCntrlExMax
        '
        Me.lblCntrlExMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCntrlExMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCntrlExMax.Location = New System.Drawing.Point(273, 11)
        Me.lblCntrlExMax.Name = "lblCntrlExMax"
        Me.lblCntrlExMax.Size = New System.Drawing.Size(25, 20)
        Me.lblCntrlExMax.TabIndex = 21
        Me.lblCntrlExMax.Text = "до"
        '
        'numCntrlExMax
        '
        Me.numCntrlExMax.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlExMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlExMax.Enabled = False
        Me.numCntrlExMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlExMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numCntrlExMax.Location = New System.Drawing.Point(300, 11)
        Me.numCntrlExMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlExMax.Name = "numCntrlExMax"
        Me.numCntrlExMax.ReadOnly = True
        Me.numCntrlExMax.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlExMax.TabIndex = 22
        Me.numCntrlExMax.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkCntrlExSem
        '
        Me.chkCntrlExSem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlExSem.Location = New System.Drawing.Point(378, 11)
        Me.chkCntrlExSem.Name = "chkCntrlExSem"
        Me.chkCntrlExSem.Size = New System.Drawing.Size(92, 20)
        Me.chkCntrlExSem.TabIndex = 23
        Me.chkCntrlExSem.Text = "в семестре"
        '
    End Sub

End Class
