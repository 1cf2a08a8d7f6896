<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogDiplomSettings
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblGAKComissios = New System.Windows.Forms.Label()
        Me.GroupBoxGAK = New System.Windows.Forms.GroupBox()
        Me.GroupBoxGEK = New System.Windows.Forms.GroupBox()
        Me.lblGEKComissios = New System.Windows.Forms.Label()
        Me.GroupBoxVex = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numGEK_VKR = New System.Windows.Forms.NumericUpDown()
        Me.numGEK_GOS = New System.Windows.Forms.NumericUpDown()
        Me.numGEK_VEx = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxGAK.SuspendLayout()
        Me.GroupBoxGEK.SuspendLayout()
        Me.GroupBoxVex.SuspendLayout()
        CType(Me.numGEK_VKR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGEK_GOS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGEK_VEx, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(245, 180)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lblGAKComissios
        '
        Me.lblGAKComissios.AutoSize = True
        Me.lblGAKComissios.BackColor = System.Drawing.Color.Transparent
        Me.lblGAKComissios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblGAKComissios.ForeColor = System.Drawing.Color.Black
        Me.lblGAKComissios.Location = New System.Drawing.Point(65, 18)
        Me.lblGAKComissios.Name = "lblGAKComissios"
        Me.lblGAKComissios.Size = New System.Drawing.Size(160, 15)
        Me.lblGAKComissios.TabIndex = 19
        Me.lblGAKComissios.Text = "Количество комиссий ГЭК"
        '
        'GroupBoxGAK
        '
        Me.GroupBoxGAK.Controls.Add(Me.numGEK_VKR)
        Me.GroupBoxGAK.Controls.Add(Me.lblGAKComissios)
        Me.GroupBoxGAK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxGAK.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxGAK.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxGAK.Name = "GroupBoxGAK"
        Me.GroupBoxGAK.Size = New System.Drawing.Size(379, 49)
        Me.GroupBoxGAK.TabIndex = 21
        Me.GroupBoxGAK.TabStop = False
        Me.GroupBoxGAK.Text = "ВКР"
        '
        'GroupBoxGEK
        '
        Me.GroupBoxGEK.Controls.Add(Me.numGEK_GOS)
        Me.GroupBoxGEK.Controls.Add(Me.lblGEKComissios)
        Me.GroupBoxGEK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxGEK.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxGEK.Location = New System.Drawing.Point(12, 67)
        Me.GroupBoxGEK.Name = "GroupBoxGEK"
        Me.GroupBoxGEK.Size = New System.Drawing.Size(379, 49)
        Me.GroupBoxGEK.TabIndex = 22
        Me.GroupBoxGEK.TabStop = False
        Me.GroupBoxGEK.Text = "ГОС"
        '
        'lblGEKComissios
        '
        Me.lblGEKComissios.AutoSize = True
        Me.lblGEKComissios.BackColor = System.Drawing.Color.Transparent
        Me.lblGEKComissios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblGEKComissios.ForeColor = System.Drawing.Color.Black
        Me.lblGEKComissios.Location = New System.Drawing.Point(65, 18)
        Me.lblGEKComissios.Name = "lblGEKComissios"
        Me.lblGEKComissios.Size = New System.Drawing.Size(160, 15)
        Me.lblGEKComissios.TabIndex = 19
        Me.lblGEKComissios.Text = "Количество комиссий ГЭК"
        '
        'GroupBoxVex
        '
        Me.GroupBoxVex.Controls.Add(Me.numGEK_VEx)
        Me.GroupBoxVex.Controls.Add(Me.Label1)
        Me.GroupBoxVex.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxVex.ForeColor = System.Drawing.Color.Navy
        Me.GroupBoxVex.Location = New System.Drawing.Point(12, 122)
        Me.GroupBoxVex.Name = "GroupBoxVex"
        Me.GroupBoxVex.Size = New System.Drawing.Size(379, 49)
        Me.GroupBoxVex.TabIndex = 23
        Me.GroupBoxVex.TabStop = False
        Me.GroupBoxVex.Text = "Экзамены"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(65, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 15)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Количество комиссий ГЭК"
        '
        'numGEK_VKR
        '
        Me.numGEK_VKR.Location = New System.Drawing.Point(243, 16)
        Me.numGEK_VKR.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numGEK_VKR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numGEK_VKR.Name = "numGEK_VKR"
        Me.numGEK_VKR.Size = New System.Drawing.Size(60, 22)
        Me.numGEK_VKR.TabIndex = 20
        Me.numGEK_VKR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numGEK_GOS
        '
        Me.numGEK_GOS.Location = New System.Drawing.Point(243, 16)
        Me.numGEK_GOS.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numGEK_GOS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numGEK_GOS.Name = "numGEK_GOS"
        Me.numGEK_GOS.Size = New System.Drawing.Size(60, 22)
        Me.numGEK_GOS.TabIndex = 21
        Me.numGEK_GOS.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numGEK_VEx
        '
        Me.numGEK_VEx.Location = New System.Drawing.Point(243, 16)
        Me.numGEK_VEx.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numGEK_VEx.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numGEK_VEx.Name = "numGEK_VEx"
        Me.numGEK_VEx.Size = New System.Drawing.Size(60, 22)
        Me.numGEK_VEx.TabIndex = 22
        Me.numGEK_VEx.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DialogDiplomSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(402, 212)
        Me.Controls.Add(Me.GroupBoxVex)
        Me.Controls.Add(Me.GroupBoxGEK)
        Me.Controls.Add(Me.GroupBoxGAK)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogDiplomSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ИГА (параметры)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxGAK.ResumeLayout(False)
        Me.GroupBoxGAK.PerformLayout()
        Me.GroupBoxGEK.ResumeLayout(False)
        Me.GroupBoxGEK.PerformLayout()
        Me.GroupBoxVex.ResumeLayout(False)
        Me.GroupBoxVex.PerformLayout()
        CType(Me.numGEK_VKR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGEK_GOS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGEK_VEx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblGAKComissios As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGAK As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxGEK As System.Windows.Forms.GroupBox
    Friend WithEvents lblGEKComissios As System.Windows.Forms.Label
    Friend WithEvents GroupBoxVex As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numGEK_VKR As System.Windows.Forms.NumericUpDown
    Friend WithEvents numGEK_GOS As System.Windows.Forms.NumericUpDown
    Friend WithEvents numGEK_VEx As System.Windows.Forms.NumericUpDown

End Class
