Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPlan))
        Me.tsbCheckTracks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCheckTracks.Name = "tsbCheckTracks"
        Me.tsbCheckTracks.Size = New System.Drawing.Size(23, 20)
        Me.tsbCheckTracks.Text = "Проверить реализацию закреплений за треками"
        '
        'ToolStripComboBoxZoomPercent
        '
        Me.ToolStripComboBoxZoomPercent.CausesValidation = False
        Me.ToolStripComboBoxZoomPercent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBoxZoomPercent.DropDownWidth = 70
        Me.ToolStripComboBoxZoomPercent.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBoxZoomPercent.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripComboBoxZoomPercent.Items.AddRange(New Object() {"50%", "75%", "100%", "112%", "125%", "137%", "150%", "162%", "175%", "188%", "200%"})
        Me.ToolStripComboBoxZoomPercent.MaxDropDownItems = 11
        Me.ToolStripComboBoxZoomPercent.MergeIndex = 0
        Me.ToolStripComboBoxZoomPercent.Name = "ToolStripComboBoxZoomPercent"
        Me.ToolStripComboBoxZoomPercent.Size = New System.Drawing.Size(75, 25)
        Me.ToolStripComboBoxZoomPercent.ToolTipText = "Масштаб (CTRL+колесо мыши)"
        '
        'pFilter
        '
        Me.pFilter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pFilter.Controls.Add(Me.GroupBox2)
        Me.pFilter.Controls.Add(Me.GroupBox1)
        Me.pFilter.Controls.Add(Me.GroupBox12)
        Me.pFilter.Controls.Add(Me.ToolStrip1)
        Me.pFilter.Location = New System.Drawing.Point(631, 25)
        Me.pFilter.Name = "pFilter"
        Me.pFilter.Size = New System.Drawing.Size(337, 165)
        Me.pFilter.TabIndex = 9
        Me.pFilter.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox2.Controls.Add(Me.chkAllProfiles)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox2.Location = New System.Drawing.Point(3, 121)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 37)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        '
        'chkAllProfiles
        '
        Me.chkAllProfiles.AutoSize = True
        Me.chkAllProfiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkAllProfiles.Location = New System.Drawing.Point(6, 13)
        Me.chkAllProfiles.Name = "chkAllProfiles"
        Me.chkAllProfiles.Size = New System.Drawing.Size(279, 18)
        Me.chkAllProfiles.TabIndex = 28
        Me.chkAllProfiles.Text = "Дисциплины/практики, общие для всех профилей"
        Me.chkAllProfiles.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.ChkCmbKafedra)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox1.Location = New System.Drawing.Point(3, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 37)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        '
        'ChkCmbKafedra
        '
        Me.ChkCmbKafedra.Location = New System.Drawing.Point(93, 11)
        Me.ChkCmbKafedra.Name = "ChkCmbKafedra"
        Me.ChkCmbKafedra.Properties.AllowMultiSelect = True
        Me.ChkCmbKafedra.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkCmbKafedra.Properties.Appearance.Options.UseFont = True
        Me.ChkCmbKafedra.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ChkCmbKafedra.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.ChkCmbKafedra.Size = New System.Drawing.Size(201, 22)
        Me.ChkCmbKafedra.TabIndex = 25
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(6, 11)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(86, 20)
        Me.RadioButton1.TabIndex = 27
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Кафедры"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox12.Controls.Add(Me.chkNoFilterData)
        Me.GroupBox12.Controls.Add(Me.chkCmbCourse)
        Me.GroupBox12.Controls.Add(Me.chkCmbPeriod)
        Me.GroupBox12.Controls.Add(Me.rbtFilterPeriod)
        Me.GroupBox12.Controls.Add(Me.rbtFilterCourse)
        Me.GroupBox12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox12.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(300, 81)
        Me.GroupBox12.TabIndex = 17
        Me.GroupBox12.TabStop = False
        '
        'chkNoFilterData
        '
        Me.chkNoFilterData.AutoSize = True
        Me.chkNoFilterData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNoFilterData.Location = New System.Drawing.Point(6, 59)
        Me.chkNoFilterData.Name = "chkNoFilterData"
        Me.chkNoFilterData.Size = New System.Drawing.Size(148, 18)
        Me.chkNoFilterData.TabIndex = 27
        Me.chkNoFilterData.Text = "Не фильтровать строки"
        Me.chkNoFilterData.UseVisualStyleBackColor = True
        '
        'chkCmbCourse
        '
        Me.chkCmbCourse.Location = New System.Drawing.Point(93, 11)
        Me.chkCmbCourse.Name = "chkCmbCourse"
        Me.chkCmbCourse.Properties.AllowMultiSelect = True
        Me.chkCmbCourse.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbCourse.Properties.Appearance.Options.UseFont = True
        Me.chkCmbCourse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbCourse.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbCourse.Size = New System.Drawing.Size(201, 22)
        Me.chkCmbCourse.TabIndex = 25
        '
        'chkCmbPeriod
        '
        Me.chkCmbPeriod.Location = New System.Drawing.Point(93, 34)
        Me.chkCmbPeriod.Name = "chkCmbPeriod"
        Me.chkCmbPeriod.Properties.AllowMultiSelect = True
        Me.chkCmbPeriod.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkCmbPeriod.Properties.Appearance.Options.UseFont = True
        Me.chkCmbPeriod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.chkCmbPeriod.Properties.SelectAllItemCaption = "(Выбрать все)"
        Me.chkCmbPeriod.Size = New System.Drawing.Size(201, 22)
        Me.chkCmbPeriod.TabIndex = 24
        '
        'rbtFilterPeriod
        '
        Me.rbtFilterPeriod.Checked = True
        Me.rbtFilterPeriod.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFilterPeriod.Location = New System.Drawing.Point(6, 34)
        Me.rbtFilterPeriod.Name = "rbtFilterPeriod"
        Me.rbtFilterPeriod.Size = New System.Drawing.Size(86, 20)
        Me.rbtFilterPeriod.TabIndex = 21
        Me.rbtFilterPeriod.TabStop = True
        Me.rbtFilterPeriod.Text = "Семестры"
        Me.rbtFilterPeriod.UseVisualStyleBackColor = True
        '
        'rbtFilterCourse
        '
        Me.rbtFilterCourse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtFilterCourse.Location = New System.Drawing.Point(6, 11)
        Me.rbtFilterCourse.Name = "rbtFilterCourse"
        Me.rbtFilterCourse.Size = New System.Drawing.Size(86, 20)
        Me.rbtFilterCourse.TabIndex = 7
        Me.rbtFilterCourse.Text = "Курсы"
        Me.rbtFilterCourse.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFiltExit, Me.tsbFiltReset, Me.tsbFiltOK})
        Me.ToolStrip1.Location = New System.Drawing.Point(311, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(24, 163)
        Me.ToolStrip1.TabIndex = 2
        '
        'tsbFiltExit
        '
        Me.tsbFiltExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFiltExit.Image = CType(resources.GetObject("tsbFiltExit.Image"), System.Drawing.Image)
        Me.tsbFiltExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFiltExit.Name = "tsbFiltExit"
        Me.tsbFiltExit.Size = New System.Drawing.Size(21, 20)
        Me.tsbFiltExit.Text = "Скрыть панель фильтров"
        '
        'tsbFiltReset
        '
        Me.tsbFiltReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFiltReset.Image = CType(resources.GetObject("tsbFiltReset.Image"), System.Drawing.Image)
        Me.tsbFiltReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFiltReset.Name = "tsbFiltReset"
        Me.tsbFiltReset.Size = New System.Drawing.Size(21, 20)
        Me.tsbFiltReset.Text = "Сбросить фильтр"
        '
        'tsbFiltOK
        '
        Me.tsbFiltOK.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFiltOK.Image = CType(resources.GetObject("tsbFiltOK.Image"), System.Drawing.Image)
        Me.tsbFiltOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFiltOK.Name = "tsbFiltOK"
        Me.tsbFiltOK.Size = New System.Drawing.Size(21, 20)
        Me.tsbFiltOK.Text = "Применить фильтр"
        '
        'UcSearchPanel1
        '
        Me.UcSearchPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UcSearchPanel1.Location = New System.Drawing.Point(0, 26)
        Me.UcSearchPanel1.Name = "UcSearchPanel1"
        Me.UcSearchPanel1.Size = New System.Drawing.Size(451, 61)
        Me.UcSearchPanel1.TabIndex = 9
        Me.UcSearchPanel1.Visible = False
        '
        'ucPlan
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.btnFooModeSPO)
        Me.Controls.Add(Me.UcSearchPanel1)
        Me.Controls.Add(Me.pFilter)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tsPlan1)
        Me.Controls.Add(Me.tsPlan2)
        Me.Name = "ucPlan"
        Me.Size = New System.Drawing.Size(1000, 700)
        CType(Me.gridDiscChild1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridMainModules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDiscChild2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDiscChild3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.GridControlHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGridHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.GridControlFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainGridFooter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsPlan2.ResumeLayout(False)
        Me.tsPlan2.PerformLayout()
        Me.tsPlan1.ResumeLayout(False)
        Me.tsPlan1.PerformLayout()
        Me.pFilter.ResumeLayout(False)
        Me.pFilter.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ChkCmbKafedra.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.chkCmbCourse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCmbPeriod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
