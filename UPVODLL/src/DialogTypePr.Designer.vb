<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogTypePr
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
        Me.pDisc = New System.Windows.Forms.Panel()
        Me.rbDisc = New System.Windows.Forms.RadioButton()
        Me.pCtrl = New System.Windows.Forms.Panel()
        Me.editCtrl = New DevExpress.XtraEditors.LookUpEdit()
        Me.rbCtrl = New System.Windows.Forms.RadioButton()
        Me.pPract = New System.Windows.Forms.Panel()
        Me.rbPract = New System.Windows.Forms.RadioButton()
        Me.editTypePr = New DevExpress.XtraEditors.LookUpEdit()
        Me.pButton = New System.Windows.Forms.Panel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pDisc.SuspendLayout()
        Me.pCtrl.SuspendLayout()
        CType(Me.editCtrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPract.SuspendLayout()
        CType(Me.editTypePr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pDisc, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pCtrl, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.pPract, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pButton, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(456, 153)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'pDisc
        '
        Me.pDisc.Controls.Add(Me.rbDisc)
        Me.pDisc.Location = New System.Drawing.Point(3, 3)
        Me.pDisc.Name = "pDisc"
        Me.pDisc.Size = New System.Drawing.Size(450, 25)
        Me.pDisc.TabIndex = 0
        '
        'rbDisc
        '
        Me.rbDisc.AutoSize = True
        Me.rbDisc.Checked = True
        Me.rbDisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDisc.Location = New System.Drawing.Point(3, 3)
        Me.rbDisc.Name = "rbDisc"
        Me.rbDisc.Size = New System.Drawing.Size(106, 20)
        Me.rbDisc.TabIndex = 4
        Me.rbDisc.TabStop = True
        Me.rbDisc.Text = "Дисциплина"
        Me.rbDisc.UseVisualStyleBackColor = True
        '
        'pCtrl
        '
        Me.pCtrl.Controls.Add(Me.editCtrl)
        Me.pCtrl.Controls.Add(Me.rbCtrl)
        Me.pCtrl.Location = New System.Drawing.Point(3, 89)
        Me.pCtrl.Name = "pCtrl"
        Me.pCtrl.Size = New System.Drawing.Size(450, 25)
        Me.pCtrl.TabIndex = 2
        '
        'editCtrl
        '
        Me.editCtrl.Enabled = False
        Me.editCtrl.Location = New System.Drawing.Point(166, 2)
        Me.editCtrl.Name = "editCtrl"
        Me.editCtrl.Properties.Appearance.BackColor = System.Drawing.Color.Honeydew
        Me.editCtrl.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.editCtrl.Properties.Appearance.Options.UseBackColor = True
        Me.editCtrl.Properties.Appearance.Options.UseFont = True
        Me.editCtrl.Properties.AppearanceDisabled.BackColor = System.Drawing.Color.Honeydew
        Me.editCtrl.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.editCtrl.Properties.AppearanceDisabled.Options.UseBackColor = True
        Me.editCtrl.Properties.AppearanceDisabled.Options.UseFont = True
        Me.editCtrl.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.editCtrl.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.editCtrl.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name")})
        Me.editCtrl.Properties.NullText = "Укажите семестр..."
        Me.editCtrl.Properties.ShowFooter = False
        Me.editCtrl.Properties.ShowHeader = False
        Me.editCtrl.Size = New System.Drawing.Size(281, 21)
        Me.editCtrl.TabIndex = 6
        '
        'rbCtrl
        '
        Me.rbCtrl.AutoSize = True
        Me.rbCtrl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbCtrl.Location = New System.Drawing.Point(3, 3)
        Me.rbCtrl.Name = "rbCtrl"
        Me.rbCtrl.Size = New System.Drawing.Size(157, 20)
        Me.rbCtrl.TabIndex = 5
        Me.rbCtrl.Text = "Экзамен по модулю"
        Me.rbCtrl.UseVisualStyleBackColor = True
        '
        'pPract
        '
        Me.pPract.Controls.Add(Me.rbPract)
        Me.pPract.Controls.Add(Me.editTypePr)
        Me.pPract.Location = New System.Drawing.Point(3, 34)
        Me.pPract.Name = "pPract"
        Me.pPract.Size = New System.Drawing.Size(450, 49)
        Me.pPract.TabIndex = 2
        '
        'rbPract
        '
        Me.rbPract.AutoSize = True
        Me.rbPract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbPract.Location = New System.Drawing.Point(3, 3)
        Me.rbPract.Name = "rbPract"
        Me.rbPract.Size = New System.Drawing.Size(378, 20)
        Me.rbPract.TabIndex = 3
        Me.rbPract.Text = "Практика. Укажите вид (или обозначение в Графике):"
        Me.rbPract.UseVisualStyleBackColor = True
        '
        'editTypePr
        '
        Me.editTypePr.Enabled = False
        Me.editTypePr.Location = New System.Drawing.Point(3, 25)
        Me.editTypePr.Name = "editTypePr"
        Me.editTypePr.Properties.Appearance.BackColor = System.Drawing.Color.Honeydew
        Me.editTypePr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.editTypePr.Properties.Appearance.Options.UseBackColor = True
        Me.editTypePr.Properties.Appearance.Options.UseFont = True
        Me.editTypePr.Properties.AppearanceDisabled.BackColor = System.Drawing.Color.Honeydew
        Me.editTypePr.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.editTypePr.Properties.AppearanceDisabled.Options.UseBackColor = True
        Me.editTypePr.Properties.AppearanceDisabled.Options.UseFont = True
        Me.editTypePr.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.editTypePr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.editTypePr.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", 80, "Name3")})
        Me.editTypePr.Properties.NullText = ""
        Me.editTypePr.Properties.ShowFooter = False
        Me.editTypePr.Properties.ShowHeader = False
        Me.editTypePr.Size = New System.Drawing.Size(444, 21)
        Me.editTypePr.TabIndex = 2
        '
        'pButton
        '
        Me.pButton.Controls.Add(Me.OK_Button)
        Me.pButton.Controls.Add(Me.Cancel_Button)
        Me.pButton.Location = New System.Drawing.Point(3, 120)
        Me.pButton.Name = "pButton"
        Me.pButton.Size = New System.Drawing.Size(450, 30)
        Me.pButton.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(307, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 24)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(380, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 24)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'DialogTypePr
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(456, 153)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogTypePr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Параметры добавляемого объекта"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pDisc.ResumeLayout(False)
        Me.pDisc.PerformLayout()
        Me.pCtrl.ResumeLayout(False)
        Me.pCtrl.PerformLayout()
        CType(Me.editCtrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pPract.ResumeLayout(False)
        Me.pPract.PerformLayout()
        CType(Me.editTypePr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents editTypePr As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents rbPract As System.Windows.Forms.RadioButton
    Friend WithEvents rbDisc As System.Windows.Forms.RadioButton
    Friend WithEvents pDisc As System.Windows.Forms.Panel
    Friend WithEvents pCtrl As System.Windows.Forms.Panel
    Friend WithEvents rbCtrl As System.Windows.Forms.RadioButton
    Friend WithEvents pPract As System.Windows.Forms.Panel
    Friend WithEvents pButton As System.Windows.Forms.Panel
    Friend WithEvents editCtrl As DevExpress.XtraEditors.LookUpEdit
End Class
