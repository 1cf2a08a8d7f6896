Partial Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamGlobalCheck))
        Me.chkCntrlExSem.UseVisualStyleBackColor = True
        Me.Label18.Enabled = False
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(469, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(25, 20)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "до"
        Me.numCntrlExSemMax.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlExSemMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlExSemMax.Enabled = False
        Me.numCntrlExSemMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlExSemMax.Location = New System.Drawing.Point(499, 11)
        Me.numCntrlExSemMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlExSemMax.Name = "numCntrlExSemMax"
        Me.numCntrlExSemMax.ReadOnly = True
        Me.numCntrlExSemMax.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlExSemMax.TabIndex = 27
        Me.numCntrlExSemMax.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.chkCntrlZach.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlZach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCntrlZach.Location = New System.Drawing.Point(8, 44)
        Me.chkCntrlZach.Name = "chkCntrlZach"
        Me.chkCntrlZach.Size = New System.Drawing.Size(199, 20)
        Me.chkCntrlZach.TabIndex = 28
        Me.chkCntrlZach.Text = "Количество зачетов в году"
        Me.chkCntrlZach.UseVisualStyleBackColor = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(205, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 20)
        Me.Label21.TabIndex = 29
        Me.Label21.Text = "от"
        Me.numCntrlZachMin.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlZachMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlZachMin.Enabled = False
        Me.numCntrlZachMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlZachMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numCntrlZachMin.Location = New System.Drawing.Point(231, 43)
        Me.numCntrlZachMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlZachMin.Name = "numCntrlZachMin"
        Me.numCntrlZachMin.ReadOnly = True
        Me.numCntrlZachMin.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlZachMin.TabIndex = 30
        Me.lblCntrlZachMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCntrlZachMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCntrlZachMax.Location = New System.Drawing.Point(274, 44)
        Me.lblCntrlZachMax.Name = "lblCntrlZachMax"
        Me.lblCntrlZachMax.Size = New System.Drawing.Size(25, 20)
        Me.lblCntrlZachMax.TabIndex = 31
        Me.lblCntrlZachMax.Text = "до"
        Me.numCntrlZachMax.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlZachMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlZachMax.Enabled = False
        Me.numCntrlZachMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlZachMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numCntrlZachMax.Location = New System.Drawing.Point(301, 43)
        Me.numCntrlZachMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlZachMax.Name = "numCntrlZachMax"
        Me.numCntrlZachMax.ReadOnly = True
        Me.numCntrlZachMax.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlZachMax.TabIndex = 32
        Me.numCntrlZachMax.Value = New Decimal(New Integer() {12, 0, 0, 0})
        Me.chkCntrlZachSem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlZachSem.Location = New System.Drawing.Point(378, 44)
        Me.chkCntrlZachSem.Name = "chkCntrlZachSem"
        Me.chkCntrlZachSem.Size = New System.Drawing.Size(92, 20)
        Me.chkCntrlZachSem.TabIndex = 33
        Me.chkCntrlZachSem.Text = "в семестре"
        Me.chkCntrlZachSem.UseVisualStyleBackColor = True
        Me.Label19.Enabled = False
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(469, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(25, 20)
        Me.Label19.TabIndex = 34
        Me.Label19.Text = "до"
        Me.numCntrlZachSemMax.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlZachSemMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlZachSemMax.Enabled = False
        Me.numCntrlZachSemMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlZachSemMax.Location = New System.Drawing.Point(499, 44)
        Me.numCntrlZachSemMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlZachSemMax.Name = "numCntrlZachSemMax"
        Me.numCntrlZachSemMax.ReadOnly = True
        Me.numCntrlZachSemMax.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlZachSemMax.TabIndex = 35
        Me.numCntrlZachSemMax.Value = New Decimal(New Integer() {6, 0, 0, 0})
        Me.chkKontSemSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKontSemSelect.Location = New System.Drawing.Point(15, 70)
        Me.chkKontSemSelect.Name = "chkKontSemSelect"
        Me.chkKontSemSelect.Size = New System.Drawing.Size(462, 20)
        Me.chkKontSemSelect.TabIndex = 64
        Me.chkKontSemSelect.Text = "Проверять наличие форм контроля в семестрах изучения дисциплины"
        Me.chkKontSemSelect.UseVisualStyleBackColor = True
        Me.GroupBox9.Controls.Add(Me.numKPSemCount)
        Me.GroupBox9.Controls.Add(Me.chkKPSem)
        Me.GroupBox9.Controls.Add(Me.chkKPYear)
        Me.GroupBox9.Controls.Add(Me.numKPAllCount)
        Me.GroupBox9.Controls.Add(Me.chkKPAll)
        Me.GroupBox9.Controls.Add(Me.chkCntrlKP)
        Me.GroupBox9.Controls.Add(Me.numKPYearMax)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.GroupBox9.Location = New System.Drawing.Point(7, 221)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(546, 55)
        Me.GroupBox9.TabIndex = 63
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "      Максимальное количество курсовых проектов"
        Me.numKPSemCount.BackColor = System.Drawing.SystemColors.Window
        Me.numKPSemCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKPSemCount.Enabled = False
        Me.numKPSemCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKPSemCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKPSemCount.Location = New System.Drawing.Point(473, 22)
        Me.numKPSemCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKPSemCount.Name = "numKPSemCount"
        Me.numKPSemCount.ReadOnly = True
        Me.numKPSemCount.Size = New System.Drawing.Size(38, 21)
        Me.numKPSemCount.TabIndex = 66
        Me.chkKPSem.AutoSize = True
        Me.chkKPSem.Enabled = False
        Me.chkKPSem.Location = New System.Drawing.Point(378, 23)
        Me.chkKPSem.Name = "chkKPSem"
        Me.chkKPSem.Size = New System.Drawing.Size(92, 19)
        Me.chkKPSem.TabIndex = 65
        Me.chkKPSem.Text = "в семестре"
        Me.chkKPSem.UseVisualStyleBackColor = True
        Me.chkKPYear.Enabled = False
        Me.chkKPYear.Location = New System.Drawing.Point(208, 23)
        Me.chkKPYear.Name = "chkKPYear"
        Me.chkKPYear.Size = New System.Drawing.Size(113, 19)
        Me.chkKPYear.TabIndex = 64
        Me.chkKPYear.Text = "в учебном году"
        Me.chkKPYear.UseVisualStyleBackColor = True
        Me.numKPAllCount.BackColor = System.Drawing.SystemColors.Window
        Me.numKPAllCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKPAllCount.Enabled = False
        Me.numKPAllCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKPAllCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKPAllCount.Location = New System.Drawing.Point(145, 22)
        Me.numKPAllCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKPAllCount.Name = "numKPAllCount"
        Me.numKPAllCount.ReadOnly = True
        Me.numKPAllCount.Size = New System.Drawing.Size(38, 21)
        Me.numKPAllCount.TabIndex = 63
        Me.chkKPAll.AutoSize = True
        Me.chkKPAll.Enabled = False
        Me.chkKPAll.Location = New System.Drawing.Point(31, 23)
        Me.chkKPAll.Name = "chkKPAll"
        Me.chkKPAll.Size = New System.Drawing.Size(111, 19)
        Me.chkKPAll.TabIndex = 63
        Me.chkKPAll.Text = "в целом по ОП"
        Me.chkKPAll.UseVisualStyleBackColor = True
        Me.chkCntrlKP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlKP.Location = New System.Drawing.Point(8, 0)
        Me.chkCntrlKP.Name = "chkCntrlKP"
        Me.chkCntrlKP.Size = New System.Drawing.Size(26, 20)
        Me.chkCntrlKP.TabIndex = 36
        Me.chkCntrlKP.UseVisualStyleBackColor = True
        Me.numKPYearMax.BackColor = System.Drawing.SystemColors.Window
        Me.numKPYearMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKPYearMax.Enabled = False
        Me.numKPYearMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKPYearMax.Location = New System.Drawing.Point(321, 21)
        Me.numKPYearMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKPYearMax.Name = "numKPYearMax"
        Me.numKPYearMax.ReadOnly = True
        Me.numKPYearMax.Size = New System.Drawing.Size(38, 21)
        Me.numKPYearMax.TabIndex = 37
        Me.GroupBox8.Controls.Add(Me.numKRSemCount)
        Me.GroupBox8.Controls.Add(Me.chkKRSem)
        Me.GroupBox8.Controls.Add(Me.chkKRYear)
        Me.GroupBox8.Controls.Add(Me.numKRAllCount)
        Me.GroupBox8.Controls.Add(Me.chkKRAll)
        Me.GroupBox8.Controls.Add(Me.chkCntrlKR)
        Me.GroupBox8.Controls.Add(Me.numKRYearMax)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 163)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(546, 55)
        Me.GroupBox8.TabIndex = 62
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "      Максимальное количество курсовых работ"
        Me.numKRSemCount.BackColor = System.Drawing.SystemColors.Window
        Me.numKRSemCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKRSemCount.Enabled = False
        Me.numKRSemCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKRSemCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKRSemCount.Location = New System.Drawing.Point(473, 22)
        Me.numKRSemCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKRSemCount.Name = "numKRSemCount"
        Me.numKRSemCount.ReadOnly = True
        Me.numKRSemCount.Size = New System.Drawing.Size(38, 21)
        Me.numKRSemCount.TabIndex = 66
        Me.chkKRSem.AutoSize = True
        Me.chkKRSem.Enabled = False
        Me.chkKRSem.Location = New System.Drawing.Point(378, 23)
        Me.chkKRSem.Name = "chkKRSem"
        Me.chkKRSem.Size = New System.Drawing.Size(92, 19)
        Me.chkKRSem.TabIndex = 65
        Me.chkKRSem.Text = "в семестре"
        Me.chkKRSem.UseVisualStyleBackColor = True
        Me.chkKRYear.Enabled = False
        Me.chkKRYear.Location = New System.Drawing.Point(208, 23)
        Me.chkKRYear.Name = "chkKRYear"
        Me.chkKRYear.Size = New System.Drawing.Size(113, 19)
        Me.chkKRYear.TabIndex = 64
        Me.chkKRYear.Text = "в учебном году"
        Me.chkKRYear.UseVisualStyleBackColor = True
        Me.numKRAllCount.BackColor = System.Drawing.SystemColors.Window
        Me.numKRAllCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKRAllCount.Enabled = False
        Me.numKRAllCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKRAllCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numKRAllCount.Location = New System.Drawing.Point(145, 22)
        Me.numKRAllCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKRAllCount.Name = "numKRAllCount"
        Me.numKRAllCount.ReadOnly = True
        Me.numKRAllCount.Size = New System.Drawing.Size(38, 21)
        Me.numKRAllCount.TabIndex = 63
        Me.chkKRAll.AutoSize = True
        Me.chkKRAll.Enabled = False
        Me.chkKRAll.Location = New System.Drawing.Point(31, 23)
        Me.chkKRAll.Name = "chkKRAll"
        Me.chkKRAll.Size = New System.Drawing.Size(111, 19)
        Me.chkKRAll.TabIndex = 63
        Me.chkKRAll.Text = "в целом по ОП"
        Me.chkKRAll.UseVisualStyleBackColor = True
        Me.chkCntrlKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlKR.Location = New System.Drawing.Point(8, 0)
        Me.chkCntrlKR.Name = "chkCntrlKR"
        Me.chkCntrlKR.Size = New System.Drawing.Size(26, 20)
        Me.chkCntrlKR.TabIndex = 38
        Me.chkCntrlKR.UseVisualStyleBackColor = True
        Me.numKRYearMax.BackColor = System.Drawing.SystemColors.Window
        Me.numKRYearMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKRYearMax.Enabled = False
        Me.numKRYearMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKRYearMax.Location = New System.Drawing.Point(321, 22)
        Me.numKRYearMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKRYearMax.Name = "numKRYearMax"
        Me.numKRYearMax.ReadOnly = True
        Me.numKRYearMax.Size = New System.Drawing.Size(38, 21)
        Me.numKRYearMax.TabIndex = 39
        Me.Label49.Enabled = False
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label49.Location = New System.Drawing.Point(398, 394)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(42, 20)
        Me.Label49.TabIndex = 61
        Me.Label49.Text = "часов"
        Me.Label49.Visible = False
        Me.Label50.Enabled = False
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label50.Location = New System.Drawing.Point(141, 395)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(42, 20)
        Me.Label50.TabIndex = 60
        Me.Label50.Text = "часов"
        Me.Label50.Visible = False
        Me.numNormHoursZ.BackColor = System.Drawing.SystemColors.Window
        Me.numNormHoursZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.numNormHoursZ.Enabled = False
        Me.numNormHoursZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numNormHoursZ.Location = New System.Drawing.Point(355, 392)
        Me.numNormHoursZ.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numNormHoursZ.Name = "numNormHoursZ"
        Me.numNormHoursZ.ReadOnly = True
        Me.numNormHoursZ.Size = New System.Drawing.Size(38, 21)
        Me.numNormHoursZ.TabIndex = 59
        Me.numNormHoursZ.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Me.numNormHoursZ.Visible = False
        Me.Label51.Enabled = False
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label51.Location = New System.Drawing.Point(205, 394)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(146, 20)
        Me.Label51.TabIndex = 58
        Me.Label51.Text = "зачет (зачет с оценкой)"
        Me.Label51.Visible = False
        Me.numNormHoursEx.BackColor = System.Drawing.SystemColors.Window
        Me.numNormHoursEx.Cursor = System.Windows.Forms.Cursors.Default
        Me.numNormHoursEx.Enabled = False
        Me.numNormHoursEx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numNormHoursEx.Location = New System.Drawing.Point(99, 393)
        Me.numNormHoursEx.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numNormHoursEx.Name = "numNormHoursEx"
        Me.numNormHoursEx.ReadOnly = True
        Me.numNormHoursEx.Size = New System.Drawing.Size(38, 21)
        Me.numNormHoursEx.TabIndex = 57
        Me.numNormHoursEx.Value = New Decimal(New Integer() {9, 0, 0, 0})
        Me.numNormHoursEx.Visible = False
        Me.Label52.Enabled = False
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.Location = New System.Drawing.Point(38, 395)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 20)
        Me.Label52.TabIndex = 56
        Me.Label52.Text = "экзамен"
        Me.Label52.Visible = False
        Me.numCntrlMaxKonR.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlMaxKonR.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlMaxKonR.Enabled = False
        Me.numCntrlMaxKonR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlMaxKonR.Location = New System.Drawing.Point(355, 340)
        Me.numCntrlMaxKonR.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numCntrlMaxKonR.Name = "numCntrlMaxKonR"
        Me.numCntrlMaxKonR.ReadOnly = True
        Me.numCntrlMaxKonR.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlMaxKonR.TabIndex = 54
        Me.chkCntrlKonR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlKonR.Location = New System.Drawing.Point(15, 341)
        Me.chkCntrlKonR.Name = "chkCntrlKonR"
        Me.chkCntrlKonR.Size = New System.Drawing.Size(341, 20)
        Me.chkCntrlKonR.TabIndex = 53
        Me.chkCntrlKonR.Text = "Максимальное количество контрольных работ в году"
        Me.chkCntrlKonR.UseVisualStyleBackColor = True
        Me.chkCntrlHasHoursItogS.Checked = True
        Me.chkCntrlHasHoursItogS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCntrlHasHoursItogS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlHasHoursItogS.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkCntrlHasHoursItogS.Location = New System.Drawing.Point(15, 3)
        Me.chkCntrlHasHoursItogS.Name = "chkCntrlHasHoursItogS"
        Me.chkCntrlHasHoursItogS.Size = New System.Drawing.Size(400, 40)
        Me.chkCntrlHasHoursItogS.TabIndex = 46
        Me.chkCntrlHasHoursItogS.Text = "Проверять подкрепленность часов формами контроля в итоговом семестре изучения ка" & _
    "ждой дисциплины/практики"
        Me.chkCntrlHasHoursItogS.UseVisualStyleBackColor = True
        Me.chkCntrlHasHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlHasHours.Location = New System.Drawing.Point(15, 44)
        Me.chkCntrlHasHours.Name = "chkCntrlHasHours"
        Me.chkCntrlHasHours.Size = New System.Drawing.Size(420, 20)
        Me.chkCntrlHasHours.TabIndex = 45
        Me.chkCntrlHasHours.Text = "Проверять подкрепленность форм контроля часами в семестрах"
        Me.chkCntrlHasHours.UseVisualStyleBackColor = True
        Me.numCntrlExHoursMax.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlExHoursMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlExHoursMax.Enabled = False
        Me.numCntrlExHoursMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlExHoursMax.Location = New System.Drawing.Point(506, 370)
        Me.numCntrlExHoursMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numCntrlExHoursMax.Name = "numCntrlExHoursMax"
        Me.numCntrlExHoursMax.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlExHoursMax.TabIndex = 44
        Me.numCntrlExHoursMax.Value = New Decimal(New Integer() {63, 0, 0, 0})
        Me.lblCntrlExHoursMax.Enabled = False
        Me.lblCntrlExHoursMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCntrlExHoursMax.Location = New System.Drawing.Point(483, 371)
        Me.lblCntrlExHoursMax.Name = "lblCntrlExHoursMax"
        Me.lblCntrlExHoursMax.Size = New System.Drawing.Size(25, 20)
        Me.lblCntrlExHoursMax.TabIndex = 43
        Me.lblCntrlExHoursMax.Text = "до"
        Me.numCntrlExHoursMin.BackColor = System.Drawing.SystemColors.Window
        Me.numCntrlExHoursMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numCntrlExHoursMin.Enabled = False
        Me.numCntrlExHoursMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numCntrlExHoursMin.Location = New System.Drawing.Point(444, 371)
        Me.numCntrlExHoursMin.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numCntrlExHoursMin.Name = "numCntrlExHoursMin"
        Me.numCntrlExHoursMin.Size = New System.Drawing.Size(38, 21)
        Me.numCntrlExHoursMin.TabIndex = 42
        Me.numCntrlExHoursMin.Value = New Decimal(New Integer() {27, 0, 0, 0})
        Me.lblCntrlExHoursMin.Enabled = False
        Me.lblCntrlExHoursMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCntrlExHoursMin.Location = New System.Drawing.Point(421, 372)
        Me.lblCntrlExHoursMin.Name = "lblCntrlExHoursMin"
        Me.lblCntrlExHoursMin.Size = New System.Drawing.Size(25, 20)
        Me.lblCntrlExHoursMin.TabIndex = 41
        Me.lblCntrlExHoursMin.Text = "от"
        Me.chkCntrlExHours.AutoSize = True
        Me.chkCntrlExHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCntrlExHours.Location = New System.Drawing.Point(15, 373)
        Me.chkCntrlExHours.Name = "chkCntrlExHours"
        Me.chkCntrlExHours.Size = New System.Drawing.Size(397, 19)
        Me.chkCntrlExHours.TabIndex = 40
        Me.chkCntrlExHours.Text = "Количество часов, отводимое на подготовку к одному экзамену"
        Me.chkCntrlExHours.UseVisualStyleBackColor = True
        Me.tpHours.Controls.Add(Me.grbHoursSemTrue)
        Me.tpHours.Controls.Add(Me.grbHoursKratNed)
        Me.tpHours.Controls.Add(Me.chkHoursCouple)
        Me.tpHours.Location = New System.Drawing.Point(4, 22)
        Me.tpHours.Name = "tpHours"
        Me.tpHours.Size = New System.Drawing.Size(596, 495)
        Me.tpHours.TabIndex = 2
        Me.tpHours.Text = "Часы"
        Me.tpHours.UseVisualStyleBackColor = True
        Me.grbHoursSemTrue.Controls.Add(Me.chkHoursKontactSemTrue)
        Me.grbHoursSemTrue.Controls.Add(Me.numHoursKSRForKPMax)
        Me.grbHoursSemTrue.Controls.Add(Me.lblHoursKSRForKPMax)
        Me.grbHoursSemTrue.Controls.Add(Me.numHoursKSRForKPMin)
        Me.grbHoursSemTrue.Controls.Add(Me.lblHoursKSRForKPMin)
        Me.grbHoursSemTrue.Controls.Add(Me.chkHoursKSRForKP)
        Me.grbHoursSemTrue.Controls.Add(Me.numHoursKSRForKRMax)
        Me.grbHoursSemTrue.Controls.Add(Me.lblHoursKSRForKRMax)
        Me.grbHoursSemTrue.Controls.Add(Me.numHoursKSRForKRMin)
        Me.grbHoursSemTrue.Controls.Add(Me.lblHoursKSRForKRMin)
        Me.grbHoursSemTrue.Controls.Add(Me.chkHoursKSRForKR)
        Me.grbHoursSemTrue.Controls.Add(Me.chkHoursSRSSemTrue)
        Me.grbHoursSemTrue.Controls.Add(Me.chkHoursAudSemTrue)
        Me.grbHoursSemTrue.Location = New System.Drawing.Point(15, 160)
        Me.grbHoursSemTrue.Name = "grbHoursSemTrue"
        Me.grbHoursSemTrue.Size = New System.Drawing.Size(551, 170)
        Me.grbHoursSemTrue.TabIndex = 59
        Me.grbHoursSemTrue.TabStop = False
        Me.chkHoursKontactSemTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursKontactSemTrue.Location = New System.Drawing.Point(3, 41)
        Me.chkHoursKontactSemTrue.Name = "chkHoursKontactSemTrue"
        Me.chkHoursKontactSemTrue.Size = New System.Drawing.Size(493, 20)
        Me.chkHoursKontactSemTrue.TabIndex = 88
        Me.chkHoursKontactSemTrue.Text = "Проверять наличие контактной работы по дисциплине в семестрах изучения"
        Me.chkHoursKontactSemTrue.UseVisualStyleBackColor = True
        Me.numHoursKSRForKPMax.BackColor = System.Drawing.SystemColors.Window
        Me.numHoursKSRForKPMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHoursKSRForKPMax.Enabled = False
        Me.numHoursKSRForKPMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHoursKSRForKPMax.Location = New System.Drawing.Point(478, 142)
        Me.numHoursKSRForKPMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numHoursKSRForKPMax.Name = "numHoursKSRForKPMax"
        Me.numHoursKSRForKPMax.ReadOnly = True
        Me.numHoursKSRForKPMax.Size = New System.Drawing.Size(38, 21)
        Me.numHoursKSRForKPMax.TabIndex = 87
        Me.numHoursKSRForKPMax.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.lblHoursKSRForKPMax.Enabled = False
        Me.lblHoursKSRForKPMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHoursKSRForKPMax.Location = New System.Drawing.Point(447, 143)
        Me.lblHoursKSRForKPMax.Name = "lblHoursKSRForKPMax"
        Me.lblHoursKSRForKPMax.Size = New System.Drawing.Size(25, 20)
        Me.lblHoursKSRForKPMax.TabIndex = 86
        Me.lblHoursKSRForKPMax.Text = "до"
        Me.numHoursKSRForKPMin.BackColor = System.Drawing.SystemColors.Window
        Me.numHoursKSRForKPMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHoursKSRForKPMin.Enabled = False
        Me.numHoursKSRForKPMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHoursKSRForKPMin.Location = New System.Drawing.Point(406, 142)
        Me.numHoursKSRForKPMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numHoursKSRForKPMin.Name = "numHoursKSRForKPMin"
        Me.numHoursKSRForKPMin.ReadOnly = True
        Me.numHoursKSRForKPMin.Size = New System.Drawing.Size(38, 21)
        Me.numHoursKSRForKPMin.TabIndex = 85
        Me.lblHoursKSRForKPMin.Enabled = False
        Me.lblHoursKSRForKPMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHoursKSRForKPMin.Location = New System.Drawing.Point(378, 143)
        Me.lblHoursKSRForKPMin.Name = "lblHoursKSRForKPMin"
        Me.lblHoursKSRForKPMin.Size = New System.Drawing.Size(25, 20)
        Me.lblHoursKSRForKPMin.TabIndex = 84
        Me.lblHoursKSRForKPMin.Text = "от"
        Me.chkHoursKSRForKP.AutoSize = True
        Me.chkHoursKSRForKP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursKSRForKP.Location = New System.Drawing.Point(3, 143)
        Me.chkHoursKSRForKP.Name = "chkHoursKSRForKP"
        Me.chkHoursKSRForKP.Size = New System.Drawing.Size(360, 19)
        Me.chkHoursKSRForKP.TabIndex = 83
        Me.chkHoursKSRForKP.Text = "Количество часов на КСР на курсовой проект в семестре"
        Me.chkHoursKSRForKP.UseVisualStyleBackColor = True
        Me.numHoursKSRForKRMax.BackColor = System.Drawing.SystemColors.Window
        Me.numHoursKSRForKRMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHoursKSRForKRMax.Enabled = False
        Me.numHoursKSRForKRMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHoursKSRForKRMax.Location = New System.Drawing.Point(478, 111)
        Me.numHoursKSRForKRMax.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numHoursKSRForKRMax.Name = "numHoursKSRForKRMax"
        Me.numHoursKSRForKRMax.ReadOnly = True
        Me.numHoursKSRForKRMax.Size = New System.Drawing.Size(38, 21)
        Me.numHoursKSRForKRMax.TabIndex = 82
        Me.numHoursKSRForKRMax.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.lblHoursKSRForKRMax.Enabled = False
        Me.lblHoursKSRForKRMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHoursKSRForKRMax.Location = New System.Drawing.Point(447, 112)
        Me.lblHoursKSRForKRMax.Name = "lblHoursKSRForKRMax"
        Me.lblHoursKSRForKRMax.Size = New System.Drawing.Size(25, 20)
        Me.lblHoursKSRForKRMax.TabIndex = 81
        Me.lblHoursKSRForKRMax.Text = "до"
        Me.numHoursKSRForKRMin.BackColor = System.Drawing.SystemColors.Window
        Me.numHoursKSRForKRMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHoursKSRForKRMin.Enabled = False
        Me.numHoursKSRForKRMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHoursKSRForKRMin.Location = New System.Drawing.Point(406, 111)
        Me.numHoursKSRForKRMin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numHoursKSRForKRMin.Name = "numHoursKSRForKRMin"
        Me.numHoursKSRForKRMin.ReadOnly = True
        Me.numHoursKSRForKRMin.Size = New System.Drawing.Size(38, 21)
        Me.numHoursKSRForKRMin.TabIndex = 80
        Me.lblHoursKSRForKRMin.Enabled = False
        Me.lblHoursKSRForKRMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHoursKSRForKRMin.Location = New System.Drawing.Point(378, 112)
        Me.lblHoursKSRForKRMin.Name = "lblHoursKSRForKRMin"
        Me.lblHoursKSRForKRMin.Size = New System.Drawing.Size(25, 20)
        Me.lblHoursKSRForKRMin.TabIndex = 79
        Me.lblHoursKSRForKRMin.Text = "от"
        Me.chkHoursKSRForKR.AutoSize = True
        Me.chkHoursKSRForKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursKSRForKR.Location = New System.Drawing.Point(3, 111)
        Me.chkHoursKSRForKR.Name = "chkHoursKSRForKR"
        Me.chkHoursKSRForKR.Size = New System.Drawing.Size(359, 19)
        Me.chkHoursKSRForKR.TabIndex = 78
        Me.chkHoursKSRForKR.Text = "Количество часов на КСР на курсовую работу в семестре"
        Me.chkHoursKSRForKR.UseVisualStyleBackColor = True
        Me.chkHoursSRSSemTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursSRSSemTrue.Location = New System.Drawing.Point(3, 65)
        Me.chkHoursSRSSemTrue.Name = "chkHoursSRSSemTrue"
        Me.chkHoursSRSSemTrue.Size = New System.Drawing.Size(477, 40)
        Me.chkHoursSRSSemTrue.TabIndex = 75
        Me.chkHoursSRSSemTrue.Text = "Проверять наличие часов на самостоятельную работу в семестрах изучения дисциплины" & _
    " "
        Me.chkHoursSRSSemTrue.UseVisualStyleBackColor = True
        Me.chkHoursAudSemTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursAudSemTrue.Location = New System.Drawing.Point(3, 15)
        Me.chkHoursAudSemTrue.Name = "chkHoursAudSemTrue"
        Me.chkHoursAudSemTrue.Size = New System.Drawing.Size(469, 20)
        Me.chkHoursAudSemTrue.TabIndex = 74
        Me.chkHoursAudSemTrue.Text = "Проверять наличие аудиторных часов по дисциплине в семестрах изучения"
        Me.chkHoursAudSemTrue.UseVisualStyleBackColor = True
        Me.grbHoursKratNed.Controls.Add(Me.chkHoursKratNed)
        Me.grbHoursKratNed.Controls.Add(Me.rbtHoursKratNedSum)
        Me.grbHoursKratNed.Controls.Add(Me.rbtHoursKratNedVZ)
        Me.grbHoursKratNed.Controls.Add(Me.GridWeekTO)
        Me.grbHoursKratNed.Location = New System.Drawing.Point(15, 32)
        Me.grbHoursKratNed.Name = "grbHoursKratNed"
        Me.grbHoursKratNed.Size = New System.Drawing.Size(551, 131)
        Me.grbHoursKratNed.TabIndex = 58
        Me.grbHoursKratNed.TabStop = False
        Me.chkHoursKratNed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursKratNed.Location = New System.Drawing.Point(3, 15)
        Me.chkHoursKratNed.Name = "chkHoursKratNed"
        Me.chkHoursKratNed.Size = New System.Drawing.Size(542, 20)
        Me.chkHoursKratNed.TabIndex = 9
        Me.chkHoursKratNed.Text = "Проверять кратность контактных часов в семестре заданному количеству недель"
        Me.chkHoursKratNed.UseVisualStyleBackColor = True
        Me.rbtHoursKratNedSum.Enabled = False
        Me.rbtHoursKratNedSum.Location = New System.Drawing.Point(286, 35)
        Me.rbtHoursKratNedSum.Name = "rbtHoursKratNedSum"
        Me.rbtHoursKratNedSum.Size = New System.Drawing.Size(148, 24)
        Me.rbtHoursKratNedSum.TabIndex = 59
        Me.rbtHoursKratNedSum.Text = "суммарно в семестре"
        Me.rbtHoursKratNedSum.UseVisualStyleBackColor = True
        Me.rbtHoursKratNedVZ.Checked = True
        Me.rbtHoursKratNedVZ.Enabled = False
        Me.rbtHoursKratNedVZ.Location = New System.Drawing.Point(53, 35)
        Me.rbtHoursKratNedVZ.Name = "rbtHoursKratNedVZ"
        Me.rbtHoursKratNedVZ.Size = New System.Drawing.Size(137, 24)
        Me.rbtHoursKratNedVZ.TabIndex = 58
        Me.rbtHoursKratNedVZ.TabStop = True
        Me.rbtHoursKratNedVZ.Text = "по видам занятий"
        Me.rbtHoursKratNedVZ.UseVisualStyleBackColor = True
        Me.GridWeekTO.AllowUserResizing = FlexCell.ResizeEnum.None
        Me.GridWeekTO.BackColorBkg = System.Drawing.Color.Transparent
        Me.GridWeekTO.BackColorFixed = System.Drawing.Color.Aquamarine
        Me.GridWeekTO.BackColorFixedSel = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GridWeekTO.BackColorSel = System.Drawing.Color.Transparent
        Me.GridWeekTO.BorderColor = System.Drawing.Color.DarkGray
        Me.GridWeekTO.CellBorderColor = System.Drawing.Color.Gray
        Me.GridWeekTO.CellBorderColorFixed = System.Drawing.Color.RosyBrown
        Me.GridWeekTO.CheckedImage = CType(resources.GetObject("GridWeekTO.CheckedImage"), System.Drawing.Bitmap)
        Me.GridWeekTO.DisplayFocusRect = False
        Me.GridWeekTO.DisplayRowArrow = True
        Me.GridWeekTO.DrawMode = FlexCell.DrawModeEnum.Continuous
        Me.GridWeekTO.Enabled = False
        Me.GridWeekTO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridWeekTO.GridColor = System.Drawing.Color.DarkGray
        Me.GridWeekTO.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GridWeekTO.Location = New System.Drawing.Point(3, 60)
        Me.GridWeekTO.Name = "GridWeekTO"
        Me.GridWeekTO.Size = New System.Drawing.Size(542, 69)
        Me.GridWeekTO.TabIndex = 57
        Me.GridWeekTO.UncheckedImage = CType(resources.GetObject("GridWeekTO.UncheckedImage"), System.Drawing.Bitmap)
        Me.chkHoursCouple.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHoursCouple.Location = New System.Drawing.Point(18, 11)
        Me.chkHoursCouple.Name = "chkHoursCouple"
        Me.chkHoursCouple.Size = New System.Drawing.Size(438, 20)
        Me.chkHoursCouple.TabIndex = 8
        Me.chkHoursCouple.Text = "Проверять четность аудиторных часов (занятия проводятся парами) "
        Me.chkHoursCouple.UseVisualStyleBackColor = True
        Me.tpPractAndKanik.Controls.Add(Me.TableLayoutPanel3)
        Me.tpPractAndKanik.Location = New System.Drawing.Point(4, 22)
        Me.tpPractAndKanik.Name = "tpPractAndKanik"
        Me.tpPractAndKanik.Size = New System.Drawing.Size(596, 495)
        Me.tpPractAndKanik.TabIndex = 4
        Me.tpPractAndKanik.Text = "Практики, ГИА, каникулы"
        Me.tpPractAndKanik.UseVisualStyleBackColor = True
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkIsSessionIntersect, 0, 10)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPrInSessionCorrect, 0, 9)
        Me.TableLayoutPanel3.Controls.Add(Me.grbGYPSymbInSession, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.chkItogoDaysOnCourse, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.chkPracticsWeeksCorrrect, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkNPDCorrect, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.chkAssistKanik, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.grbPereatt, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.grbGYPLastAtt, 0, 4)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 12
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(596, 495)
        Me.TableLayoutPanel3.TabIndex = 72
        Me.chkIsSessionIntersect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkIsSessionIntersect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIsSessionIntersect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIsSessionIntersect.Location = New System.Drawing.Point(3, 398)
        Me.chkIsSessionIntersect.Name = "chkIsSessionIntersect"
        Me.chkIsSessionIntersect.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.chkIsSessionIntersect.Size = New System.Drawing.Size(590, 21)
        Me.chkIsSessionIntersect.TabIndex = 75
        Me.chkIsSessionIntersect.Text = "Проверять наличие пересечений сессий"
        Me.chkIsSessionIntersect.UseVisualStyleBackColor = True
        Me.chkPrInSessionCorrect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPrInSessionCorrect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPrInSessionCorrect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrInSessionCorrect.Location = New System.Drawing.Point(3, 372)
        Me.chkPrInSessionCorrect.Name = "chkPrInSessionCorrect"
        Me.chkPrInSessionCorrect.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.chkPrInSessionCorrect.Size = New System.Drawing.Size(590, 20)
        Me.chkPrInSessionCorrect.TabIndex = 74
        Me.chkPrInSessionCorrect.Text = "Проверять соотнесение практик по сессиям в плане и графике"
        Me.chkPrInSessionCorrect.UseVisualStyleBackColor = True
        Me.grbGYPSymbInSession.Controls.Add(Me.chkIncludeDiffPr)
        Me.grbGYPSymbInSession.Controls.Add(Me.CcbSymGYPinSession)
        Me.grbGYPSymbInSession.Controls.Add(Me.Label9)
        Me.grbGYPSymbInSession.Controls.Add(Me.chkGYPSymInSession)
        Me.grbGYPSymbInSession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbGYPSymbInSession.Location = New System.Drawing.Point(3, 327)
        Me.grbGYPSymbInSession.Name = "grbGYPSymbInSession"
        Me.grbGYPSymbInSession.Size = New System.Drawing.Size(590, 39)
        Me.grbGYPSymbInSession.TabIndex = 73
        Me.grbGYPSymbInSession.TabStop = False
        Me.chkIncludeDiffPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkIncludeDiffPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIncludeDiffPr.Location = New System.Drawing.Point(342, 11)
        Me.chkIncludeDiffPr.Name = "chkIncludeDiffPr"
        Me.chkIncludeDiffPr.Size = New System.Drawing.Size(250, 21)
        Me.chkIncludeDiffPr.TabIndex = 69
        Me.chkIncludeDiffPr.Text = "включая рассредоточенные практики"
        Me.chkIncludeDiffPr.UseVisualStyleBackColor = True
        Me.chkIncludeDiffPr.Visible = False
        Me.CcbSymGYPinSession.EditValue = "К"
        Me.CcbSymGYPinSession.Location = New System.Drawing.Point(140, 11)
        Me.CcbSymGYPinSession.Name = "CcbSymGYPinSession"
        Me.CcbSymGYPinSession.Properties.AllowMultiSelect = True
        Me.CcbSymGYPinSession.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CcbSymGYPinSession.Properties.Appearance.Options.UseFont = True
        Me.CcbSymGYPinSession.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CcbSymGYPinSession.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("К", System.Windows.Forms.CheckState.Checked), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("У"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("П"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Пд"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Д"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("Г")})
        Me.CcbSymGYPinSession.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.CcbSymGYPinSession.Properties.SeparatorChar = Global.Microsoft.VisualBasic.ChrW(59)
        Me.CcbSymGYPinSession.Size = New System.Drawing.Size(94, 22)
        Me.CcbSymGYPinSession.TabIndex = 67
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(236, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 20)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "в период сессий"
        Me.chkGYPSymInSession.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkGYPSymInSession.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGYPSymInSession.Location = New System.Drawing.Point(6, 11)
        Me.chkGYPSymInSession.Name = "chkGYPSymInSession"
        Me.chkGYPSymInSession.Size = New System.Drawing.Size(142, 21)
        Me.chkGYPSymInSession.TabIndex = 38
        Me.chkGYPSymInSession.Text = "Наличие символов"
        Me.chkGYPSymInSession.UseVisualStyleBackColor = True
        Me.chkItogoDaysOnCourse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkItogoDaysOnCourse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkItogoDaysOnCourse.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkItogoDaysOnCourse.Location = New System.Drawing.Point(3, 78)
        Me.chkItogoDaysOnCourse.Name = "chkItogoDaysOnCourse"
        Me.chkItogoDaysOnCourse.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.chkItogoDaysOnCourse.Size = New System.Drawing.Size(590, 20)
        Me.chkItogoDaysOnCourse.TabIndex = 72
        Me.chkItogoDaysOnCourse.Text = "Продолжительность курса, включая время обучения и время каникул, не более 366 дне" & _
    "й"
        Me.chkItogoDaysOnCourse.UseVisualStyleBackColor = True
        Me.chkItogoDaysOnCourse.Visible = False
        Me.chkPracticsWeeksCorrrect.Checked = True
        Me.chkPracticsWeeksCorrrect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPracticsWeeksCorrrect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPracticsWeeksCorrrect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPracticsWeeksCorrrect.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPracticsWeeksCorrrect.Location = New System.Drawing.Point(3, 3)
        Me.chkPracticsWeeksCorrrect.Name = "chkPracticsWeeksCorrrect"
        Me.chkPracticsWeeksCorrrect.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.chkPracticsWeeksCorrrect.Size = New System.Drawing.Size(590, 35)
        Me.chkPracticsWeeksCorrrect.TabIndex = 9
        Me.chkPracticsWeeksCorrrect.Text = "Сверять количество недель на практики и ГИА в графике учебного процесса и листе """ & _
    "План"""
        Me.chkPracticsWeeksCorrrect.UseVisualStyleBackColor = True
        Me.chkNPDCorrect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkNPDCorrect.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNPDCorrect.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkNPDCorrect.Location = New System.Drawing.Point(3, 205)
        Me.chkNPDCorrect.Name = "chkNPDCorrect"
        Me.chkNPDCorrect.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.chkNPDCorrect.Size = New System.Drawing.Size(590, 20)
        Me.chkNPDCorrect.TabIndex = 71
        Me.chkNPDCorrect.Text = "Сверять расстановку нерабочих праздничных дней со справочником"
        Me.chkNPDCorrect.UseVisualStyleBackColor = True
        Me.chkNPDCorrect.Visible = False
        Me.Panel3.Controls.Add(Me.chkHolidaysWeeks)
        Me.Panel3.Controls.Add(Me.lblHolidayWeeksMin)
        Me.Panel3.Controls.Add(Me.numHolidaysWeeksMin)
        Me.Panel3.Controls.Add(Me.lblHolidayWeeksMax)
        Me.Panel3.Controls.Add(Me.numHolidaysWeeksMax)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 44)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(590, 28)
        Me.Panel3.TabIndex = 10
        Me.chkHolidaysWeeks.Checked = True
        Me.chkHolidaysWeeks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHolidaysWeeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHolidaysWeeks.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkHolidaysWeeks.Location = New System.Drawing.Point(6, 5)
        Me.chkHolidaysWeeks.Name = "chkHolidaysWeeks"
        Me.chkHolidaysWeeks.Size = New System.Drawing.Size(317, 20)
        Me.chkHolidaysWeeks.TabIndex = 23
        Me.chkHolidaysWeeks.Text = "Количество недель на каникулы на каждом курсе"
        Me.chkHolidaysWeeks.UseVisualStyleBackColor = True
        Me.lblHolidayWeeksMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHolidayWeeksMin.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblHolidayWeeksMin.Location = New System.Drawing.Point(323, 4)
        Me.lblHolidayWeeksMin.Name = "lblHolidayWeeksMin"
        Me.lblHolidayWeeksMin.Size = New System.Drawing.Size(25, 20)
        Me.lblHolidayWeeksMin.TabIndex = 24
        Me.lblHolidayWeeksMin.Text = "от"
        Me.numHolidaysWeeksMin.BackColor = System.Drawing.SystemColors.Window
        Me.numHolidaysWeeksMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHolidaysWeeksMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHolidaysWeeksMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numHolidaysWeeksMin.Location = New System.Drawing.Point(351, 4)
        Me.numHolidaysWeeksMin.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.numHolidaysWeeksMin.Name = "numHolidaysWeeksMin"
        Me.numHolidaysWeeksMin.ReadOnly = True
        Me.numHolidaysWeeksMin.Size = New System.Drawing.Size(38, 21)
        Me.numHolidaysWeeksMin.TabIndex = 25
        Me.numHolidaysWeeksMin.Value = New Decimal(New Integer() {7, 0, 0, 0})
        Me.lblHolidayWeeksMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHolidayWeeksMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHolidayWeeksMax.Location = New System.Drawing.Point(401, 4)
        Me.lblHolidayWeeksMax.Name = "lblHolidayWeeksMax"
        Me.lblHolidayWeeksMax.Size = New System.Drawing.Size(25, 20)
        Me.lblHolidayWeeksMax.TabIndex = 26
        Me.lblHolidayWeeksMax.Text = "до"
        Me.numHolidaysWeeksMax.BackColor = System.Drawing.SystemColors.Window
        Me.numHolidaysWeeksMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHolidaysWeeksMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHolidaysWeeksMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numHolidaysWeeksMax.Location = New System.Drawing.Point(431, 4)
        Me.numHolidaysWeeksMax.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.numHolidaysWeeksMax.Name = "numHolidaysWeeksMax"
        Me.numHolidaysWeeksMax.ReadOnly = True
        Me.numHolidaysWeeksMax.Size = New System.Drawing.Size(38, 21)
        Me.numHolidaysWeeksMax.TabIndex = 27
        Me.numHolidaysWeeksMax.Value = New Decimal(New Integer() {52, 0, 0, 0})
        Me.Panel4.Controls.Add(Me.chkHolidaysWinterWeeks)
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.numHolidaysWinterWeeksMin)
        Me.Panel4.Controls.Add(Me.lblHolidaysWinterWeeksMax)
        Me.Panel4.Controls.Add(Me.numHolidaysWinterWeeksMax)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 104)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(590, 28)
        Me.Panel4.TabIndex = 11
        Me.chkHolidaysWinterWeeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkHolidaysWinterWeeks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHolidaysWinterWeeks.Location = New System.Drawing.Point(6, 5)
        Me.chkHolidaysWinterWeeks.Name = "chkHolidaysWinterWeeks"
        Me.chkHolidaysWinterWeeks.Size = New System.Drawing.Size(315, 20)
        Me.chkHolidaysWinterWeeks.TabIndex = 28
        Me.chkHolidaysWinterWeeks.Text = "Количество недель на каникулы в зимний период"
        Me.chkHolidaysWinterWeeks.UseVisualStyleBackColor = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(323, 4)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(25, 20)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "от"
        Me.numHolidaysWinterWeeksMin.BackColor = System.Drawing.SystemColors.Window
        Me.numHolidaysWinterWeeksMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.numHolidaysWinterWeeksMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numHolidaysWinterWeeksMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numHolidaysWinterWeeksMin.Location = New System.Drawing.Point(351, 4)
        Me.numHolidaysWinterWeeksMin.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.numHolidaysWinterWeeksMin.Name = "numHolidaysWinterWeeksMin"
        Me.numHolidaysWinterWeeksMin.ReadOnly = True
    End Sub
End Class
