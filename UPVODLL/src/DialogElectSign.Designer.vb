<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogElectSign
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogElectSign))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblFIO = New DevExpress.XtraEditors.LabelControl()
        Me.txtFIO = New DevExpress.XtraEditors.TextEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtDateSign = New DevExpress.XtraEditors.DateEdit()
        Me.txtUPK = New DevExpress.XtraEditors.TextEdit()
        Me.txtDolgn = New DevExpress.XtraEditors.TextEdit()
        Me.lblUPK = New DevExpress.XtraEditors.LabelControl()
        Me.lblDateSign = New DevExpress.XtraEditors.LabelControl()
        Me.ldlDolgn = New DevExpress.XtraEditors.LabelControl()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtFIO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dtDateSign.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDateSign.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUPK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDolgn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.Save_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(199, 245)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(238, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Save_Button
        '
        Me.Save_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Save_Button.Location = New System.Drawing.Point(3, 3)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(73, 23)
        Me.Save_Button.TabIndex = 2
        Me.Save_Button.Text = "Сохранить"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(85, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(164, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'lblFIO
        '
        Me.lblFIO.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblFIO.Appearance.Options.UseFont = True
        Me.lblFIO.Location = New System.Drawing.Point(10, 25)
        Me.lblFIO.Name = "lblFIO"
        Me.lblFIO.Size = New System.Drawing.Size(99, 16)
        Me.lblFIO.TabIndex = 1
        Me.lblFIO.Text = "ФИО владельца:"
        '
        'txtFIO
        '
        Me.txtFIO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFIO.Location = New System.Drawing.Point(10, 47)
        Me.txtFIO.Name = "txtFIO"
        Me.txtFIO.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtFIO.Properties.Appearance.Options.UseFont = True
        Me.txtFIO.Size = New System.Drawing.Size(419, 22)
        Me.txtFIO.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dtDateSign)
        Me.GroupBox1.Controls.Add(Me.txtUPK)
        Me.GroupBox1.Controls.Add(Me.txtDolgn)
        Me.GroupBox1.Controls.Add(Me.lblUPK)
        Me.GroupBox1.Controls.Add(Me.lblDateSign)
        Me.GroupBox1.Controls.Add(Me.ldlDolgn)
        Me.GroupBox1.Controls.Add(Me.lblFIO)
        Me.GroupBox1.Controls.Add(Me.txtFIO)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(435, 233)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Информация о владельце:"
        '
        'dtDateSign
        '
        Me.dtDateSign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtDateSign.EditValue = New Date(2021, 12, 20, 13, 15, 26, 0)
        Me.dtDateSign.Location = New System.Drawing.Point(10, 147)
        Me.dtDateSign.Name = "dtDateSign"
        Me.dtDateSign.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.dtDateSign.Properties.Appearance.Options.UseFont = True
        Me.dtDateSign.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtDateSign.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtDateSign.Properties.DisplayFormat.FormatString = "dd.MM.yyyy HH.mm.ss"
        Me.dtDateSign.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtDateSign.Properties.EditFormat.FormatString = "dd.MM.yyyy HH.mm.ss"
        Me.dtDateSign.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtDateSign.Properties.Mask.EditMask = "dd.MM.yyyy HH.mm.ss"
        Me.dtDateSign.Size = New System.Drawing.Size(419, 22)
        Me.dtDateSign.TabIndex = 8
        '
        'txtUPK
        '
        Me.txtUPK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUPK.Location = New System.Drawing.Point(10, 197)
        Me.txtUPK.Name = "txtUPK"
        Me.txtUPK.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtUPK.Properties.Appearance.Options.UseFont = True
        Me.txtUPK.Size = New System.Drawing.Size(419, 22)
        Me.txtUPK.TabIndex = 7
        '
        'txtDolgn
        '
        Me.txtDolgn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDolgn.Location = New System.Drawing.Point(10, 97)
        Me.txtDolgn.Name = "txtDolgn"
        Me.txtDolgn.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtDolgn.Properties.Appearance.Options.UseFont = True
        Me.txtDolgn.Size = New System.Drawing.Size(419, 22)
        Me.txtDolgn.TabIndex = 6
        '
        'lblUPK
        '
        Me.lblUPK.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblUPK.Appearance.Options.UseFont = True
        Me.lblUPK.Location = New System.Drawing.Point(10, 175)
        Me.lblUPK.Name = "lblUPK"
        Me.lblUPK.Size = New System.Drawing.Size(193, 16)
        Me.lblUPK.TabIndex = 5
        Me.lblUPK.Text = "Уникальный программный ключ:"
        '
        'lblDateSign
        '
        Me.lblDateSign.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblDateSign.Appearance.Options.UseFont = True
        Me.lblDateSign.Location = New System.Drawing.Point(10, 125)
        Me.lblDateSign.Name = "lblDateSign"
        Me.lblDateSign.Size = New System.Drawing.Size(107, 16)
        Me.lblDateSign.TabIndex = 4
        Me.lblDateSign.Text = "Дата подписания:"
        '
        'ldlDolgn
        '
        Me.ldlDolgn.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ldlDolgn.Appearance.Options.UseFont = True
        Me.ldlDolgn.Location = New System.Drawing.Point(10, 75)
        Me.ldlDolgn.Name = "ldlDolgn"
        Me.ldlDolgn.Size = New System.Drawing.Size(71, 16)
        Me.ldlDolgn.TabIndex = 3
        Me.ldlDolgn.Text = "Должность:"
        '
        'DialogElectSign
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(443, 279)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogElectSign"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Формирование простой электронной подписи"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.txtFIO.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dtDateSign.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDateSign.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUPK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDolgn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblFIO As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFIO As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtDateSign As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtUPK As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtDolgn As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblUPK As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDateSign As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ldlDolgn As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Save_Button As System.Windows.Forms.Button

End Class
