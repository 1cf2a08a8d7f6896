<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogNewAltBlock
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbBlockAltComplexMod = New System.Windows.Forms.RadioButton()
        Me.LookUpEditBlockB = New DevExpress.XtraEditors.LookUpEdit()
        Me.ПланыЦиклыBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.rbAltBlockInBaseBlock = New System.Windows.Forms.RadioButton()
        Me.chkMultiSelectEdit = New DevExpress.XtraEditors.CheckEdit()
        Me.LookUpEditModulesVar = New DevExpress.XtraEditors.LookUpEdit()
        Me.rbBlockAltCtrlInMod = New System.Windows.Forms.RadioButton()
        Me.LookUpEditModulesPr = New DevExpress.XtraEditors.LookUpEdit()
        Me.rbBlockAltPrInMod = New System.Windows.Forms.RadioButton()
        Me.LookUpEditBlock = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEditModuls = New DevExpress.XtraEditors.LookUpEdit()
        Me.rbBlockAltDiscInMod = New System.Windows.Forms.RadioButton()
        Me.rbAltBlockInVariateBlock = New System.Windows.Forms.RadioButton()
        Me.СтрокиПланаУровень1BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPlanModBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPlanMod = New UPVODLL.DSPlanMod()
        Me.numCountBlocks = New System.Windows.Forms.NumericUpDown()
        Me.lblCountBlocks = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout
        Me.GroupBox1.SuspendLayout
        CType(Me.LookUpEditBlockB.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ПланыЦиклыBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.chkMultiSelectEdit.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LookUpEditModulesVar.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LookUpEditModulesPr.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LookUpEditBlock.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LookUpEditModuls.Properties,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.СтрокиПланаУровень1BindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DSPlanModBindingSource,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DSPlanMod,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.numCountBlocks,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(256, 407)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblCountBlocks)
        Me.GroupBox1.Controls.Add(Me.numCountBlocks)
        Me.GroupBox1.Controls.Add(Me.rbBlockAltComplexMod)
        Me.GroupBox1.Controls.Add(Me.LookUpEditBlockB)
        Me.GroupBox1.Controls.Add(Me.rbAltBlockInBaseBlock)
        Me.GroupBox1.Controls.Add(Me.chkMultiSelectEdit)
        Me.GroupBox1.Controls.Add(Me.LookUpEditModulesVar)
        Me.GroupBox1.Controls.Add(Me.rbBlockAltCtrlInMod)
        Me.GroupBox1.Controls.Add(Me.LookUpEditModulesPr)
        Me.GroupBox1.Controls.Add(Me.rbBlockAltPrInMod)
        Me.GroupBox1.Controls.Add(Me.LookUpEditBlock)
        Me.GroupBox1.Controls.Add(Me.LookUpEditModuls)
        Me.GroupBox1.Controls.Add(Me.rbBlockAltDiscInMod)
        Me.GroupBox1.Controls.Add(Me.rbAltBlockInVariateBlock)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(405, 399)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = false
        '
        'rbBlockAltComplexMod
        '
        Me.rbBlockAltComplexMod.Location = New System.Drawing.Point(6, 303)
        Me.rbBlockAltComplexMod.Name = "rbBlockAltComplexMod"
        Me.rbBlockAltComplexMod.Size = New System.Drawing.Size(393, 23)
        Me.rbBlockAltComplexMod.TabIndex = 12
        Me.rbBlockAltComplexMod.Text = "Блок комплексных модулей по выбору"
        Me.rbBlockAltComplexMod.UseVisualStyleBackColor = true
        '
        'LookUpEditBlockB
        '
        Me.LookUpEditBlockB.Location = New System.Drawing.Point(23, 115)
        Me.LookUpEditBlockB.Name = "LookUpEditBlockB"
        Me.LookUpEditBlockB.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlockB.Properties.Appearance.Options.UseFont = true
        Me.LookUpEditBlockB.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlockB.Properties.AppearanceDisabled.Options.UseFont = true
        Me.LookUpEditBlockB.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlockB.Properties.AppearanceDropDown.Options.UseFont = true
        Me.LookUpEditBlockB.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlockB.Properties.AppearanceFocused.Options.UseFont = true
        Me.LookUpEditBlockB.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlockB.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Идентификатор", "Индекс", 35, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Цикл", "Наименование", 120, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditBlockB.Properties.DataSource = Me.ПланыЦиклыBindingSource
        Me.LookUpEditBlockB.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditBlockB.Properties.NullText = "[Выбрать блок]"
        Me.LookUpEditBlockB.Properties.ShowFooter = false
        Me.LookUpEditBlockB.Properties.ShowHeader = false
        Me.LookUpEditBlockB.Properties.ValueMember = "Код"
        Me.LookUpEditBlockB.Size = New System.Drawing.Size(373, 22)
        Me.LookUpEditBlockB.TabIndex = 5
        '
        'rbAltBlockInBaseBlock
        '
        Me.rbAltBlockInBaseBlock.Location = New System.Drawing.Point(6, 77)
        Me.rbAltBlockInBaseBlock.Name = "rbAltBlockInBaseBlock"
        Me.rbAltBlockInBaseBlock.Size = New System.Drawing.Size(386, 36)
        Me.rbAltBlockInBaseBlock.TabIndex = 4
        Me.rbAltBlockInBaseBlock.Text = "Блок дисциплин/практик по выбору в блоке/ невариативной части блока:"
        Me.rbAltBlockInBaseBlock.UseVisualStyleBackColor = true
        '
        'chkMultiSelectEdit
        '
        Me.chkMultiSelectEdit.Location = New System.Drawing.Point(6, 330)
        Me.chkMultiSelectEdit.Name = "chkMultiSelectEdit"
        Me.chkMultiSelectEdit.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.chkMultiSelectEdit.Properties.Appearance.Options.UseFont = true
        Me.chkMultiSelectEdit.Properties.Appearance.Options.UseTextOptions = true
        Me.chkMultiSelectEdit.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.chkMultiSelectEdit.Properties.Caption = "Мультивыборный  (с возможностью выбора любого количества составляющих блока)"
        Me.chkMultiSelectEdit.Size = New System.Drawing.Size(390, 36)
        Me.chkMultiSelectEdit.TabIndex = 13
        '
        'LookUpEditModulesVar
        '
        Me.LookUpEditModulesVar.Location = New System.Drawing.Point(22, 273)
        Me.LookUpEditModulesVar.Name = "LookUpEditModulesVar"
        Me.LookUpEditModulesVar.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesVar.Properties.Appearance.Options.UseFont = true
        Me.LookUpEditModulesVar.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesVar.Properties.AppearanceDisabled.Options.UseFont = true
        Me.LookUpEditModulesVar.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesVar.Properties.AppearanceDropDown.Options.UseFont = true
        Me.LookUpEditModulesVar.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesVar.Properties.AppearanceFocused.Options.UseFont = true
        Me.LookUpEditModulesVar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditModulesVar.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "ID", 34, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодАктивногоООП", "ID Profil", 48, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("УровеньВложения", "Level Num", 59, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Дисциплина", "Name", 37, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditModulesVar.Properties.NullText = "[Выбрать модуль]"
        Me.LookUpEditModulesVar.Properties.ShowFooter = false
        Me.LookUpEditModulesVar.Properties.ShowHeader = false
        Me.LookUpEditModulesVar.Size = New System.Drawing.Size(374, 22)
        Me.LookUpEditModulesVar.TabIndex = 11
        '
        'rbBlockAltCtrlInMod
        '
        Me.rbBlockAltCtrlInMod.Location = New System.Drawing.Point(6, 247)
        Me.rbBlockAltCtrlInMod.Name = "rbBlockAltCtrlInMod"
        Me.rbBlockAltCtrlInMod.Size = New System.Drawing.Size(393, 23)
        Me.rbBlockAltCtrlInMod.TabIndex = 10
        Me.rbBlockAltCtrlInMod.Text = "Блок форм контроля по выбору в модуле:"
        Me.rbBlockAltCtrlInMod.UseVisualStyleBackColor = true
        '
        'LookUpEditModulesPr
        '
        Me.LookUpEditModulesPr.Location = New System.Drawing.Point(22, 220)
        Me.LookUpEditModulesPr.Name = "LookUpEditModulesPr"
        Me.LookUpEditModulesPr.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesPr.Properties.Appearance.Options.UseFont = true
        Me.LookUpEditModulesPr.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesPr.Properties.AppearanceDisabled.Options.UseFont = true
        Me.LookUpEditModulesPr.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesPr.Properties.AppearanceDropDown.Options.UseFont = true
        Me.LookUpEditModulesPr.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModulesPr.Properties.AppearanceFocused.Options.UseFont = true
        Me.LookUpEditModulesPr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditModulesPr.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "ID", 34, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодАктивногоООП", "ID Profil", 48, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("УровеньВложения", "Level Num", 59, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Дисциплина", "Name", 37, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditModulesPr.Properties.NullText = "[Выбрать модуль]"
        Me.LookUpEditModulesPr.Properties.ShowFooter = false
        Me.LookUpEditModulesPr.Properties.ShowHeader = false
        Me.LookUpEditModulesPr.Size = New System.Drawing.Size(374, 22)
        Me.LookUpEditModulesPr.TabIndex = 9
        '
        'rbBlockAltPrInMod
        '
        Me.rbBlockAltPrInMod.Location = New System.Drawing.Point(6, 194)
        Me.rbBlockAltPrInMod.Name = "rbBlockAltPrInMod"
        Me.rbBlockAltPrInMod.Size = New System.Drawing.Size(390, 23)
        Me.rbBlockAltPrInMod.TabIndex = 8
        Me.rbBlockAltPrInMod.Text = "Блок практик по выбору в модуле:"
        Me.rbBlockAltPrInMod.UseVisualStyleBackColor = true
        '
        'LookUpEditBlock
        '
        Me.LookUpEditBlock.Location = New System.Drawing.Point(22, 50)
        Me.LookUpEditBlock.Name = "LookUpEditBlock"
        Me.LookUpEditBlock.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlock.Properties.Appearance.Options.UseFont = true
        Me.LookUpEditBlock.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlock.Properties.AppearanceDisabled.Options.UseFont = true
        Me.LookUpEditBlock.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlock.Properties.AppearanceDropDown.Options.UseFont = true
        Me.LookUpEditBlock.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditBlock.Properties.AppearanceFocused.Options.UseFont = true
        Me.LookUpEditBlock.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlock.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Идентификатор", "Индекс", 35, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Цикл", "Наименование", 120, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditBlock.Properties.DataSource = Me.ПланыЦиклыBindingSource
        Me.LookUpEditBlock.Properties.DisplayMember = "Идентификатор"
        Me.LookUpEditBlock.Properties.NullText = "[Выбрать блок]"
        Me.LookUpEditBlock.Properties.ShowFooter = false
        Me.LookUpEditBlock.Properties.ShowHeader = false
        Me.LookUpEditBlock.Properties.ValueMember = "Код"
        Me.LookUpEditBlock.Size = New System.Drawing.Size(374, 22)
        Me.LookUpEditBlock.TabIndex = 3
        '
        'LookUpEditModuls
        '
        Me.LookUpEditModuls.Location = New System.Drawing.Point(22, 167)
        Me.LookUpEditModuls.Name = "LookUpEditModuls"
        Me.LookUpEditModuls.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModuls.Properties.Appearance.Options.UseFont = true
        Me.LookUpEditModuls.Properties.AppearanceDisabled.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModuls.Properties.AppearanceDisabled.Options.UseFont = true
        Me.LookUpEditModuls.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModuls.Properties.AppearanceDropDown.Options.UseFont = true
        Me.LookUpEditModuls.Properties.AppearanceFocused.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204,Byte))
        Me.LookUpEditModuls.Properties.AppearanceFocused.Options.UseFont = true
        Me.LookUpEditModuls.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditModuls.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "ID", 34, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодАктивногоООП", "ID Profil", 48, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("УровеньВложения", "Level Num", 59, DevExpress.Utils.FormatType.Numeric, "", false, DevExpress.Utils.HorzAlignment.Far, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Дисциплина", "Name", 37, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditModuls.Properties.NullText = "[Выбрать модуль]"
        Me.LookUpEditModuls.Properties.ShowFooter = false
        Me.LookUpEditModuls.Properties.ShowHeader = false
        Me.LookUpEditModuls.Size = New System.Drawing.Size(374, 22)
        Me.LookUpEditModuls.TabIndex = 7
        '
        'rbBlockAltDiscInMod
        '
        Me.rbBlockAltDiscInMod.Location = New System.Drawing.Point(6, 141)
        Me.rbBlockAltDiscInMod.Name = "rbBlockAltDiscInMod"
        Me.rbBlockAltDiscInMod.Size = New System.Drawing.Size(390, 23)
        Me.rbBlockAltDiscInMod.TabIndex = 6
        Me.rbBlockAltDiscInMod.Text = "Блок дисциплин по выбору в модуле:"
        Me.rbBlockAltDiscInMod.UseVisualStyleBackColor = true
        '
        'rbAltBlockInVariateBlock
        '
        Me.rbAltBlockInVariateBlock.Checked = true
        Me.rbAltBlockInVariateBlock.Location = New System.Drawing.Point(6, 11)
        Me.rbAltBlockInVariateBlock.Name = "rbAltBlockInVariateBlock"
        Me.rbAltBlockInVariateBlock.Size = New System.Drawing.Size(390, 36)
        Me.rbAltBlockInVariateBlock.TabIndex = 2
        Me.rbAltBlockInVariateBlock.TabStop = true
        Me.rbAltBlockInVariateBlock.Text = "Блок дисциплин/практик по выбору в вариативной части блока:"
        Me.rbAltBlockInVariateBlock.UseVisualStyleBackColor = true
        '
        'СтрокиПланаУровень1BindingSource
        '
        Me.СтрокиПланаУровень1BindingSource.DataMember = "СтрокиПлана_Уровень1"
        Me.СтрокиПланаУровень1BindingSource.DataSource = Me.DSPlanModBindingSource
        '
        'DSPlanModBindingSource
        '
        Me.DSPlanModBindingSource.DataSource = Me.DSPlanMod
        Me.DSPlanModBindingSource.Position = 0
        '
        'DSPlanMod
        '
        Me.DSPlanMod.DataSetName = "DSPlanMod"
        Me.DSPlanMod.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'numCountBlocks
        '
        Me.numCountBlocks.Location = New System.Drawing.Point(253, 371)
        Me.numCountBlocks.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCountBlocks.Name = "numCountBlocks"
        Me.numCountBlocks.Size = New System.Drawing.Size(67, 22)
        Me.numCountBlocks.TabIndex = 14
        Me.numCountBlocks.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblCountBlocks
        '
        Me.lblCountBlocks.AutoSize = true
        Me.lblCountBlocks.Location = New System.Drawing.Point(20, 373)
        Me.lblCountBlocks.Name = "lblCountBlocks"
        Me.lblCountBlocks.Size = New System.Drawing.Size(232, 16)
        Me.lblCountBlocks.TabIndex = 15
        Me.lblCountBlocks.Text = "Количество создаваемых блоков: "
        '
        'DialogNewAltBlock
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(414, 439)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "DialogNewAltBlock"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Создать новый блок дисциплин/практик по выбору"
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        CType(Me.LookUpEditBlockB.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ПланыЦиклыBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.chkMultiSelectEdit.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LookUpEditModulesVar.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LookUpEditModulesPr.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LookUpEditBlock.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LookUpEditModuls.Properties,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.СтрокиПланаУровень1BindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DSPlanModBindingSource,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DSPlanMod,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.numCountBlocks,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbBlockAltDiscInMod As System.Windows.Forms.RadioButton
    Friend WithEvents rbAltBlockInVariateBlock As System.Windows.Forms.RadioButton
    Friend WithEvents LookUpEditModuls As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents СтрокиПланаУровень1BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DSPlanModBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DSPlanMod As UPVODLL.DSPlanMod
    Friend WithEvents LookUpEditBlock As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LookUpEditModulesPr As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents rbBlockAltPrInMod As System.Windows.Forms.RadioButton
    Friend WithEvents ПланыЦиклыBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LookUpEditModulesVar As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents rbBlockAltCtrlInMod As System.Windows.Forms.RadioButton
    Friend WithEvents chkMultiSelectEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LookUpEditBlockB As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents rbAltBlockInBaseBlock As System.Windows.Forms.RadioButton
    Friend WithEvents rbBlockAltComplexMod As System.Windows.Forms.RadioButton
    Friend WithEvents lblCountBlocks As System.Windows.Forms.Label
    Friend WithEvents numCountBlocks As System.Windows.Forms.NumericUpDown

End Class
