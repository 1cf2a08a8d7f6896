<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogProfilSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogProfilSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtNotEqual = New System.Windows.Forms.RadioButton()
        Me.rbtEqual = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtNotEqualSings = New System.Windows.Forms.RadioButton()
        Me.rbtEqualSings = New System.Windows.Forms.RadioButton()
        Me.chkUpdIndex = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbtNotEqualGIA = New System.Windows.Forms.RadioButton()
        Me.rbtEqualGIA = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbNotEqualPS = New System.Windows.Forms.RadioButton()
        Me.rbEqualPS = New System.Windows.Forms.RadioButton()
        Me.chkRandomOrderInProfil = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(220, 412)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtNotEqual)
        Me.GroupBox1.Controls.Add(Me.rbtEqual)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(378, 72)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Реализация компетенций в плане базовыми составляющими:"
        '
        'rbtNotEqual
        '
        Me.rbtNotEqual.AutoSize = True
        Me.rbtNotEqual.Location = New System.Drawing.Point(9, 45)
        Me.rbtNotEqual.Name = "rbtNotEqual"
        Me.rbtNotEqual.Size = New System.Drawing.Size(207, 18)
        Me.rbtNotEqual.TabIndex = 1
        Me.rbtNotEqual.Text = "Компетенции могут отличаться"
        Me.rbtNotEqual.UseVisualStyleBackColor = True
        '
        'rbtEqual
        '
        Me.rbtEqual.AutoSize = True
        Me.rbtEqual.Checked = True
        Me.rbtEqual.Location = New System.Drawing.Point(9, 21)
        Me.rbtEqual.Name = "rbtEqual"
        Me.rbtEqual.Size = New System.Drawing.Size(169, 18)
        Me.rbtEqual.TabIndex = 0
        Me.rbtEqual.TabStop = True
        Me.rbtEqual.Text = "Идентична по профилям"
        Me.rbtEqual.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtNotEqualSings)
        Me.GroupBox2.Controls.Add(Me.rbtEqualSings)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(378, 71)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Согласование должностными лицами:"
        '
        'rbtNotEqualSings
        '
        Me.rbtNotEqualSings.AutoSize = True
        Me.rbtNotEqualSings.Location = New System.Drawing.Point(9, 45)
        Me.rbtNotEqualSings.Name = "rbtNotEqualSings"
        Me.rbtNotEqualSings.Size = New System.Drawing.Size(137, 18)
        Me.rbtNotEqualSings.TabIndex = 1
        Me.rbtNotEqualSings.Text = "Может отличаться "
        Me.rbtNotEqualSings.UseVisualStyleBackColor = True
        '
        'rbtEqualSings
        '
        Me.rbtEqualSings.AutoSize = True
        Me.rbtEqualSings.Checked = True
        Me.rbtEqualSings.Location = New System.Drawing.Point(9, 21)
        Me.rbtEqualSings.Name = "rbtEqualSings"
        Me.rbtEqualSings.Size = New System.Drawing.Size(170, 18)
        Me.rbtEqualSings.TabIndex = 0
        Me.rbtEqualSings.TabStop = True
        Me.rbtEqualSings.Text = "Идентично по профилям"
        Me.rbtEqualSings.UseVisualStyleBackColor = True
        '
        'chkUpdIndex
        '
        Me.chkUpdIndex.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkUpdIndex.Location = New System.Drawing.Point(6, 306)
        Me.chkUpdIndex.Name = "chkUpdIndex"
        Me.chkUpdIndex.Size = New System.Drawing.Size(357, 47)
        Me.chkUpdIndex.TabIndex = 7
        Me.chkUpdIndex.Text = "Принудительно использовать последовательную нумерацию дисциплин в рамках каждого " & _
    "профиля (использовать при нарушении индексации дисциплин)"
        Me.chkUpdIndex.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtNotEqualGIA)
        Me.GroupBox3.Controls.Add(Me.rbtEqualGIA)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 75)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(378, 71)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Реализация ГИА"
        '
        'rbtNotEqualGIA
        '
        Me.rbtNotEqualGIA.AutoSize = True
        Me.rbtNotEqualGIA.Location = New System.Drawing.Point(9, 45)
        Me.rbtNotEqualGIA.Name = "rbtNotEqualGIA"
        Me.rbtNotEqualGIA.Size = New System.Drawing.Size(137, 18)
        Me.rbtNotEqualGIA.TabIndex = 1
        Me.rbtNotEqualGIA.Text = "Может отличаться "
        Me.rbtNotEqualGIA.UseVisualStyleBackColor = True
        '
        'rbtEqualGIA
        '
        Me.rbtEqualGIA.AutoSize = True
        Me.rbtEqualGIA.Checked = True
        Me.rbtEqualGIA.Location = New System.Drawing.Point(9, 21)
        Me.rbtEqualGIA.Name = "rbtEqualGIA"
        Me.rbtEqualGIA.Size = New System.Drawing.Size(170, 18)
        Me.rbtEqualGIA.TabIndex = 0
        Me.rbtEqualGIA.TabStop = True
        Me.rbtEqualGIA.Text = "Идентично по профилям"
        Me.rbtEqualGIA.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbNotEqualPS)
        Me.GroupBox4.Controls.Add(Me.rbEqualPS)
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(0, 229)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(378, 71)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Набор профессиональных стандартов:"
        '
        'rbNotEqualPS
        '
        Me.rbNotEqualPS.AutoSize = True
        Me.rbNotEqualPS.Location = New System.Drawing.Point(9, 45)
        Me.rbNotEqualPS.Name = "rbNotEqualPS"
        Me.rbNotEqualPS.Size = New System.Drawing.Size(137, 18)
        Me.rbNotEqualPS.TabIndex = 1
        Me.rbNotEqualPS.Text = "Может отличаться "
        Me.rbNotEqualPS.UseVisualStyleBackColor = True
        '
        'rbEqualPS
        '
        Me.rbEqualPS.AutoSize = True
        Me.rbEqualPS.Checked = True
        Me.rbEqualPS.Location = New System.Drawing.Point(9, 21)
        Me.rbEqualPS.Name = "rbEqualPS"
        Me.rbEqualPS.Size = New System.Drawing.Size(170, 18)
        Me.rbEqualPS.TabIndex = 0
        Me.rbEqualPS.TabStop = True
        Me.rbEqualPS.Text = "Идентичен по профилям"
        Me.rbEqualPS.UseVisualStyleBackColor = True
        '
        'chkRandomOrderInProfil
        '
        Me.chkRandomOrderInProfil.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkRandomOrderInProfil.Location = New System.Drawing.Point(6, 359)
        Me.chkRandomOrderInProfil.Name = "chkRandomOrderInProfil"
        Me.chkRandomOrderInProfil.Size = New System.Drawing.Size(357, 38)
        Me.chkRandomOrderInProfil.TabIndex = 8
        Me.chkRandomOrderInProfil.Text = "Произвольный порядок следования дисциплин/модулей/практик в рамках профиля"
        Me.chkRandomOrderInProfil.UseVisualStyleBackColor = True
        '
        'DialogProfilSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(378, 453)
        Me.Controls.Add(Me.chkRandomOrderInProfil)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkUpdIndex)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogProfilSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Настройка  по профилям"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNotEqual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEqual As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNotEqualSings As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEqualSings As System.Windows.Forms.RadioButton
    Friend WithEvents chkUpdIndex As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNotEqualGIA As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEqualGIA As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNotEqualPS As System.Windows.Forms.RadioButton
    Friend WithEvents rbEqualPS As System.Windows.Forms.RadioButton
    Friend WithEvents chkRandomOrderInProfil As System.Windows.Forms.CheckBox

End Class
