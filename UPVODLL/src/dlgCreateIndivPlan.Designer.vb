<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCreateIndivPlan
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
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkFixedDiscs = New DevExpress.XtraEditors.CheckEdit()
        Me.lblCourse = New System.Windows.Forms.Label()
        Me.lblImestr = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbImestr = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.numAllTrud = New System.Windows.Forms.NumericUpDown()
        Me.NumTrudInYear = New System.Windows.Forms.NumericUpDown()
        Me.cmbCourse = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.chkFixedDiscs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbImestr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAllTrud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTrudInYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCourse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(195, 148)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(195, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 4)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 28)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(101, 4)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 28)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkFixedDiscs, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCourse, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblImestr, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbImestr, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.numAllTrud, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.NumTrudInYear, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbCourse, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(387, 142)
        Me.TableLayoutPanel2.TabIndex = 26
        '
        'chkFixedDiscs
        '
        Me.chkFixedDiscs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkFixedDiscs.Location = New System.Drawing.Point(5, 117)
        Me.chkFixedDiscs.Margin = New System.Windows.Forms.Padding(5, 5, 3, 3)
        Me.chkFixedDiscs.Name = "chkFixedDiscs"
        Me.chkFixedDiscs.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.chkFixedDiscs.Properties.Appearance.Options.UseFont = True
        Me.chkFixedDiscs.Properties.Caption = "Закрепить дисциплины"
        Me.chkFixedDiscs.Size = New System.Drawing.Size(319, 22)
        Me.chkFixedDiscs.TabIndex = 26
        '
        'lblCourse
        '
        Me.lblCourse.AutoSize = True
        Me.lblCourse.Location = New System.Drawing.Point(4, 5)
        Me.lblCourse.Margin = New System.Windows.Forms.Padding(4, 5, 4, 0)
        Me.lblCourse.Name = "lblCourse"
        Me.lblCourse.Size = New System.Drawing.Size(162, 16)
        Me.lblCourse.TabIndex = 19
        Me.lblCourse.Text = "Курс начала обучения: "
        '
        'lblImestr
        '
        Me.lblImestr.AutoSize = True
        Me.lblImestr.Location = New System.Drawing.Point(4, 33)
        Me.lblImestr.Margin = New System.Windows.Forms.Padding(4, 5, 4, 0)
        Me.lblImestr.Name = "lblImestr"
        Me.lblImestr.Size = New System.Drawing.Size(187, 16)
        Me.lblImestr.TabIndex = 20
        Me.lblImestr.Text = "Семестр начала обучения: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 61)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(302, 16)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Трудоемкость ОПОП за весь срок обучения: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 89)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Трудоемкость в год: "
        '
        'cmbImestr
        '
        Me.cmbImestr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbImestr.EditValue = ""
        Me.cmbImestr.Location = New System.Drawing.Point(330, 31)
        Me.cmbImestr.Name = "cmbImestr"
        Me.cmbImestr.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmbImestr.Properties.Appearance.Options.UseFont = True
        Me.cmbImestr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbImestr.Properties.Items.AddRange(New Object() {"ДВ", "ДЭ"})
        Me.cmbImestr.Size = New System.Drawing.Size(54, 22)
        Me.cmbImestr.TabIndex = 27
        '
        'numAllTrud
        '
        Me.numAllTrud.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numAllTrud.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.numAllTrud.Location = New System.Drawing.Point(330, 59)
        Me.numAllTrud.Maximum = New Decimal(New Integer() {420, 0, 0, 0})
        Me.numAllTrud.Name = "numAllTrud"
        Me.numAllTrud.Size = New System.Drawing.Size(54, 22)
        Me.numAllTrud.TabIndex = 28
        Me.numAllTrud.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numAllTrud.Value = New Decimal(New Integer() {240, 0, 0, 0})
        '
        'NumTrudInYear
        '
        Me.NumTrudInYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumTrudInYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.NumTrudInYear.Location = New System.Drawing.Point(330, 87)
        Me.NumTrudInYear.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.NumTrudInYear.Name = "NumTrudInYear"
        Me.NumTrudInYear.Size = New System.Drawing.Size(54, 22)
        Me.NumTrudInYear.TabIndex = 29
        Me.NumTrudInYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumTrudInYear.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'cmbCourse
        '
        Me.cmbCourse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbCourse.EditValue = ""
        Me.cmbCourse.Location = New System.Drawing.Point(330, 3)
        Me.cmbCourse.Name = "cmbCourse"
        Me.cmbCourse.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmbCourse.Properties.Appearance.Options.UseFont = True
        Me.cmbCourse.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbCourse.Properties.Items.AddRange(New Object() {"ДВ", "ДЭ"})
        Me.cmbCourse.Size = New System.Drawing.Size(54, 22)
        Me.cmbCourse.TabIndex = 30
        '
        'dlgCreateIndivPlan
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(394, 192)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCreateIndivPlan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Создание ИУП"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.chkFixedDiscs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbImestr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAllTrud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTrudInYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCourse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkFixedDiscs As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblCourse As System.Windows.Forms.Label
    Friend WithEvents lblImestr As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbImestr As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents numAllTrud As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumTrudInYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbCourse As DevExpress.XtraEditors.ComboBoxEdit

End Class
