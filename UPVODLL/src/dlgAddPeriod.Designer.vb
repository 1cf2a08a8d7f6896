<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAddPeriod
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
		Me.txtResults = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.bCancel = New System.Windows.Forms.Button
		Me.bOK = New System.Windows.Forms.Button
		Me.Label4 = New System.Windows.Forms.Label
		Me.numC = New System.Windows.Forms.NumericUpDown
		Me.numSem = New System.Windows.Forms.NumericUpDown
		Me.lSem = New System.Windows.Forms.Label
		Me.dateBeg = New DevExpress.XtraEditors.DateEdit
		Me.dateEnd = New DevExpress.XtraEditors.DateEdit
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtHours = New DevExpress.XtraEditors.TextEdit
		Me.txtZE = New DevExpress.XtraEditors.TextEdit
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.pZE = New System.Windows.Forms.Panel
		Me.pHours = New System.Windows.Forms.Panel
		Me.tlpTrud = New System.Windows.Forms.TableLayoutPanel
		Me.chkCmbImestr = New DevExpress.XtraEditors.CheckedComboBoxEdit
		Me.Label5 = New System.Windows.Forms.Label
		CType(Me.numC, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.numSem, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dateBeg.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dateBeg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dateEnd.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dateEnd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHours.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtZE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pZE.SuspendLayout()
		Me.pHours.SuspendLayout()
		Me.tlpTrud.SuspendLayout()
		CType(Me.chkCmbImestr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtResults
		'
		Me.txtResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtResults.Location = New System.Drawing.Point(12, 67)
		Me.txtResults.Multiline = True
		Me.txtResults.Name = "txtResults"
		Me.txtResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtResults.Size = New System.Drawing.Size(631, 113)
		Me.txtResults.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(13, 51)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(67, 13)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Результаты"
		'
		'bCancel
		'
		Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.bCancel.Location = New System.Drawing.Point(568, 217)
		Me.bCancel.Name = "bCancel"
		Me.bCancel.Size = New System.Drawing.Size(75, 23)
		Me.bCancel.TabIndex = 25
		Me.bCancel.Text = "Отмена"
		Me.bCancel.UseVisualStyleBackColor = True
		'
		'bOK
		'
		Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.bOK.Location = New System.Drawing.Point(487, 217)
		Me.bOK.Name = "bOK"
		Me.bOK.Size = New System.Drawing.Size(75, 23)
		Me.bOK.TabIndex = 26
		Me.bOK.Text = "ОК"
		Me.bOK.UseVisualStyleBackColor = True
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(434, 4)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(31, 13)
		Me.Label4.TabIndex = 30
		Me.Label4.Text = "Курс"
		Me.Label4.Visible = False
		'
		'numC
		'
		Me.numC.Location = New System.Drawing.Point(471, 2)
		Me.numC.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
		Me.numC.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numC.Name = "numC"
		Me.numC.Size = New System.Drawing.Size(44, 20)
		Me.numC.TabIndex = 31
		Me.numC.Value = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numC.Visible = False
		'
		'numSem
		'
		Me.numSem.Location = New System.Drawing.Point(599, 2)
		Me.numSem.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
		Me.numSem.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numSem.Name = "numSem"
		Me.numSem.Size = New System.Drawing.Size(44, 20)
		Me.numSem.TabIndex = 33
		Me.numSem.Value = New Decimal(New Integer() {1, 0, 0, 0})
		Me.numSem.Visible = False
		'
		'lSem
		'
		Me.lSem.AutoSize = True
		Me.lSem.Location = New System.Drawing.Point(542, 4)
		Me.lSem.Name = "lSem"
		Me.lSem.Size = New System.Drawing.Size(51, 13)
		Me.lSem.TabIndex = 32
		Me.lSem.Text = "Семестр"
		Me.lSem.Visible = False
		'
		'dateBeg
		'
		Me.dateBeg.EditValue = Nothing
		Me.dateBeg.Location = New System.Drawing.Point(358, 190)
		Me.dateBeg.Name = "dateBeg"
		Me.dateBeg.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.dateBeg.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[False]
		Me.dateBeg.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.dateBeg.Size = New System.Drawing.Size(127, 20)
		Me.dateBeg.TabIndex = 48
		'
		'dateEnd
		'
		Me.dateEnd.EditValue = Nothing
		Me.dateEnd.Location = New System.Drawing.Point(516, 190)
		Me.dateEnd.Name = "dateEnd"
		Me.dateEnd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.dateEnd.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[False]
		Me.dateEnd.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.dateEnd.Size = New System.Drawing.Size(127, 20)
		Me.dateEnd.TabIndex = 47
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(491, 193)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(19, 13)
		Me.Label8.TabIndex = 46
		Me.Label8.Text = "по"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(308, 193)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(44, 13)
		Me.Label7.TabIndex = 45
		Me.Label7.Text = "Срок: с"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(15, 192)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(86, 13)
		Me.Label6.TabIndex = 43
		Me.Label6.Text = "Трудоемкость: "
		'
		'txtHours
		'
		Me.txtHours.Location = New System.Drawing.Point(45, 3)
		Me.txtHours.Name = "txtHours"
		Me.txtHours.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(212, Byte), Integer))
		Me.txtHours.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtHours.Properties.Appearance.ForeColor = System.Drawing.Color.Black
		Me.txtHours.Properties.Appearance.Options.UseBackColor = True
		Me.txtHours.Properties.Appearance.Options.UseFont = True
		Me.txtHours.Properties.Appearance.Options.UseForeColor = True
		Me.txtHours.Properties.Appearance.Options.UseTextOptions = True
		Me.txtHours.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtHours.Properties.Mask.EditMask = "n0"
		Me.txtHours.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
		Me.txtHours.Size = New System.Drawing.Size(53, 20)
		Me.txtHours.TabIndex = 50
		'
		'txtZE
		'
		Me.txtZE.Location = New System.Drawing.Point(33, 3)
		Me.txtZE.Name = "txtZE"
		Me.txtZE.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(212, Byte), Integer))
		Me.txtZE.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.txtZE.Properties.Appearance.ForeColor = System.Drawing.Color.Black
		Me.txtZE.Properties.Appearance.Options.UseBackColor = True
		Me.txtZE.Properties.Appearance.Options.UseFont = True
		Me.txtZE.Properties.Appearance.Options.UseForeColor = True
		Me.txtZE.Properties.Appearance.Options.UseTextOptions = True
		Me.txtZE.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
		Me.txtZE.Properties.Mask.EditMask = "n2"
		Me.txtZE.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
		Me.txtZE.Size = New System.Drawing.Size(53, 20)
		Me.txtZE.TabIndex = 51
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(3, 7)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(36, 13)
		Me.Label2.TabIndex = 52
		Me.Label2.Text = "часов"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(2, 7)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(25, 13)
		Me.Label3.TabIndex = 53
		Me.Label3.Text = "з.е."
		'
		'pZE
		'
		Me.pZE.Controls.Add(Me.txtZE)
		Me.pZE.Controls.Add(Me.Label3)
		Me.pZE.Location = New System.Drawing.Point(3, 3)
		Me.pZE.Name = "pZE"
		Me.pZE.Size = New System.Drawing.Size(89, 26)
		Me.pZE.TabIndex = 54
		'
		'pHours
		'
		Me.pHours.Controls.Add(Me.Label2)
		Me.pHours.Controls.Add(Me.txtHours)
		Me.pHours.Location = New System.Drawing.Point(98, 3)
		Me.pHours.Name = "pHours"
		Me.pHours.Size = New System.Drawing.Size(101, 26)
		Me.pHours.TabIndex = 55
		'
		'tlpTrud
		'
		Me.tlpTrud.ColumnCount = 2
		Me.tlpTrud.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.tlpTrud.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.tlpTrud.Controls.Add(Me.pZE, 0, 0)
		Me.tlpTrud.Controls.Add(Me.pHours, 1, 0)
		Me.tlpTrud.Location = New System.Drawing.Point(107, 182)
		Me.tlpTrud.Name = "tlpTrud"
		Me.tlpTrud.RowCount = 1
		Me.tlpTrud.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.tlpTrud.Size = New System.Drawing.Size(202, 32)
		Me.tlpTrud.TabIndex = 56
		'
		'chkCmbImestr
		'
		Me.chkCmbImestr.EditValue = ""
		Me.chkCmbImestr.Location = New System.Drawing.Point(12, 26)
		Me.chkCmbImestr.Name = "chkCmbImestr"
		Me.chkCmbImestr.Properties.AllowMultiSelect = True
		Me.chkCmbImestr.Properties.Appearance.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.chkCmbImestr.Properties.Appearance.Options.UseFont = True
		Me.chkCmbImestr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.chkCmbImestr.Properties.SelectAllItemCaption = "(Выбрать все)"
		Me.chkCmbImestr.Properties.SeparatorChar = Global.Microsoft.VisualBasic.ChrW(124)
		Me.chkCmbImestr.Size = New System.Drawing.Size(631, 22)
		Me.chkCmbImestr.TabIndex = 57
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(15, 9)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(116, 13)
		Me.Label5.TabIndex = 58
		Me.Label5.Text = "Периоды проведения"
		'
		'dlgAddPeriod
		'
		Me.AcceptButton = Me.bOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.bCancel
		Me.ClientSize = New System.Drawing.Size(655, 252)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.chkCmbImestr)
		Me.Controls.Add(Me.tlpTrud)
		Me.Controls.Add(Me.dateBeg)
		Me.Controls.Add(Me.dateEnd)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.numSem)
		Me.Controls.Add(Me.lSem)
		Me.Controls.Add(Me.numC)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.bOK)
		Me.Controls.Add(Me.bCancel)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtResults)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dlgAddPeriod"
		Me.Text = "Добавить период"
		CType(Me.numC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.numSem, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dateBeg.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dateBeg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dateEnd.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dateEnd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHours.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtZE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pZE.ResumeLayout(False)
		Me.pZE.PerformLayout()
		Me.pHours.ResumeLayout(False)
		Me.pHours.PerformLayout()
		Me.tlpTrud.ResumeLayout(False)
		CType(Me.chkCmbImestr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents txtResults As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents bCancel As System.Windows.Forms.Button
	Friend WithEvents bOK As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents numC As System.Windows.Forms.NumericUpDown
	Friend WithEvents numSem As System.Windows.Forms.NumericUpDown
	Friend WithEvents lSem As System.Windows.Forms.Label
	Friend WithEvents dateBeg As DevExpress.XtraEditors.DateEdit
	Friend WithEvents dateEnd As DevExpress.XtraEditors.DateEdit
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtHours As DevExpress.XtraEditors.TextEdit
	Friend WithEvents txtZE As DevExpress.XtraEditors.TextEdit
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents pZE As System.Windows.Forms.Panel
	Friend WithEvents pHours As System.Windows.Forms.Panel
	Friend WithEvents tlpTrud As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents chkCmbImestr As DevExpress.XtraEditors.CheckedComboBoxEdit
	Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
