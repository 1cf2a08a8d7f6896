Partial Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()

        Me.TableLayoutPanel2.Controls.Add(Me.chkMinOneDiscTrue, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.chkOPKinVarPart, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPKOrgInBasePart, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPKO, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.grbGexCmpt, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.chkGExCmpt, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.chkPKR, 0, 12)
        Me.TableLayoutPanel2.Controls.Add(Panel5, 0, 17)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 20
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(590, 489)
        Me.TableLayoutPanel2.TabIndex = 77
        '
        'chkPKProfMod
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPKProfMod, 3)
        Me.chkPKProfMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPKProfMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKProfMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPKProfMod.Location = New System.Drawing.Point(3, 614)
        Me.chkPKProfMod.Name = "chkPKProfMod"
        Me.chkPKProfMod.Size = New System.Drawing.Size(580, 34)
        Me.chkPKProfMod.TabIndex = 80
        Me.chkPKProfMod.Text = "Не допускать наличия в профессиональных модулях компетенций ПК, не относящихся к " &
    "видам деятельности профессионального модуля"
        Me.chkPKProfMod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkPKProfMod.UseVisualStyleBackColor = True
        '
        'chkPKSumProfMod
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPKSumProfMod, 4)
        Me.chkPKSumProfMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPKSumProfMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKSumProfMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPKSumProfMod.Location = New System.Drawing.Point(3, 574)
        Me.chkPKSumProfMod.Name = "chkPKSumProfMod"
        Me.chkPKSumProfMod.Size = New System.Drawing.Size(550, 34)
        Me.chkPKSumProfMod.TabIndex = 78
        Me.chkPKSumProfMod.Text = "Проверять формирование компетенций ПК совокупностью профессиональных модулей и и" &
    "х составляющих с учетом отношения проф. модулей к видам деятельности"
        Me.chkPKSumProfMod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkPKSumProfMod.UseVisualStyleBackColor = True
        '
        'chkCmptDublicate
        '
        Me.chkCmptDublicate.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkCmptDublicate, 3)
        Me.chkCmptDublicate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmptDublicate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCmptDublicate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCmptDublicate.Location = New System.Drawing.Point(3, 483)
        Me.chkCmptDublicate.Name = "chkCmptDublicate"
        Me.chkCmptDublicate.Size = New System.Drawing.Size(383, 19)
        Me.chkCmptDublicate.TabIndex = 77
        Me.chkCmptDublicate.Text = "Проверять наличие дубликатов формулировок компетенций"
        Me.chkCmptDublicate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkCmptDublicate.UseVisualStyleBackColor = True
        '
        'chkDiscCompTrue
        '
        Me.chkDiscCompTrue.AutoSize = True
        Me.chkDiscCompTrue.Checked = True
        Me.chkDiscCompTrue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDiscCompTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDiscCompTrue.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDiscCompTrue.Location = New System.Drawing.Point(3, 3)
        Me.chkDiscCompTrue.Name = "chkDiscCompTrue"
        Me.chkDiscCompTrue.Size = New System.Drawing.Size(400, 19)
        Me.chkDiscCompTrue.TabIndex = 58
        Me.chkDiscCompTrue.Text = "Проверять формирование компетенций (обязательной частью"
        Me.chkDiscCompTrue.UseVisualStyleBackColor = True
        '
        'chkValidPS
        '
        Me.chkValidPS.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkValidPS, 3)
        Me.chkValidPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkValidPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkValidPS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkValidPS.Location = New System.Drawing.Point(3, 458)
        Me.chkValidPS.Name = "chkValidPS"
        Me.chkValidPS.Size = New System.Drawing.Size(481, 19)
        Me.chkValidPS.TabIndex = 76
        Me.chkValidPS.Text = "Проверять наличие профессиональных стандартов в действующей редакции"
        Me.chkValidPS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkValidPS.UseVisualStyleBackColor = True
        '
        'chkTypeCmpt
        '
        Me.chkTypeCmpt.EditValue = ""
        Me.chkTypeCmpt.Location = New System.Drawing.Point(409, 3)
        Me.chkTypeCmpt.Name = "chkTypeCmpt"
        Me.chkTypeCmpt.Properties.AllowMultiSelect = True
        Me.chkTypeCmpt.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkTypeCmpt.Properties.Appearance.Options.UseFont = True
        Me.chkTypeCmpt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkTypeCmpt.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkTypeCmpt.Properties.SeparatorChar = Global.Microsoft.VisualBasic.ChrW(59)
        Me.chkTypeCmpt.Size = New System.Drawing.Size(114, 22)
        Me.chkTypeCmpt.TabIndex = 66
        '
        'lblCmpt
        '
        Me.lblCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblCmpt.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblCmpt.Location = New System.Drawing.Point(529, 0)
        Me.lblCmpt.Name = "lblCmpt"
        Me.lblCmpt.Size = New System.Drawing.Size(10, 25)
        Me.lblCmpt.TabIndex = 68
        Me.lblCmpt.Text = ")"
        Me.lblCmpt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBaseDiscs
        '
        Me.chkBaseDiscs.Checked = True
        Me.chkBaseDiscs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBaseDiscs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkBaseDiscs.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkBaseDiscs.Location = New System.Drawing.Point(589, 3)
        Me.chkBaseDiscs.Name = "chkBaseDiscs"
        Me.chkBaseDiscs.Size = New System.Drawing.Size(111, 34)
        Me.chkBaseDiscs.TabIndex = 59
        Me.chkBaseDiscs.Text = "дисциплинами базовой части"
        Me.chkBaseDiscs.UseVisualStyleBackColor = True
        '
        'chkOnlyOKinBasePart
        '
        Me.chkOnlyOKinBasePart.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkOnlyOKinBasePart, 3)
        Me.chkOnlyOKinBasePart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOnlyOKinBasePart.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkOnlyOKinBasePart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOnlyOKinBasePart.Location = New System.Drawing.Point(3, 228)
        Me.chkOnlyOKinBasePart.Name = "chkOnlyOKinBasePart"
        Me.chkOnlyOKinBasePart.Size = New System.Drawing.Size(382, 19)
        Me.chkOnlyOKinBasePart.TabIndex = 69
        Me.chkOnlyOKinBasePart.Text = "Проверять у дисципилин базовой части наличие ОК или ОПК"
        Me.chkOnlyOKinBasePart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkOnlyOKinBasePart.UseVisualStyleBackColor = True
        '
        'chkCmptGIA
        '
        Me.chkCmptGIA.AutoSize = True
        Me.chkCmptGIA.Checked = True
        Me.chkCmptGIA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkCmptGIA, 3)
        Me.chkCmptGIA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmptGIA.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkCmptGIA.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCmptGIA.Location = New System.Drawing.Point(3, 118)
        Me.chkCmptGIA.Name = "chkCmptGIA"
        Me.chkCmptGIA.Size = New System.Drawing.Size(438, 19)
        Me.chkCmptGIA.TabIndex = 63
        Me.chkCmptGIA.Text = "Проверять отнесение компетенций, заявленных в ОПОП, к блоку ГИА "
        Me.chkCmptGIA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkCmptGIA.UseVisualStyleBackColor = True
        '
        'chkPKDBVar
        '
        Me.chkPKDBVar.AutoSize = True
        Me.chkPKDBVar.Checked = True
        Me.chkPKDBVar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPKDBVar, 3)
        Me.chkPKDBVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPKDBVar.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkPKDBVar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPKDBVar.Location = New System.Drawing.Point(3, 143)
        Me.chkPKDBVar.Name = "chkPKDBVar"
        Me.chkPKDBVar.Size = New System.Drawing.Size(468, 19)
        Me.chkPKDBVar.TabIndex = 64
        Me.chkPKDBVar.Text = "Проверять для дисциплин вариативной части отнесения хотя бы одной ПК"
        Me.chkPKDBVar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkPKDBVar.UseVisualStyleBackColor = True
        '
        'chkCmptPractices
        '
        Me.chkCmptPractices.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkCmptPractices, 4)
        Me.chkCmptPractices.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmptPractices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCmptPractices.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkCmptPractices.Location = New System.Drawing.Point(3, 203)
        Me.chkCmptPractices.Name = "chkCmptPractices"
        Me.chkCmptPractices.Size = New System.Drawing.Size(555, 19)
        Me.chkCmptPractices.TabIndex = 62
        Me.chkCmptPractices.Text = "Проверять реализацию в блоке Б2 профессиональных компетенций, заявленных В ОПОП"
        Me.chkCmptPractices.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkCmptPractices.UseVisualStyleBackColor = True
        '
        'chkEveryPrCmptTrue
        '
        Me.chkEveryPrCmptTrue.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkEveryPrCmptTrue, 3)
        Me.chkEveryPrCmptTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkEveryPrCmptTrue.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkEveryPrCmptTrue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkEveryPrCmptTrue.Location = New System.Drawing.Point(3, 93)
        Me.chkEveryPrCmptTrue.Name = "chkEveryPrCmptTrue"
        Me.chkEveryPrCmptTrue.Size = New System.Drawing.Size(501, 19)
        Me.chkEveryPrCmptTrue.TabIndex = 75
        Me.chkEveryPrCmptTrue.Text = "Проверять формирование компетенций каждым видом практики одновременно"
        Me.chkEveryPrCmptTrue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkEveryPrCmptTrue.UseVisualStyleBackColor = True
        Me.chkEveryPrCmptTrue.Visible = False
        '
        'grbPKDB
        '
        Me.grbPKDB.Controls.Add(Me.rbPkAndPsk)
        Me.grbPKDB.Controls.Add(Me.rbPkOrPsk)
        Me.grbPKDB.Location = New System.Drawing.Point(25, 165)
        Me.grbPKDB.Margin = New System.Windows.Forms.Padding(25, 0, 3, 3)
        Me.grbPKDB.Name = "grbPKDB"
        Me.grbPKDB.Size = New System.Drawing.Size(339, 32)
        Me.grbPKDB.TabIndex = 65
        Me.grbPKDB.TabStop = False
        Me.grbPKDB.Visible = False
        '
        'rbPkAndPsk
        '
        Me.rbPkAndPsk.AutoSize = True
        Me.rbPkAndPsk.Location = New System.Drawing.Point(177, 9)
        Me.rbPkAndPsk.Name = "rbPkAndPsk"
        Me.rbPkAndPsk.Size = New System.Drawing.Size(151, 17)
        Me.rbPkAndPsk.TabIndex = 1
        Me.rbPkAndPsk.Text = "одновременно ПК и ПСК"
        Me.rbPkAndPsk.UseVisualStyleBackColor = True
        '
        'rbPkOrPsk
        '
        Me.rbPkOrPsk.AutoSize = True
        Me.rbPkOrPsk.Checked = True
        Me.rbPkOrPsk.Location = New System.Drawing.Point(10, 9)
        Me.rbPkOrPsk.Name = "rbPkOrPsk"
        Me.rbPkOrPsk.Size = New System.Drawing.Size(146, 17)
        Me.rbPkOrPsk.TabIndex = 0
        Me.rbPkOrPsk.TabStop = True
        Me.rbPkOrPsk.Text = "достаточно ПК или ПСК"
        Me.rbPkOrPsk.UseVisualStyleBackColor = True
        '
        'chkMinOneCmptTrue
        '
        Me.chkMinOneCmptTrue.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkMinOneCmptTrue, 3)
        Me.chkMinOneCmptTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMinOneCmptTrue.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkMinOneCmptTrue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMinOneCmptTrue.Location = New System.Drawing.Point(3, 68)
        Me.chkMinOneCmptTrue.Name = "chkMinOneCmptTrue"
        Me.chkMinOneCmptTrue.Size = New System.Drawing.Size(366, 19)
        Me.chkMinOneCmptTrue.TabIndex = 61
        Me.chkMinOneCmptTrue.Text = "Закрепление за дисциплиной хотя бы одной компетенции"
        Me.chkMinOneCmptTrue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkMinOneCmptTrue.UseVisualStyleBackColor = True
        '
        'chkMinOneDiscTrue
        '
        Me.chkMinOneDiscTrue.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkMinOneDiscTrue, 3)
        Me.chkMinOneDiscTrue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMinOneDiscTrue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMinOneDiscTrue.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMinOneDiscTrue.Location = New System.Drawing.Point(3, 43)
        Me.chkMinOneDiscTrue.Name = "chkMinOneDiscTrue"
        Me.chkMinOneDiscTrue.Size = New System.Drawing.Size(431, 19)
        Me.chkMinOneDiscTrue.TabIndex = 76
        Me.chkMinOneDiscTrue.Text = "Проверять формирования компетенции хотя бы одной дисциплиной"
        Me.chkMinOneDiscTrue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkMinOneDiscTrue.UseVisualStyleBackColor = True
        '
        'chkOPKinVarPart
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkOPKinVarPart, 3)
        Me.chkOPKinVarPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOPKinVarPart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOPKinVarPart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOPKinVarPart.Location = New System.Drawing.Point(3, 253)
        Me.chkOPKinVarPart.Name = "chkOPKinVarPart"
        Me.chkOPKinVarPart.Size = New System.Drawing.Size(481, 34)
        Me.chkOPKinVarPart.TabIndex = 72
        Me.chkOPKinVarPart.Text = "Не допускать наличия компетенций ОПК в части, формируемой участниками образовател" &
    "ьных отношений"
        Me.chkOPKinVarPart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkOPKinVarPart.UseVisualStyleBackColor = True
        Me.chkOPKinVarPart.Visible = False
        '
        'chkPKOrgInBasePart
        '
        Me.chkPKOrgInBasePart.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPKOrgInBasePart, 3)
        Me.chkPKOrgInBasePart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPKOrgInBasePart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKOrgInBasePart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPKOrgInBasePart.Location = New System.Drawing.Point(3, 293)
        Me.chkPKOrgInBasePart.Name = "chkPKOrgInBasePart"
        Me.chkPKOrgInBasePart.Size = New System.Drawing.Size(447, 19)
        Me.chkPKOrgInBasePart.TabIndex = 73
        Me.chkPKOrgInBasePart.Text = "Не допускать наличия собственных компетенций в обязательной части"
        Me.chkPKOrgInBasePart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkPKOrgInBasePart.UseVisualStyleBackColor = True
        Me.chkPKOrgInBasePart.Visible = False
        '
        'chkPKO
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPKO, 3)
        Me.chkPKO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPKO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKO.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPKO.Location = New System.Drawing.Point(3, 318)
        Me.chkPKO.Name = "chkPKO"
        Me.chkPKO.Size = New System.Drawing.Size(550, 34)
        Me.chkPKO.TabIndex = 74
        Me.chkPKO.Text = "Не допускать наличия компетенций ПК(обязательные) в части, формируемой участникам" &
    "и образовательных отношений"
        Me.chkPKO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkPKO.UseVisualStyleBackColor = True
        Me.chkPKO.Visible = False
        '
        'grbGexCmpt
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.grbGexCmpt, 2)
        Me.grbGexCmpt.Controls.Add(Me.RadioButton9)
        Me.grbGexCmpt.Controls.Add(Me.RadioButton10)
        Me.grbGexCmpt.Location = New System.Drawing.Point(25, 420)
        Me.grbGexCmpt.Margin = New System.Windows.Forms.Padding(25, 0, 3, 3)
        Me.grbGexCmpt.Name = "grbGexCmpt"
        Me.grbGexCmpt.Size = New System.Drawing.Size(422, 32)
        Me.grbGexCmpt.TabIndex = 67
        Me.grbGexCmpt.TabStop = False
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(251, 11)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(165, 17)
        Me.RadioButton9.TabIndex = 69
        Me.RadioButton9.Text = "Список А не шире списка Б"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Checked = True
        Me.RadioButton10.Location = New System.Drawing.Point(5, 11)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(237, 17)
        Me.RadioButton10.TabIndex = 68
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "Список А строго совпадает со списком Б"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'chkGExCmpt
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkGExCmpt, 4)
        Me.chkGExCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkGExCmpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGExCmpt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkGExCmpt.Location = New System.Drawing.Point(3, 383)
        Me.chkGExCmpt.Name = "chkGExCmpt"
        Me.chkGExCmpt.Size = New System.Drawing.Size(550, 34)
        Me.chkGExCmpt.TabIndex = 66
        Me.chkGExCmpt.Text = "Проверять соответствие компетенций гос. экз. в листе ""План"" (список А) компетенци" &
    "ям (список Б), закрепленных за дисциплинами по гос. экз. на вкладке ""Спец"""
        Me.chkGExCmpt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkGExCmpt.UseVisualStyleBackColor = True
        '
        'chkPKR
        '
        Me.chkPKR.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkPKR, 3)
        Me.chkPKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPKR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPKR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkPKR.Location = New System.Drawing.Point(3, 358)
        Me.chkPKR.Name = "chkPKR"
        Me.chkPKR.Size = New System.Drawing.Size(490, 19)
        Me.chkPKR.TabIndex = 74
        Me.chkPKR.Text = "Не допускать наличия компетенций ПК(рекомендуемые) в обязательной части"
        Me.chkPKR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkPKR.UseVisualStyleBackColor = True
        Me.chkPKR.Visible = False
        '
        'Panel5
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel5, 3)
        Me.Panel5.Controls.Add(Me.chkOneVDOneProfMod)
        Me.Panel5.Controls.Add(Me.chkVDProfMod)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 508)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(580, 60)
        Me.Panel5.TabIndex = 81
        '
        'chkOneVDOneProfMod
        '
        Me.chkOneVDOneProfMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOneVDOneProfMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOneVDOneProfMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOneVDOneProfMod.Location = New System.Drawing.Point(114, 23)
        Me.chkOneVDOneProfMod.Name = "chkOneVDOneProfMod"
        Me.chkOneVDOneProfMod.Size = New System.Drawing.Size(463, 35)
        Me.chkOneVDOneProfMod.TabIndex = 80
        Me.chkOneVDOneProfMod.Text = "Проверять строгое соответствие один к одному (один вид деятельности - один профес" &
    "сиональный модуль)"
        Me.chkOneVDOneProfMod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkOneVDOneProfMod.UseVisualStyleBackColor = True
        '
        'chkVDProfMod
        '
        Me.chkVDProfMod.AutoSize = True
        Me.chkVDProfMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkVDProfMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVDProfMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkVDProfMod.Location = New System.Drawing.Point(4, 3)
        Me.chkVDProfMod.Name = "chkVDProfMod"
        Me.chkVDProfMod.Size = New System.Drawing.Size(573, 19)
        Me.chkVDProfMod.TabIndex = 79
        Me.chkVDProfMod.Text = "Проверять соответствие всех выбранных видов деятельности профессиональным модулям" &
    ""
        Me.chkVDProfMod.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkVDProfMod.UseVisualStyleBackColor = True
        '
        'LabelControl1
        '
        Me.LabelControl1.AllowHtmlString = True
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(16, 269)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(542, 43)
        Me.LabelControl1.TabIndex = 71
        Me.LabelControl1.Text = "  <b><color=""red"">Внимание!</color></b> Проверка компетенций при наличии индикато" &
    "ров находится в стадии разработки."
        Me.LabelControl1.Visible = False
        '
        'tpGeneralOneSPO
        '
        Me.tpGeneralOneSPO.Controls.Add(Me.numKanikItogo)
        Me.tpGeneralOneSPO.Controls.Add(Me.numPVKR)
        Me.tpGeneralOneSPO.Controls.Add(Me.numVKR)
        Me.tpGeneralOneSPO.Controls.Add(Me.lblKanikItogo)
        Me.tpGeneralOneSPO.Controls.Add(Me.lblPVKR)
        Me.tpGeneralOneSPO.Controls.Add(Me.lblVKR)
        Me.tpGeneralOneSPO.Controls.Add(Me.lblPAtt)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkKanikItogo)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkPVKR)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkVKR)
        Me.tpGeneralOneSPO.Controls.Add(Me.numPAtt)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkPAtt)
        Me.tpGeneralOneSPO.Controls.Add(Me.GroupBox19)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkSrokEduCycleWithYPr)
        Me.tpGeneralOneSPO.Controls.Add(Me.numSrokOP_Weeks)
        Me.tpGeneralOneSPO.Controls.Add(Me.lblSrokOP_Weeks)
        Me.tpGeneralOneSPO.Controls.Add(Me.numSrokEduCycle)
        Me.tpGeneralOneSPO.Controls.Add(Me.lblSrokEduCycle)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkSrokOP_Weeks)
        Me.tpGeneralOneSPO.Controls.Add(Me.chkSrokEduCycle)
        Me.tpGeneralOneSPO.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneralOneSPO.Name = "tpGeneralOneSPO"
        Me.tpGeneralOneSPO.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneralOneSPO.Size = New System.Drawing.Size(596, 495)
        Me.tpGeneralOneSPO.TabIndex = 7
        Me.tpGeneralOneSPO.Text = "Общее I"
        Me.tpGeneralOneSPO.UseVisualStyleBackColor = True
        '
        'numKanikItogo
        '
        Me.numKanikItogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.numKanikItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numKanikItogo.Location = New System.Drawing.Point(401, 368)
        Me.numKanikItogo.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numKanikItogo.Name = "numKanikItogo"
        Me.numKanikItogo.Size = New System.Drawing.Size(47, 21)
        Me.numKanikItogo.TabIndex = 66
        Me.numKanikItogo.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'numPVKR
        '
        Me.numPVKR.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPVKR.Location = New System.Drawing.Point(401, 314)
        Me.numPVKR.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numPVKR.Name = "numPVKR"
        Me.numPVKR.Size = New System.Drawing.Size(47, 21)
        Me.numPVKR.TabIndex = 67
        Me.numPVKR.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'numVKR
        '
        Me.numVKR.Cursor = System.Windows.Forms.Cursors.Default
        Me.numVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numVKR.Location = New System.Drawing.Point(401, 341)
        Me.numVKR.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numVKR.Name = "numVKR"
        Me.numVKR.Size = New System.Drawing.Size(47, 21)
        Me.numVKR.TabIndex = 68
        Me.numVKR.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblKanikItogo
        '
        Me.lblKanikItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblKanikItogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKanikItogo.Location = New System.Drawing.Point(454, 371)
        Me.lblKanikItogo.Name = "lblKanikItogo"
        Me.lblKanikItogo.Size = New System.Drawing.Size(57, 20)
        Me.lblKanikItogo.TabIndex = 57
        Me.lblKanikItogo.Text = "нед."
        '
        'lblPVKR
        '
        Me.lblPVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPVKR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPVKR.Location = New System.Drawing.Point(454, 317)
        Me.lblPVKR.Name = "lblPVKR"
        Me.lblPVKR.Size = New System.Drawing.Size(57, 20)
        Me.lblPVKR.TabIndex = 58
        Me.lblPVKR.Text = "нед."
        '
        'lblVKR
        '
        Me.lblVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVKR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVKR.Location = New System.Drawing.Point(454, 344)
        Me.lblVKR.Name = "lblVKR"
        Me.lblVKR.Size = New System.Drawing.Size(57, 20)
        Me.lblVKR.TabIndex = 59
        Me.lblVKR.Text = "нед."
        '
        'lblPAtt
        '
        Me.lblPAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPAtt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPAtt.Location = New System.Drawing.Point(454, 290)
        Me.lblPAtt.Name = "lblPAtt"
        Me.lblPAtt.Size = New System.Drawing.Size(57, 20)
        Me.lblPAtt.TabIndex = 60
        Me.lblPAtt.Text = "нед."
        '
        'chkKanikItogo
        '
        Me.chkKanikItogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkKanikItogo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKanikItogo.Location = New System.Drawing.Point(15, 368)
        Me.chkKanikItogo.Name = "chkKanikItogo"
        Me.chkKanikItogo.Size = New System.Drawing.Size(334, 20)
        Me.chkKanikItogo.TabIndex = 63
        Me.chkKanikItogo.Text = "Общая продолжительность каникулярного времени:"
        Me.chkKanikItogo.UseVisualStyleBackColor = True
        '
        'chkPVKR
        '
        Me.chkPVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPVKR.ForeColor = System.Drawing.Color.Red
        Me.chkPVKR.Location = New System.Drawing.Point(15, 314)
        Me.chkPVKR.Name = "chkPVKR"
        Me.chkPVKR.Size = New System.Drawing.Size(349, 20)
        Me.chkPVKR.TabIndex = 64
        Me.chkPVKR.Text = "Подготовка к государственной итоговой аттестации:"
        Me.chkPVKR.UseVisualStyleBackColor = True
        '
        'chkVKR
        '
        Me.chkVKR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkVKR.ForeColor = System.Drawing.Color.Red
        Me.chkVKR.Location = New System.Drawing.Point(15, 341)
        Me.chkVKR.Name = "chkVKR"
        Me.chkVKR.Size = New System.Drawing.Size(397, 20)
        Me.chkVKR.TabIndex = 65
        Me.chkVKR.Text = "Продолжительность государственной итоговой аттестации:"
        Me.chkVKR.UseVisualStyleBackColor = True
        '
        'numPAtt
        '
        Me.numPAtt.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPAtt.Location = New System.Drawing.Point(401, 287)
        Me.numPAtt.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numPAtt.Name = "numPAtt"
        Me.numPAtt.Size = New System.Drawing.Size(47, 21)
        Me.numPAtt.TabIndex = 62
        Me.numPAtt.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'chkPAtt
        '
        Me.chkPAtt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPAtt.Location = New System.Drawing.Point(15, 288)
        Me.chkPAtt.Name = "chkPAtt"
        Me.chkPAtt.Size = New System.Drawing.Size(319, 20)
        Me.chkPAtt.TabIndex = 61
        Me.chkPAtt.Text = "Продолжительность промежуточной аттестации:"
        Me.chkPAtt.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.numPr)
        Me.GroupBox19.Controls.Add(Me.numDPr)
        Me.GroupBox19.Controls.Add(Me.chkPr)
        Me.GroupBox19.Controls.Add(Me.chkDPr)
        Me.GroupBox19.Controls.Add(Me.Label60)
        Me.GroupBox19.Controls.Add(Me.numYPr)
        Me.GroupBox19.Controls.Add(Me.lblDPr)
        Me.GroupBox19.Controls.Add(Me.lblYPr)
        Me.GroupBox19.Controls.Add(Me.chkYPrWithPr)
        Me.GroupBox19.Controls.Add(Me.chkYPr)
        Me.GroupBox19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox19.Location = New System.Drawing.Point(9, 162)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(538, 118)
        Me.GroupBox19.TabIndex = 69
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Продолжительность практик"
        '
        'numPr
        '
        Me.numPr.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numPr.Location = New System.Drawing.Point(393, 58)
        Me.numPr.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numPr.Name = "numPr"
        Me.numPr.Size = New System.Drawing.Size(47, 21)
        Me.numPr.TabIndex = 30
        Me.numPr.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'numDPr
        '
        Me.numDPr.Cursor = System.Windows.Forms.Cursors.Default
        Me.numDPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numDPr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numDPr.Location = New System.Drawing.Point(270, 91)
        Me.numDPr.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numDPr.Name = "numDPr"
        Me.numDPr.Size = New System.Drawing.Size(47, 21)
        Me.numDPr.TabIndex = 30
        Me.numDPr.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chkPr
        '
        Me.chkPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPr.Location = New System.Drawing.Point(6, 52)
        Me.chkPr.Name = "chkPr"
        Me.chkPr.Size = New System.Drawing.Size(381, 33)
        Me.chkPr.TabIndex = 28
        Me.chkPr.Text = "Производственная практика (по профилю специальности):"
        Me.chkPr.UseVisualStyleBackColor = True
        '
        'chkDPr
        '
        Me.chkDPr.Checked = True
        Me.chkDPr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDPr.Location = New System.Drawing.Point(6, 85)
        Me.chkDPr.Name = "chkDPr"
        Me.chkDPr.Size = New System.Drawing.Size(246, 33)
        Me.chkDPr.TabIndex = 28
        Me.chkDPr.Text = "Производственная (преддипломная):"
        Me.chkDPr.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(446, 60)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(57, 20)
        Me.Label60.TabIndex = 29
        Me.Label60.Text = "нед."
        '
        'numYPr
        '
        Me.numYPr.Cursor = System.Windows.Forms.Cursors.Default
        Me.numYPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numYPr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numYPr.Location = New System.Drawing.Point(143, 26)
        Me.numYPr.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numYPr.Name = "numYPr"
        Me.numYPr.Size = New System.Drawing.Size(47, 21)
        Me.numYPr.TabIndex = 30
        Me.numYPr.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'lblDPr
        '
        Me.lblDPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblDPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDPr.Location = New System.Drawing.Point(323, 93)
        Me.lblDPr.Name = "lblDPr"
        Me.lblDPr.Size = New System.Drawing.Size(57, 20)
        Me.lblDPr.TabIndex = 29
        Me.lblDPr.Text = "нед."
        '
        'lblYPr
        '
        Me.lblYPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblYPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblYPr.Location = New System.Drawing.Point(196, 28)
        Me.lblYPr.Name = "lblYPr"
        Me.lblYPr.Size = New System.Drawing.Size(34, 20)
        Me.lblYPr.TabIndex = 29
        Me.lblYPr.Text = "нед."
        '
        'chkYPrWithPr
        '
        Me.chkYPrWithPr.Checked = True
        Me.chkYPrWithPr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYPrWithPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkYPrWithPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkYPrWithPr.Location = New System.Drawing.Point(246, 16)
        Me.chkYPrWithPr.Name = "chkYPrWithPr"
        Me.chkYPrWithPr.Size = New System.Drawing.Size(269, 41)
        Me.chkYPrWithPr.TabIndex = 28
        Me.chkYPrWithPr.Text = "Суммировать с производственной (по профилю специальности)"
        Me.chkYPrWithPr.UseVisualStyleBackColor = True
        '
        'chkYPr
        '
        Me.chkYPr.Checked = True
        Me.chkYPr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkYPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkYPr.Location = New System.Drawing.Point(6, 21)
        Me.chkYPr.Name = "chkYPr"
        Me.chkYPr.Size = New System.Drawing.Size(140, 31)
        Me.chkYPr.TabIndex = 28
        Me.chkYPr.Text = "Учебная практика:"
        Me.chkYPr.UseVisualStyleBackColor = True
        '
        'chkSrokEduCycleWithYPr
        '
        Me.chkSrokEduCycleWithYPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSrokEduCycleWithYPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSrokEduCycleWithYPr.Location = New System.Drawing.Point(359, 130)
        Me.chkSrokEduCycleWithYPr.Name = "chkSrokEduCycleWithYPr"
        Me.chkSrokEduCycleWithYPr.Size = New System.Drawing.Size(185, 25)
        Me.chkSrokEduCycleWithYPr.TabIndex = 56
        Me.chkSrokEduCycleWithYPr.Text = "Включая учебную практику"
        Me.chkSrokEduCycleWithYPr.UseVisualStyleBackColor = True
        '
        'numSrokOP_Weeks
        '
        Me.numSrokOP_Weeks.Cursor = System.Windows.Forms.Cursors.Default
        Me.numSrokOP_Weeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numSrokOP_Weeks.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numSrokOP_Weeks.Location = New System.Drawing.Point(253, 95)
        Me.numSrokOP_Weeks.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numSrokOP_Weeks.Name = "numSrokOP_Weeks"
        Me.numSrokOP_Weeks.Size = New System.Drawing.Size(48, 21)
        Me.numSrokOP_Weeks.TabIndex = 54
        Me.numSrokOP_Weeks.Value = New Decimal(New Integer() {95, 0, 0, 0})
        '
        'lblSrokOP_Weeks
        '
        Me.lblSrokOP_Weeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokOP_Weeks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSrokOP_Weeks.Location = New System.Drawing.Point(306, 97)
        Me.lblSrokOP_Weeks.Name = "lblSrokOP_Weeks"
        Me.lblSrokOP_Weeks.Size = New System.Drawing.Size(37, 20)
        Me.lblSrokOP_Weeks.TabIndex = 50
        Me.lblSrokOP_Weeks.Text = "нед."
        '
        'numSrokEduCycle
        '
        Me.numSrokEduCycle.Cursor = System.Windows.Forms.Cursors.Default
        Me.numSrokEduCycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numSrokEduCycle.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numSrokEduCycle.Location = New System.Drawing.Point(252, 131)
        Me.numSrokEduCycle.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numSrokEduCycle.Name = "numSrokEduCycle"
        Me.numSrokEduCycle.Size = New System.Drawing.Size(47, 21)
        Me.numSrokEduCycle.TabIndex = 55
        Me.numSrokEduCycle.Value = New Decimal(New Integer() {95, 0, 0, 0})
        '
        'lblSrokEduCycle
        '
        Me.lblSrokEduCycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokEduCycle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSrokEduCycle.Location = New System.Drawing.Point(305, 131)
        Me.lblSrokEduCycle.Name = "lblSrokEduCycle"
        Me.lblSrokEduCycle.Size = New System.Drawing.Size(37, 20)
        Me.lblSrokEduCycle.TabIndex = 51
        Me.lblSrokEduCycle.Text = "нед."
        '
        'chkSrokOP_Weeks
        '
        Me.chkSrokOP_Weeks.Checked = True
        Me.chkSrokOP_Weeks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSrokOP_Weeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSrokOP_Weeks.Location = New System.Drawing.Point(15, 88)
        Me.chkSrokOP_Weeks.Name = "chkSrokOP_Weeks"
        Me.chkSrokOP_Weeks.Size = New System.Drawing.Size(232, 35)
        Me.chkSrokOP_Weeks.TabIndex = 52
        Me.chkSrokOP_Weeks.Text = "Срок освоения ОПОП (с учетом общеобразовательного цикла):"
        Me.chkSrokOP_Weeks.UseVisualStyleBackColor = True
        '
        'chkSrokEduCycle
        '
        Me.chkSrokEduCycle.Checked = True
        Me.chkSrokEduCycle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSrokEduCycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSrokEduCycle.Location = New System.Drawing.Point(15, 132)
        Me.chkSrokEduCycle.Name = "chkSrokEduCycle"
        Me.chkSrokEduCycle.Size = New System.Drawing.Size(232, 20)
        Me.chkSrokEduCycle.TabIndex = 53
        Me.chkSrokEduCycle.Text = "Срок обучения по учебным циклам:"
        Me.chkSrokEduCycle.UseVisualStyleBackColor = True
        '
        'tpGeneralTwoSPO
        '
        Me.tpGeneralTwoSPO.Controls.Add(Me.chkPercentMaxBaseG)
        Me.tpGeneralTwoSPO.Controls.Add(Me.lblPercentMaxBaseG)
        Me.tpGeneralTwoSPO.Controls.Add(Me.numPercentMaxBaseG)
        Me.tpGeneralTwoSPO.Controls.Add(Me.chkPercentPractInProfC)
        Me.tpGeneralTwoSPO.Controls.Add(Me.chkPercentEduAndPract)
        Me.tpGeneralTwoSPO.Controls.Add(Me.chkPercentVar)
        Me.tpGeneralTwoSPO.Controls.Add(Me.chkPercentAud)
        Me.tpGeneralTwoSPO.Controls.Add(Me.lblPercentPrProfInC)
        Me.tpGeneralTwoSPO.Controls.Add(Me.numPercentPractInProfC)
        Me.tpGeneralTwoSPO.Controls.Add(Me.lblPercentEduAndPr)
        Me.tpGeneralTwoSPO.Controls.Add(Me.numPercentEduAndPract)
        Me.tpGeneralTwoSPO.Controls.Add(Me.lblPercentVar)
        Me.tpGeneralTwoSPO.Controls.Add(Me.numPercentVar)
        Me.tpGeneralTwoSPO.Controls.Add(Me.lblPercentAud)
        Me.tpGeneralTwoSPO.Controls.Add(Me.numPercentAud)
        Me.tpGeneralTwoSPO.Controls.Add(Me.gbCycle)
        Me.tpGeneralTwoSPO.Controls.Add(Me.gbTotalNagr)
        Me.tpGeneralTwoSPO.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneralTwoSPO.Name = "tpGeneralTwoSPO"
        Me.tpGeneralTwoSPO.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneralTwoSPO.Size = New System.Drawing.Size(596, 495)
        Me.tpGeneralTwoSPO.TabIndex = 8
        Me.tpGeneralTwoSPO.Text = "Общее II"
        Me.tpGeneralTwoSPO.UseVisualStyleBackColor = True
        '
        'chkPercentMaxBaseG
        '
        Me.chkPercentMaxBaseG.Checked = True
        Me.chkPercentMaxBaseG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPercentMaxBaseG.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentMaxBaseG.Location = New System.Drawing.Point(15, 399)
        Me.chkPercentMaxBaseG.Name = "chkPercentMaxBaseG"
        Me.chkPercentMaxBaseG.Size = New System.Drawing.Size(418, 20)
        Me.chkPercentMaxBaseG.TabIndex = 90
        Me.chkPercentMaxBaseG.Text = "Доля обязательной части по общеобразовательной подготовке:"
        Me.chkPercentMaxBaseG.UseVisualStyleBackColor = True
        '
        'lblPercentMaxBaseG
        '
        Me.lblPercentMaxBaseG.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPercentMaxBaseG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercentMaxBaseG.Location = New System.Drawing.Point(503, 401)
        Me.lblPercentMaxBaseG.Name = "lblPercentMaxBaseG"
        Me.lblPercentMaxBaseG.Size = New System.Drawing.Size(30, 20)
        Me.lblPercentMaxBaseG.TabIndex = 88
        Me.lblPercentMaxBaseG.Text = "%"
        '
        'numPercentMaxBaseG
        '
        Me.numPercentMaxBaseG.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPercentMaxBaseG.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPercentMaxBaseG.Location = New System.Drawing.Point(440, 399)
        Me.numPercentMaxBaseG.Name = "numPercentMaxBaseG"
        Me.numPercentMaxBaseG.Size = New System.Drawing.Size(55, 21)
        Me.numPercentMaxBaseG.TabIndex = 89
        Me.numPercentMaxBaseG.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'chkPercentPractInProfC
        '
        Me.chkPercentPractInProfC.Checked = True
        Me.chkPercentPractInProfC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPercentPractInProfC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentPractInProfC.Location = New System.Drawing.Point(15, 373)
        Me.chkPercentPractInProfC.Name = "chkPercentPractInProfC"
        Me.chkPercentPractInProfC.Size = New System.Drawing.Size(418, 20)
        Me.chkPercentPractInProfC.TabIndex = 87
        Me.chkPercentPractInProfC.Text = "Доля практик в профессиональном цикле, не менее:"
        Me.chkPercentPractInProfC.UseVisualStyleBackColor = True
        '
        'chkPercentEduAndPract
        '
        Me.chkPercentEduAndPract.Checked = True
        Me.chkPercentEduAndPract.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPercentEduAndPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentEduAndPract.Location = New System.Drawing.Point(15, 349)
        Me.chkPercentEduAndPract.Name = "chkPercentEduAndPract"
        Me.chkPercentEduAndPract.Size = New System.Drawing.Size(412, 20)
        Me.chkPercentEduAndPract.TabIndex = 86
        Me.chkPercentEduAndPract.Text = "Доля учебных занятий и практик в ОП, не менее:"
        Me.chkPercentEduAndPract.UseVisualStyleBackColor = True
        '
        'chkPercentVar
        '
        Me.chkPercentVar.Checked = True
        Me.chkPercentVar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPercentVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentVar.Location = New System.Drawing.Point(15, 324)
        Me.chkPercentVar.Name = "chkPercentVar"
        Me.chkPercentVar.Size = New System.Drawing.Size(418, 20)
        Me.chkPercentVar.TabIndex = 85
        Me.chkPercentVar.Text = "Доля вариативной части образовательной программы, не менее:"
        Me.chkPercentVar.UseVisualStyleBackColor = True
        '
        'chkPercentAud
        '
        Me.chkPercentAud.Checked = True
        Me.chkPercentAud.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPercentAud.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkPercentAud.Location = New System.Drawing.Point(15, 301)
        Me.chkPercentAud.Name = "chkPercentAud"
        Me.chkPercentAud.Size = New System.Drawing.Size(418, 20)
        Me.chkPercentAud.TabIndex = 84
        Me.chkPercentAud.Text = "Доля обязательной части образовательной программы, не более:"
        Me.chkPercentAud.UseVisualStyleBackColor = True
        '
        'lblPercentPrProfInC
        '
        Me.lblPercentPrProfInC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPercentPrProfInC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercentPrProfInC.Location = New System.Drawing.Point(503, 375)
        Me.lblPercentPrProfInC.Name = "lblPercentPrProfInC"
        Me.lblPercentPrProfInC.Size = New System.Drawing.Size(30, 18)
        Me.lblPercentPrProfInC.TabIndex = 75
        Me.lblPercentPrProfInC.Text = "%"
        '
        'numPercentPractInProfC
        '
        Me.numPercentPractInProfC.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPercentPractInProfC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPercentPractInProfC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.numPercentPractInProfC.Location = New System.Drawing.Point(440, 373)
        Me.numPercentPractInProfC.Name = "numPercentPractInProfC"
        Me.numPercentPractInProfC.Size = New System.Drawing.Size(55, 21)
        Me.numPercentPractInProfC.TabIndex = 80
        Me.numPercentPractInProfC.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'lblPercentEduAndPr
        '
        Me.lblPercentEduAndPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPercentEduAndPr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercentEduAndPr.Location = New System.Drawing.Point(503, 351)
        Me.lblPercentEduAndPr.Name = "lblPercentEduAndPr"
        Me.lblPercentEduAndPr.Size = New System.Drawing.Size(34, 20)
        Me.lblPercentEduAndPr.TabIndex = 77
        Me.lblPercentEduAndPr.Text = "%"
        '
        'numPercentEduAndPract
        '
        Me.numPercentEduAndPract.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPercentEduAndPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPercentEduAndPract.Location = New System.Drawing.Point(440, 349)
        Me.numPercentEduAndPract.Name = "numPercentEduAndPract"
        Me.numPercentEduAndPract.Size = New System.Drawing.Size(55, 21)
        Me.numPercentEduAndPract.TabIndex = 81
        Me.numPercentEduAndPract.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'lblPercentVar
        '
        Me.lblPercentVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPercentVar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercentVar.Location = New System.Drawing.Point(503, 327)
        Me.lblPercentVar.Name = "lblPercentVar"
        Me.lblPercentVar.Size = New System.Drawing.Size(34, 20)
        Me.lblPercentVar.TabIndex = 78
        Me.lblPercentVar.Text = "%"
        '
        'numPercentVar
        '
        Me.numPercentVar.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPercentVar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPercentVar.Location = New System.Drawing.Point(440, 325)
        Me.numPercentVar.Name = "numPercentVar"
        Me.numPercentVar.Size = New System.Drawing.Size(55, 21)
        Me.numPercentVar.TabIndex = 82
        Me.numPercentVar.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblPercentAud
        '
        Me.lblPercentAud.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPercentAud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPercentAud.Location = New System.Drawing.Point(503, 303)
        Me.lblPercentAud.Name = "lblPercentAud"
        Me.lblPercentAud.Size = New System.Drawing.Size(30, 20)
        Me.lblPercentAud.TabIndex = 79
        Me.lblPercentAud.Text = "%"
        '
        'numPercentAud
        '
        Me.numPercentAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.numPercentAud.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numPercentAud.Location = New System.Drawing.Point(440, 301)
        Me.numPercentAud.Name = "numPercentAud"
        Me.numPercentAud.Size = New System.Drawing.Size(55, 21)
        Me.numPercentAud.TabIndex = 83
        Me.numPercentAud.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'gbCycle
        '
        Me.gbCycle.Controls.Add(Me.tlBlocks)
        Me.gbCycle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gbCycle.Location = New System.Drawing.Point(6, 149)
        Me.gbCycle.Name = "gbCycle"
        Me.gbCycle.Size = New System.Drawing.Size(560, 150)
        Me.gbCycle.TabIndex = 76
        Me.gbCycle.TabStop = False
        Me.gbCycle.Text = "Объём учебной нагрузки по учебным циклам"
        '
    End Sub


End Class
