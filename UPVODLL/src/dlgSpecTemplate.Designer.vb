<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSpecTemplate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgSpecTemplate))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ndMZF = New System.Windows.Forms.NumericUpDown()
        Me.ndMOZF = New System.Windows.Forms.NumericUpDown()
        Me.ndMOF = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ndGZF = New System.Windows.Forms.NumericUpDown()
        Me.ndGOZF = New System.Windows.Forms.NumericUpDown()
        Me.ndGOF = New System.Windows.Forms.NumericUpDown()
        Me.chZF = New System.Windows.Forms.CheckBox()
        Me.chOZF = New System.Windows.Forms.CheckBox()
        Me.chOF = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.bEdit = New System.Windows.Forms.Button()
        Me.bSrc = New System.Windows.Forms.Button()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.numTitleCount = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ndMZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMOZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndMOF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGOZF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ndGOF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.numTitleCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(709, 110)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 28)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 22)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 22)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 62.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox6, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(858, 141)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.ndMZF)
        Me.GroupBox5.Controls.Add(Me.ndMOZF)
        Me.GroupBox5.Controls.Add(Me.ndMOF)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.ndGZF)
        Me.GroupBox5.Controls.Add(Me.ndGOZF)
        Me.GroupBox5.Controls.Add(Me.ndGOF)
        Me.GroupBox5.Controls.Add(Me.chZF)
        Me.GroupBox5.Controls.Add(Me.chOZF)
        Me.GroupBox5.Controls.Add(Me.chOF)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(320, 101)
        Me.GroupBox5.TabIndex = 48
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Форма и срок обучения"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(257, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 14)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "месяцев"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(257, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 14)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "месяцев"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(257, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 14)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "месяцев"
        '
        'ndMZF
        '
        Me.ndMZF.Enabled = False
        Me.ndMZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndMZF.Location = New System.Drawing.Point(209, 67)
        Me.ndMZF.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.ndMZF.Name = "ndMZF"
        Me.ndMZF.Size = New System.Drawing.Size(40, 22)
        Me.ndMZF.TabIndex = 36
        Me.ndMZF.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ndMOZF
        '
        Me.ndMOZF.Enabled = False
        Me.ndMOZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndMOZF.Location = New System.Drawing.Point(209, 42)
        Me.ndMOZF.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.ndMOZF.Name = "ndMOZF"
        Me.ndMOZF.Size = New System.Drawing.Size(40, 22)
        Me.ndMOZF.TabIndex = 35
        Me.ndMOZF.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'ndMOF
        '
        Me.ndMOF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndMOF.Location = New System.Drawing.Point(209, 17)
        Me.ndMOF.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.ndMOF.Name = "ndMOF"
        Me.ndMOF.Size = New System.Drawing.Size(40, 22)
        Me.ndMOF.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(162, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 14)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "года"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(162, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 14)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "года"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(162, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 14)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "года"
        '
        'ndGZF
        '
        Me.ndGZF.Enabled = False
        Me.ndGZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndGZF.Location = New System.Drawing.Point(116, 67)
        Me.ndGZF.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ndGZF.Name = "ndGZF"
        Me.ndGZF.Size = New System.Drawing.Size(40, 22)
        Me.ndGZF.TabIndex = 30
        Me.ndGZF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ndGOZF
        '
        Me.ndGOZF.Enabled = False
        Me.ndGOZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndGOZF.Location = New System.Drawing.Point(116, 42)
        Me.ndGOZF.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ndGOZF.Name = "ndGOZF"
        Me.ndGOZF.Size = New System.Drawing.Size(40, 22)
        Me.ndGOZF.TabIndex = 29
        Me.ndGOZF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'ndGOF
        '
        Me.ndGOF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ndGOF.Location = New System.Drawing.Point(116, 17)
        Me.ndGOF.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.ndGOF.Name = "ndGOF"
        Me.ndGOF.Size = New System.Drawing.Size(40, 22)
        Me.ndGOF.TabIndex = 26
        Me.ndGOF.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'chZF
        '
        Me.chZF.AutoSize = True
        Me.chZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chZF.Location = New System.Drawing.Point(9, 68)
        Me.chZF.Name = "chZF"
        Me.chZF.Size = New System.Drawing.Size(71, 18)
        Me.chZF.TabIndex = 28
        Me.chZF.Text = "заочная"
        Me.chZF.UseVisualStyleBackColor = True
        '
        'chOZF
        '
        Me.chOZF.AutoSize = True
        Me.chOZF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chOZF.Location = New System.Drawing.Point(9, 44)
        Me.chOZF.Name = "chOZF"
        Me.chOZF.Size = New System.Drawing.Size(103, 18)
        Me.chOZF.TabIndex = 27
        Me.chOZF.Text = "очно-заочная"
        Me.chOZF.UseVisualStyleBackColor = True
        '
        'chOF
        '
        Me.chOF.AutoSize = True
        Me.chOF.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.chOF.Location = New System.Drawing.Point(9, 19)
        Me.chOF.Name = "chOF"
        Me.chOF.Size = New System.Drawing.Size(60, 18)
        Me.chOF.TabIndex = 25
        Me.chOF.Text = "очная"
        Me.chOF.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.bEdit)
        Me.GroupBox6.Controls.Add(Me.bSrc)
        Me.GroupBox6.Controls.Add(Me.txtSource)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GroupBox6.Location = New System.Drawing.Point(329, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(526, 101)
        Me.GroupBox6.TabIndex = 47
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Путь к дополнительному шаблону шаблону"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(9, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(505, 30)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "* При редактировании шаблона под внутренние требования необходимо изменить имя ша" & _
    "блона и указать путь к его местоположению"
        '
        'bEdit
        '
        Me.bEdit.BackgroundImage = CType(resources.GetObject("bEdit.BackgroundImage"), System.Drawing.Image)
        Me.bEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bEdit.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bEdit.Location = New System.Drawing.Point(493, 42)
        Me.bEdit.Name = "bEdit"
        Me.bEdit.Size = New System.Drawing.Size(21, 21)
        Me.bEdit.TabIndex = 23
        Me.bEdit.UseVisualStyleBackColor = True
        '
        'bSrc
        '
        Me.bSrc.BackgroundImage = CType(resources.GetObject("bSrc.BackgroundImage"), System.Drawing.Image)
        Me.bSrc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bSrc.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.bSrc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSrc.Location = New System.Drawing.Point(493, 18)
        Me.bSrc.Name = "bSrc"
        Me.bSrc.Size = New System.Drawing.Size(21, 21)
        Me.bSrc.TabIndex = 22
        Me.bSrc.UseVisualStyleBackColor = True
        '
        'txtSource
        '
        Me.txtSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtSource.Location = New System.Drawing.Point(9, 18)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ReadOnly = True
        Me.txtSource.Size = New System.Drawing.Size(480, 45)
        Me.txtSource.TabIndex = 21
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.numTitleCount)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 110)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 28)
        Me.Panel1.TabIndex = 49
        '
        'numTitleCount
        '
        Me.numTitleCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numTitleCount.Location = New System.Drawing.Point(259, 3)
        Me.numTitleCount.Name = "numTitleCount"
        Me.numTitleCount.Size = New System.Drawing.Size(40, 22)
        Me.numTitleCount.TabIndex = 35
        Me.numTitleCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 17)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = """Титульных"" листов в начале документа"
        '
        'dlgSpecTemplate
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(858, 141)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSpecTemplate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Выгрузка дополнительного шаблона"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ndMZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMOZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndMOF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGOZF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ndGOF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.numTitleCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents bEdit As System.Windows.Forms.Button
    Friend WithEvents bSrc As System.Windows.Forms.Button
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ndMZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndMOZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndMOF As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ndGZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndGOZF As System.Windows.Forms.NumericUpDown
    Friend WithEvents ndGOF As System.Windows.Forms.NumericUpDown
    Friend WithEvents chZF As System.Windows.Forms.CheckBox
    Friend WithEvents chOZF As System.Windows.Forms.CheckBox
    Friend WithEvents chOF As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents numTitleCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
