<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogNewModul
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
        Me.components = New System.ComponentModel.Container()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNameMod = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LookUpEditElectBlock = New DevExpress.XtraEditors.LookUpEdit()
        Me.СтрокиПланаУровень1BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPlanMod = New UPVODLL.DSPlanMod()
        Me.rbElectModInBlock = New System.Windows.Forms.RadioButton()
        Me.rbElectMod = New System.Windows.Forms.RadioButton()
        Me.rbVariateMod = New System.Windows.Forms.RadioButton()
        Me.rbBaseMod = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LookUpEditBlock = New DevExpress.XtraEditors.LookUpEdit()
        Me.ПланыЦиклыBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkNullBlockMod = New DevExpress.XtraEditors.CheckEdit()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.numCount = New System.Windows.Forms.NumericUpDown()
        Me.chkForVD = New DevExpress.XtraEditors.CheckEdit()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.LookUpEditElectBlock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.СтрокиПланаУровень1BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSPlanMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditBlock.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ПланыЦиклыBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNullBlockMod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkForVD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(220, 369)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(293, 369)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Название модуля:"
        '
        'txtNameMod
        '
        Me.txtNameMod.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNameMod.Location = New System.Drawing.Point(10, 29)
        Me.txtNameMod.Multiline = True
        Me.txtNameMod.Name = "txtNameMod"
        Me.txtNameMod.Size = New System.Drawing.Size(350, 41)
        Me.txtNameMod.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LookUpEditElectBlock)
        Me.GroupBox2.Controls.Add(Me.rbElectModInBlock)
        Me.GroupBox2.Controls.Add(Me.rbElectMod)
        Me.GroupBox2.Controls.Add(Me.rbVariateMod)
        Me.GroupBox2.Controls.Add(Me.rbBaseMod)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 153)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Тип модуля"
        '
        'LookUpEditElectBlock
        '
        Me.LookUpEditElectBlock.Enabled = False
        Me.LookUpEditElectBlock.Location = New System.Drawing.Point(6, 125)
        Me.LookUpEditElectBlock.Name = "LookUpEditElectBlock"
        Me.LookUpEditElectBlock.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditElectBlock.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditElectBlock.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditElectBlock.Properties.AppearanceDisabled.Options.UseFont = True
        Me.LookUpEditElectBlock.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditElectBlock.Properties.AppearanceDropDown.Options.UseFont = True
        Me.LookUpEditElectBlock.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditElectBlock.Properties.AppearanceFocused.Options.UseFont = True
        Me.LookUpEditElectBlock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditElectBlock.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ДисциплинаКод", "Index", 50, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Дисциплина", "Name", 200, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditElectBlock.Properties.DataSource = Me.СтрокиПланаУровень1BindingSource
        Me.LookUpEditElectBlock.Properties.DisplayMember = "Name"
        Me.LookUpEditElectBlock.Properties.NullText = "[Выбрать модуль]"
        Me.LookUpEditElectBlock.Properties.PopupWidth = 250
        Me.LookUpEditElectBlock.Properties.ShowHeader = False
        Me.LookUpEditElectBlock.Properties.ValueMember = "ID"
        Me.LookUpEditElectBlock.Size = New System.Drawing.Size(338, 22)
        Me.LookUpEditElectBlock.TabIndex = 13
        '
        'СтрокиПланаУровень1BindingSource
        '
        Me.СтрокиПланаУровень1BindingSource.DataMember = "СтрокиПлана_Уровень1"
        Me.СтрокиПланаУровень1BindingSource.DataSource = Me.DSPlanMod
        '
        'DSPlanMod
        '
        Me.DSPlanMod.DataSetName = "DSPlanMod"
        Me.DSPlanMod.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'rbElectModInBlock
        '
        Me.rbElectModInBlock.AutoSize = True
        Me.rbElectModInBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbElectModInBlock.Location = New System.Drawing.Point(6, 99)
        Me.rbElectModInBlock.Name = "rbElectModInBlock"
        Me.rbElectModInBlock.Size = New System.Drawing.Size(283, 20)
        Me.rbElectModInBlock.TabIndex = 12
        Me.rbElectModInBlock.Text = "модуль по выбору в элективном блоке:"
        Me.rbElectModInBlock.UseVisualStyleBackColor = True
        '
        'rbElectMod
        '
        Me.rbElectMod.AutoSize = True
        Me.rbElectMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbElectMod.Location = New System.Drawing.Point(6, 73)
        Me.rbElectMod.Name = "rbElectMod"
        Me.rbElectMod.Size = New System.Drawing.Size(197, 20)
        Me.rbElectMod.TabIndex = 3
        Me.rbElectMod.Text = "модуль по выбору (новый)"
        Me.rbElectMod.UseVisualStyleBackColor = True
        '
        'rbVariateMod
        '
        Me.rbVariateMod.AutoSize = True
        Me.rbVariateMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbVariateMod.Location = New System.Drawing.Point(6, 47)
        Me.rbVariateMod.Name = "rbVariateMod"
        Me.rbVariateMod.Size = New System.Drawing.Size(219, 20)
        Me.rbVariateMod.TabIndex = 1
        Me.rbVariateMod.Text = "вариативный (обязательный)"
        Me.rbVariateMod.UseVisualStyleBackColor = True
        '
        'rbBaseMod
        '
        Me.rbBaseMod.AutoSize = True
        Me.rbBaseMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbBaseMod.Location = New System.Drawing.Point(6, 21)
        Me.rbBaseMod.Name = "rbBaseMod"
        Me.rbBaseMod.Size = New System.Drawing.Size(83, 20)
        Me.rbBaseMod.TabIndex = 0
        Me.rbBaseMod.Text = "базовый"
        Me.rbBaseMod.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(307, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Блок, в котором будет создан новый модуль:"
        '
        'LookUpEditBlock
        '
        Me.LookUpEditBlock.Location = New System.Drawing.Point(9, 156)
        Me.LookUpEditBlock.Name = "LookUpEditBlock"
        Me.LookUpEditBlock.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditBlock.Properties.Appearance.Options.UseFont = True
        Me.LookUpEditBlock.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditBlock.Properties.AppearanceDisabled.Options.UseFont = True
        Me.LookUpEditBlock.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditBlock.Properties.AppearanceDropDown.Options.UseFont = True
        Me.LookUpEditBlock.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LookUpEditBlock.Properties.AppearanceFocused.Options.UseFont = True
        Me.LookUpEditBlock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlock.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодПлана", "Код Плана", 71, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ТипБлока", "Тип Блока", 71, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ТипОбъекта", "Тип Объектов", 92, DevExpress.Utils.FormatType.Numeric, "", False, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Физкультура", "Физкультура", 85, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Факультативы", "Факультативы", 95, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Идентификатор", "Индекс", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Цикл", "Наименование", 96, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditBlock.Properties.NullText = "[Выбрать блок]"
        Me.LookUpEditBlock.Properties.ShowFooter = False
        Me.LookUpEditBlock.Properties.ShowHeader = False
        Me.LookUpEditBlock.Properties.ValueMember = "Код"
        Me.LookUpEditBlock.Size = New System.Drawing.Size(351, 22)
        Me.LookUpEditBlock.TabIndex = 12
        '
        'ПланыЦиклыBindingSource
        '
        Me.ПланыЦиклыBindingSource.DataSource = Me.DSPlanMod
        Me.ПланыЦиклыBindingSource.Position = 0
        '
        'chkNullBlockMod
        '
        Me.chkNullBlockMod.Location = New System.Drawing.Point(10, 76)
        Me.chkNullBlockMod.Name = "chkNullBlockMod"
        Me.chkNullBlockMod.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkNullBlockMod.Properties.Appearance.Options.UseFont = True
        Me.chkNullBlockMod.Properties.Caption = "Комплексный"
        Me.chkNullBlockMod.Size = New System.Drawing.Size(350, 20)
        Me.chkNullBlockMod.TabIndex = 13
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(12, 342)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(190, 13)
        Me.lblCount.TabIndex = 17
        Me.lblCount.Text = "Количество создаваемых модулей: "
        '
        'numCount
        '
        Me.numCount.Location = New System.Drawing.Point(293, 340)
        Me.numCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCount.Name = "numCount"
        Me.numCount.Size = New System.Drawing.Size(67, 20)
        Me.numCount.TabIndex = 16
        Me.numCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkForVD
        '
        Me.chkForVD.Location = New System.Drawing.Point(29, 100)
        Me.chkForVD.Name = "chkForVD"
        Me.chkForVD.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkForVD.Properties.Appearance.Options.UseFont = True
        Me.chkForVD.Properties.Caption = "для выбранных видов деятельности"
        Me.chkForVD.Size = New System.Drawing.Size(331, 20)
        Me.chkForVD.TabIndex = 18
        Me.chkForVD.ToolTip = "Позволяет создать по профессиональному модулю на каждый вид деятельности, выбран" & _
    "ный на титульном листе"
        '
        'lblLine
        '
        Me.lblLine.AutoSize = True
        Me.lblLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblLine.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblLine.Location = New System.Drawing.Point(10, 91)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(24, 25)
        Me.lblLine.TabIndex = 19
        Me.lblLine.Text = "L"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Location = New System.Drawing.Point(284, 98)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(15, 15)
        Me.lblInfo.TabIndex = 20
        Me.lblInfo.Text = "?"
        Me.ToolTip1.SetToolTip(Me.lblInfo, "Позволяет создать по профессиональному модулю на каждый вид деятельности, выбранн" & _
        "ый на титульном листе")
        '
        'DialogNewModul
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(368, 398)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.chkForVD)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.numCount)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.chkNullBlockMod)
        Me.Controls.Add(Me.LookUpEditBlock)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txtNameMod)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblLine)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogNewModul"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Создать новый модуль"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.LookUpEditElectBlock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.СтрокиПланаУровень1BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSPlanMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditBlock.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПланыЦиклыBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNullBlockMod.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkForVD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNameMod As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbElectMod As System.Windows.Forms.RadioButton
    Friend WithEvents rbVariateMod As System.Windows.Forms.RadioButton
    Friend WithEvents rbBaseMod As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LookUpEditBlock As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents СтрокиПланаУровень1BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DSPlanMod As UPVODLL.DSPlanMod
    Friend WithEvents ПланыЦиклыBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents chkNullBlockMod As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LookUpEditElectBlock As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents rbElectModInBlock As System.Windows.Forms.RadioButton
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents numCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkForVD As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
