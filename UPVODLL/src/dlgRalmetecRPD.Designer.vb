<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgRalmetecRPD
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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.bOpenOZF = New System.Windows.Forms.Button()
        Me.bOpenZF = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.strSelDisc = New DevExpress.XtraEditors.MemoEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.strZadDisc = New DevExpress.XtraEditors.MemoEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nRazdel = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.strSelDisc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.strZadDisc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nRazdel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(496, 387)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(98, 30)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(396, 387)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(98, 30)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'bOpenOZF
        '
        Me.bOpenOZF.Image = My.Resources.Resources.folder_open
        Me.bOpenOZF.Location = New System.Drawing.Point(542, 12)
        Me.bOpenOZF.Name = "bOpenOZF"
        Me.bOpenOZF.Size = New System.Drawing.Size(52, 35)
        Me.bOpenOZF.TabIndex = 245
        Me.bOpenOZF.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bOpenOZF.UseVisualStyleBackColor = True
        '
        'bOpenZF
        '
        Me.bOpenZF.Image = My.Resources.Resources.folder_open
        Me.bOpenZF.Location = New System.Drawing.Point(542, 53)
        Me.bOpenZF.Name = "bOpenZF"
        Me.bOpenZF.Size = New System.Drawing.Size(52, 35)
        Me.bOpenZF.TabIndex = 246
        Me.bOpenZF.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bOpenZF.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(159, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(377, 13)
        Me.Label1.TabIndex = 247
        Me.Label1.Text = "План очно-заочной формы обучения"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(152, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(384, 13)
        Me.Label2.TabIndex = 248
        Me.Label2.Text = "План заочной формы обучения"
        '
        'strSelDisc
        '
        Me.strSelDisc.Location = New System.Drawing.Point(3, 119)
        Me.strSelDisc.Name = "strSelDisc"
        Me.strSelDisc.Properties.Appearance.BackColor = System.Drawing.Color.PaleGreen
        Me.strSelDisc.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.strSelDisc.Properties.Appearance.Options.UseBackColor = True
        Me.strSelDisc.Properties.Appearance.Options.UseForeColor = True
        Me.strSelDisc.Size = New System.Drawing.Size(599, 57)
        Me.strSelDisc.TabIndex = 249
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(217, 16)
        Me.Label3.TabIndex = 250
        Me.Label3.Text = "Цель изучения дисциплины:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(231, 16)
        Me.Label4.TabIndex = 252
        Me.Label4.Text = "Задачи освоения дисциплины"
        '
        'strZadDisc
        '
        Me.strZadDisc.Location = New System.Drawing.Point(4, 202)
        Me.strZadDisc.Name = "strZadDisc"
        Me.strZadDisc.Properties.Appearance.BackColor = System.Drawing.Color.PaleGreen
        Me.strZadDisc.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.strZadDisc.Properties.Appearance.Options.UseBackColor = True
        Me.strZadDisc.Properties.Appearance.Options.UseForeColor = True
        Me.strZadDisc.Size = New System.Drawing.Size(599, 57)
        Me.strZadDisc.TabIndex = 251
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 274)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(266, 16)
        Me.Label5.TabIndex = 253
        Me.Label5.Text = "Количество разделов дисциплины"
        '
        'nRazdel
        '
        Me.nRazdel.Location = New System.Drawing.Point(280, 274)
        Me.nRazdel.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nRazdel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nRazdel.Name = "nRazdel"
        Me.nRazdel.Size = New System.Drawing.Size(39, 20)
        Me.nRazdel.TabIndex = 255
        Me.nRazdel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nRazdel.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(54, 41)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(236, 13)
        Me.Label6.TabIndex = 257
        Me.Label6.Text = "Укажите путь сохранения документов"
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.folder_open
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button1.Location = New System.Drawing.Point(8, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(41, 29)
        Me.Button1.TabIndex = 256
        Me.Button1.UseVisualStyleBackColor = True
        '
        'dlgRalmetecRPD
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(606, 429)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.nRazdel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.strZadDisc)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.strSelDisc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bOpenZF)
        Me.Controls.Add(Me.bOpenOZF)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Name = "dlgRalmetecRPD"
        Me.Text = "Создание РПД для OBRILIX"
        CType(Me.strSelDisc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.strZadDisc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nRazdel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents bOpenOZF As System.Windows.Forms.Button
    Friend WithEvents bOpenZF As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents strSelDisc As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents strZadDisc As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nRazdel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
