<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSetDateGYP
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
        Me.Import_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBoxOdobreno = New System.Windows.Forms.GroupBox()
        Me.RatifChangeDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.lblUtvDateChange = New System.Windows.Forms.Label()
        Me.txtRatifProtokolChangeEdit = New DevExpress.XtraEditors.TextEdit()
        Me.lblChangeRatif = New System.Windows.Forms.Label()
        Me.lblUtvProtokolChange = New System.Windows.Forms.Label()
        Me.txtRatifProtokolEdit = New DevExpress.XtraEditors.TextEdit()
        Me.RatifDateEdit = New DevExpress.XtraEditors.DateEdit()
        Me.lblUtvProtokol = New System.Windows.Forms.Label()
        Me.lblUtvDate = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DateChangeUtvGYP = New DevExpress.XtraEditors.DateEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNumChangeUtvGYP = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumUtvGYP = New DevExpress.XtraEditors.TextEdit()
        Me.DateUtvGYP = New DevExpress.XtraEditors.DateEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxOdobreno.SuspendLayout()
        CType(Me.RatifChangeDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatifChangeDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRatifProtokolChangeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRatifProtokolEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatifDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatifDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DateChangeUtvGYP.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateChangeUtvGYP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumChangeUtvGYP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumUtvGYP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateUtvGYP.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateUtvGYP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Import_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(201, 223)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(259, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Import_Button
        '
        Me.Import_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Import_Button.Location = New System.Drawing.Point(3, 3)
        Me.Import_Button.Name = "Import_Button"
        Me.Import_Button.Size = New System.Drawing.Size(123, 23)
        Me.Import_Button.TabIndex = 2
        Me.Import_Button.Text = "Заполнить из плана"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(132, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(58, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(196, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(60, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'GroupBoxOdobreno
        '
        Me.GroupBoxOdobreno.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxOdobreno.Controls.Add(Me.RatifChangeDateEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvDateChange)
        Me.GroupBoxOdobreno.Controls.Add(Me.txtRatifProtokolChangeEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblChangeRatif)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvProtokolChange)
        Me.GroupBoxOdobreno.Controls.Add(Me.txtRatifProtokolEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.RatifDateEdit)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvProtokol)
        Me.GroupBoxOdobreno.Controls.Add(Me.lblUtvDate)
        Me.GroupBoxOdobreno.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBoxOdobreno.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxOdobreno.Name = "GroupBoxOdobreno"
        Me.GroupBoxOdobreno.Size = New System.Drawing.Size(457, 105)
        Me.GroupBoxOdobreno.TabIndex = 215
        Me.GroupBoxOdobreno.TabStop = False
        Me.GroupBoxOdobreno.Text = "План одобрен (для КУГ)"
        '
        'RatifChangeDateEdit
        '
        Me.RatifChangeDateEdit.EditValue = New Date(CType(0, Long))
        Me.RatifChangeDateEdit.Location = New System.Drawing.Point(329, 70)
        Me.RatifChangeDateEdit.Name = "RatifChangeDateEdit"
        Me.RatifChangeDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.RatifChangeDateEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RatifChangeDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RatifChangeDateEdit.Properties.Appearance.Options.UseBackColor = True
        Me.RatifChangeDateEdit.Properties.Appearance.Options.UseFont = True
        Me.RatifChangeDateEdit.Properties.AutoHeight = False
        Me.RatifChangeDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RatifChangeDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RatifChangeDateEdit.Size = New System.Drawing.Size(120, 23)
        Me.RatifChangeDateEdit.TabIndex = 260
        Me.RatifChangeDateEdit.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'lblUtvDateChange
        '
        Me.lblUtvDateChange.AutoSize = True
        Me.lblUtvDateChange.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.lblUtvDateChange.Location = New System.Drawing.Point(208, 73)
        Me.lblUtvDateChange.Name = "lblUtvDateChange"
        Me.lblUtvDateChange.Size = New System.Drawing.Size(104, 16)
        Me.lblUtvDateChange.TabIndex = 259
        Me.lblUtvDateChange.Text = "Дата изменения"
        '
        'txtRatifProtokolChangeEdit
        '
        Me.txtRatifProtokolChangeEdit.Location = New System.Drawing.Point(99, 70)
        Me.txtRatifProtokolChangeEdit.Name = "txtRatifProtokolChangeEdit"
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtRatifProtokolChangeEdit.Properties.Appearance.Options.UseFont = True
        Me.txtRatifProtokolChangeEdit.Properties.AutoHeight = False
        Me.txtRatifProtokolChangeEdit.Size = New System.Drawing.Size(100, 23)
        Me.txtRatifProtokolChangeEdit.TabIndex = 258
        '
        'lblChangeRatif
        '
        Me.lblChangeRatif.AutoSize = True
        Me.lblChangeRatif.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.lblChangeRatif.Location = New System.Drawing.Point(6, 49)
        Me.lblChangeRatif.Name = "lblChangeRatif"
        Me.lblChangeRatif.Size = New System.Drawing.Size(170, 16)
        Me.lblChangeRatif.TabIndex = 257
        Me.lblChangeRatif.Text = "с принятыми изменениями:"
        '
        'lblUtvProtokolChange
        '
        Me.lblUtvProtokolChange.AutoSize = True
        Me.lblUtvProtokolChange.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.lblUtvProtokolChange.Location = New System.Drawing.Point(6, 73)
        Me.lblUtvProtokolChange.Name = "lblUtvProtokolChange"
        Me.lblUtvProtokolChange.Size = New System.Drawing.Size(88, 16)
        Me.lblUtvProtokolChange.TabIndex = 256
        Me.lblUtvProtokolChange.Text = "№ протокола"
        '
        'txtRatifProtokolEdit
        '
        Me.txtRatifProtokolEdit.Location = New System.Drawing.Point(99, 22)
        Me.txtRatifProtokolEdit.Name = "txtRatifProtokolEdit"
        Me.txtRatifProtokolEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtRatifProtokolEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtRatifProtokolEdit.Properties.Appearance.Options.UseBackColor = True
        Me.txtRatifProtokolEdit.Properties.Appearance.Options.UseFont = True
        Me.txtRatifProtokolEdit.Properties.AutoHeight = False
        Me.txtRatifProtokolEdit.Size = New System.Drawing.Size(100, 23)
        Me.txtRatifProtokolEdit.TabIndex = 245
        '
        'RatifDateEdit
        '
        Me.RatifDateEdit.EditValue = New Date(CType(0, Long))
        Me.RatifDateEdit.Location = New System.Drawing.Point(329, 21)
        Me.RatifDateEdit.Name = "RatifDateEdit"
        Me.RatifDateEdit.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.RatifDateEdit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.RatifDateEdit.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RatifDateEdit.Properties.Appearance.Options.UseBackColor = True
        Me.RatifDateEdit.Properties.Appearance.Options.UseFont = True
        Me.RatifDateEdit.Properties.AutoHeight = False
        Me.RatifDateEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RatifDateEdit.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RatifDateEdit.Size = New System.Drawing.Size(120, 23)
        Me.RatifDateEdit.TabIndex = 244
        Me.RatifDateEdit.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'lblUtvProtokol
        '
        Me.lblUtvProtokol.AutoSize = True
        Me.lblUtvProtokol.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.lblUtvProtokol.Location = New System.Drawing.Point(6, 23)
        Me.lblUtvProtokol.Name = "lblUtvProtokol"
        Me.lblUtvProtokol.Size = New System.Drawing.Size(88, 16)
        Me.lblUtvProtokol.TabIndex = 20
        Me.lblUtvProtokol.Text = "№ протокола"
        '
        'lblUtvDate
        '
        Me.lblUtvDate.AutoSize = True
        Me.lblUtvDate.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.lblUtvDate.Location = New System.Drawing.Point(208, 23)
        Me.lblUtvDate.Name = "lblUtvDate"
        Me.lblUtvDate.Size = New System.Drawing.Size(102, 16)
        Me.lblUtvDate.TabIndex = 18
        Me.lblUtvDate.Text = "Дата протокола"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.DateChangeUtvGYP)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNumChangeUtvGYP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtNumUtvGYP)
        Me.GroupBox1.Controls.Add(Me.DateUtvGYP)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 114)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(457, 105)
        Me.GroupBox1.TabIndex = 216
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Утверждено и согласовано (для КУГ)"
        '
        'DateChangeUtvGYP
        '
        Me.DateChangeUtvGYP.EditValue = New Date(CType(0, Long))
        Me.DateChangeUtvGYP.Location = New System.Drawing.Point(329, 70)
        Me.DateChangeUtvGYP.Name = "DateChangeUtvGYP"
        Me.DateChangeUtvGYP.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.DateChangeUtvGYP.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.DateChangeUtvGYP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateChangeUtvGYP.Properties.Appearance.Options.UseBackColor = True
        Me.DateChangeUtvGYP.Properties.Appearance.Options.UseFont = True
        Me.DateChangeUtvGYP.Properties.AutoHeight = False
        Me.DateChangeUtvGYP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.DateChangeUtvGYP.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateChangeUtvGYP.Size = New System.Drawing.Size(120, 23)
        Me.DateChangeUtvGYP.TabIndex = 260
        Me.DateChangeUtvGYP.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(208, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 259
        Me.Label1.Text = "Дата изменения"
        '
        'txtNumChangeUtvGYP
        '
        Me.txtNumChangeUtvGYP.Location = New System.Drawing.Point(99, 70)
        Me.txtNumChangeUtvGYP.Name = "txtNumChangeUtvGYP"
        Me.txtNumChangeUtvGYP.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtNumChangeUtvGYP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtNumChangeUtvGYP.Properties.Appearance.Options.UseBackColor = True
        Me.txtNumChangeUtvGYP.Properties.Appearance.Options.UseFont = True
        Me.txtNumChangeUtvGYP.Properties.AutoHeight = False
        Me.txtNumChangeUtvGYP.Size = New System.Drawing.Size(100, 23)
        Me.txtNumChangeUtvGYP.TabIndex = 258
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 16)
        Me.Label2.TabIndex = 257
        Me.Label2.Text = "с принятыми изменениями:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(6, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 256
        Me.Label3.Text = "№ приказа"
        '
        'txtNumUtvGYP
        '
        Me.txtNumUtvGYP.Location = New System.Drawing.Point(99, 22)
        Me.txtNumUtvGYP.Name = "txtNumUtvGYP"
        Me.txtNumUtvGYP.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.txtNumUtvGYP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtNumUtvGYP.Properties.Appearance.Options.UseBackColor = True
        Me.txtNumUtvGYP.Properties.Appearance.Options.UseFont = True
        Me.txtNumUtvGYP.Properties.AutoHeight = False
        Me.txtNumUtvGYP.Size = New System.Drawing.Size(100, 23)
        Me.txtNumUtvGYP.TabIndex = 245
        '
        'DateUtvGYP
        '
        Me.DateUtvGYP.EditValue = New Date(CType(0, Long))
        Me.DateUtvGYP.Location = New System.Drawing.Point(329, 20)
        Me.DateUtvGYP.Name = "DateUtvGYP"
        Me.DateUtvGYP.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.DateUtvGYP.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.DateUtvGYP.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateUtvGYP.Properties.Appearance.Options.UseBackColor = True
        Me.DateUtvGYP.Properties.Appearance.Options.UseFont = True
        Me.DateUtvGYP.Properties.AutoHeight = False
        Me.DateUtvGYP.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.DateUtvGYP.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.DateUtvGYP.Size = New System.Drawing.Size(120, 23)
        Me.DateUtvGYP.TabIndex = 244
        Me.DateUtvGYP.ToolTip = "Чтобы очистить поле, нажмите CTRL+delete"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(6, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "№ приказа"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(208, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Дата утверждения"
        '
        'dlgSetDateGYP
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(464, 255)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxOdobreno)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSetDateGYP"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Даты утверждения КУГ"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxOdobreno.ResumeLayout(False)
        Me.GroupBoxOdobreno.PerformLayout()
        CType(Me.RatifChangeDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatifChangeDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRatifProtokolChangeEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRatifProtokolEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatifDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RatifDateEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DateChangeUtvGYP.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateChangeUtvGYP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumChangeUtvGYP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumUtvGYP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateUtvGYP.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateUtvGYP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBoxOdobreno As GroupBox
    Friend WithEvents RatifChangeDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblUtvDateChange As Label
    Friend WithEvents txtRatifProtokolChangeEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblChangeRatif As Label
    Friend WithEvents lblUtvProtokolChange As Label
    Friend WithEvents txtRatifProtokolEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RatifDateEdit As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblUtvProtokol As Label
    Friend WithEvents lblUtvDate As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents DateChangeUtvGYP As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNumChangeUtvGYP As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNumUtvGYP As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DateUtvGYP As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Import_Button As System.Windows.Forms.Button
End Class
