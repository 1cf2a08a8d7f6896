<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogParamBlocks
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
        Me.СправочникТипБлокаBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPlanModBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSPlanMod = New UPVODLL.DSPlanMod()
        Me.СправочникТипОбъектаBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RepositoryItemCheckedComboBoxEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.СправочникТипБлокаBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbAddNewBlock = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiRecoverOOP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecoverPP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecoverNIPartAsp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecoverBasePartAsp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiAddInCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtNewBlockWithParts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtNewBlockWithBasePart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtNewBlockWithVariatePart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtNewBlockWithoutParts = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbtNewComplexBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbAddNewPart = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmBasePart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVariatePart = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDeleteBlock = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbIsFacult = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDown = New System.Windows.Forms.ToolStripButton()
        Me.tsbUp = New System.Windows.Forms.ToolStripButton()
        Me.tsbResetSort = New System.Windows.Forms.ToolStripButton()
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList()
        Me.colКод = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colКодРодителя = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colКодПлана = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colКодООП = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colТипБлока = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemLookUpEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colТипОбъекта = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemLookUpEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colФизкультура = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colФакультативы = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colНомер = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colИдентификатор = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colЦикл = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colЗЕТмин = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colЗЕТмакс = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ПланыЦиклыBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.СправочникТипБлокаBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSPlanModBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSPlanMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.СправочникТипОбъектаBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.RepositoryItemCheckedComboBoxEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.СправочникТипБлокаBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ПланыЦиклыBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DSPlanMod
        '
        Me.DSPlanMod.DataSetName = "DSPlanMod"
        Me.DSPlanMod.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(635, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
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
        'RepositoryItemCheckedComboBoxEdit3
        '
        Me.RepositoryItemCheckedComboBoxEdit3.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit3.Name = "RepositoryItemCheckedComboBoxEdit3"
        Me.RepositoryItemCheckedComboBoxEdit3.SelectAllItemVisible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddNewBlock, Me.tsbAddNewPart, Me.tsbDeleteBlock, Me.ToolStripSeparator1, Me.tsbIsFacult, Me.ToolStripSeparator2, Me.tsbDown, Me.tsbUp, Me.tsbResetSort})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(793, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbAddNewBlock
        '
        Me.tsbAddNewBlock.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRecoverOOP, Me.tsmiRecoverPP, Me.tsmiRecoverNIPartAsp, Me.tsmiRecoverBasePartAsp, Me.tsmiAddInCurrent, Me.tsbtNewBlockWithParts, Me.tsbtNewBlockWithBasePart, Me.tsbtNewBlockWithVariatePart, Me.tsbtNewBlockWithoutParts, Me.tsbtNewComplexBlock})
        Me.tsbAddNewBlock.Image = My.Resources.Resources.shape_square
        Me.tsbAddNewBlock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddNewBlock.Name = "tsbAddNewBlock"
        Me.tsbAddNewBlock.Size = New System.Drawing.Size(166, 22)
        Me.tsbAddNewBlock.Text = "Добавить новый блок..."
        '
        'tsmiRecoverOOP
        '
        Me.tsmiRecoverOOP.Name = "tsmiRecoverOOP"
        Me.tsmiRecoverOOP.Size = New System.Drawing.Size(457, 22)
        Me.tsmiRecoverOOP.Text = "Восстановить стандартные циклы общеобразовательной подготовки"
        '
        'tsmiRecoverPP
        '
        Me.tsmiRecoverPP.Name = "tsmiRecoverPP"
        Me.tsmiRecoverPP.Size = New System.Drawing.Size(457, 22)
        Me.tsmiRecoverPP.Text = "Восстановить стандартные циклы профессиональной подготовки"
        '
        'tsmiRecoverNIPartAsp
        '
        Me.tsmiRecoverNIPartAsp.Name = "tsmiRecoverNIPartAsp"
        Me.tsmiRecoverNIPartAsp.Size = New System.Drawing.Size(457, 22)
        Me.tsmiRecoverNIPartAsp.Text = "Восстановить стандартные блоки научного компонента"
        '
        'tsmiRecoverBasePartAsp
        '
        Me.tsmiRecoverBasePartAsp.Name = "tsmiRecoverBasePartAsp"
        Me.tsmiRecoverBasePartAsp.Size = New System.Drawing.Size(457, 22)
        Me.tsmiRecoverBasePartAsp.Text = "Восстановить стандартные блоки образовательного компонента"
        '
        'tsmiAddInCurrent
        '
        Me.tsmiAddInCurrent.Name = "tsmiAddInCurrent"
        Me.tsmiAddInCurrent.Size = New System.Drawing.Size(457, 22)
        Me.tsmiAddInCurrent.Text = "вложенный блок в выбранный"
        '
        'tsbtNewBlockWithParts
        '
        Me.tsbtNewBlockWithParts.Name = "tsbtNewBlockWithParts"
        Me.tsbtNewBlockWithParts.Size = New System.Drawing.Size(457, 22)
        Me.tsbtNewBlockWithParts.Text = "с базовой и вариативной частями"
        '
        'tsbtNewBlockWithBasePart
        '
        Me.tsbtNewBlockWithBasePart.Name = "tsbtNewBlockWithBasePart"
        Me.tsbtNewBlockWithBasePart.Size = New System.Drawing.Size(457, 22)
        Me.tsbtNewBlockWithBasePart.Text = "только с базовой частью"
        '
        'tsbtNewBlockWithVariatePart
        '
        Me.tsbtNewBlockWithVariatePart.Name = "tsbtNewBlockWithVariatePart"
        Me.tsbtNewBlockWithVariatePart.Size = New System.Drawing.Size(457, 22)
        Me.tsbtNewBlockWithVariatePart.Text = "только с вариативной частью"
        '
        'tsbtNewBlockWithoutParts
        '
        Me.tsbtNewBlockWithoutParts.Name = "tsbtNewBlockWithoutParts"
        Me.tsbtNewBlockWithoutParts.Size = New System.Drawing.Size(457, 22)
        Me.tsbtNewBlockWithoutParts.Text = "без базовой и вариативной частей"
        '
        'tsbtNewComplexBlock
        '
        Me.tsbtNewComplexBlock.Name = "tsbtNewComplexBlock"
        Me.tsbtNewComplexBlock.Size = New System.Drawing.Size(457, 22)
        Me.tsbtNewComplexBlock.Text = "комплексный"
        '
        'tsbAddNewPart
        '
        Me.tsbAddNewPart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmBasePart, Me.tsmVariatePart})
        Me.tsbAddNewPart.Image = My.Resources.Resources.customdraw_node_images
        Me.tsbAddNewPart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddNewPart.Name = "tsbAddNewPart"
        Me.tsbAddNewPart.Size = New System.Drawing.Size(160, 22)
        Me.tsbAddNewPart.Text = "Добавить в блок часть"
        '
        'tsmBasePart
        '
        Me.tsmBasePart.Image = My.Resources.Resources.circ_red
        Me.tsmBasePart.Name = "tsmBasePart"
        Me.tsmBasePart.Size = New System.Drawing.Size(147, 22)
        Me.tsmBasePart.Text = "базовую"
        '
        'tsmVariatePart
        '
        Me.tsmVariatePart.Image = My.Resources.Resources.circ_yellow
        Me.tsmVariatePart.Name = "tsmVariatePart"
        Me.tsmVariatePart.Size = New System.Drawing.Size(147, 22)
        Me.tsmVariatePart.Text = "вариативную"
        '
        'tsbDeleteBlock
        '
        Me.tsbDeleteBlock.Image = My.Resources.Resources.clear_t
        Me.tsbDeleteBlock.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDeleteBlock.Name = "tsbDeleteBlock"
        Me.tsbDeleteBlock.Size = New System.Drawing.Size(71, 22)
        Me.tsbDeleteBlock.Text = "Удалить"
        Me.tsbDeleteBlock.ToolTipText = "Удалить блок/часть в блоке"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbIsFacult
        '
        Me.tsbIsFacult.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIsFacult.Image = My.Resources.Resources.tag_fac
        Me.tsbIsFacult.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIsFacult.Name = "tsbIsFacult"
        Me.tsbIsFacult.Size = New System.Drawing.Size(23, 22)
        Me.tsbIsFacult.Text = "Установить/снять признак ""Факультативы"""
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDown
        '
        Me.tsbDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDown.Image = My.Resources.Resources.D_down
        Me.tsbDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDown.Name = "tsbDown"
        Me.tsbDown.Size = New System.Drawing.Size(23, 22)
        Me.tsbDown.Text = "Переместить блок вниз"
        '
        'tsbUp
        '
        Me.tsbUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUp.Image = My.Resources.Resources.D_up
        Me.tsbUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUp.Name = "tsbUp"
        Me.tsbUp.Size = New System.Drawing.Size(23, 22)
        Me.tsbUp.Text = "Переместить блок вверх"
        '
        'tsbResetSort
        '
        Me.tsbResetSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbResetSort.Image = My.Resources.Resources.sort_alphabet
        Me.tsbResetSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbResetSort.Name = "tsbResetSort"
        Me.tsbResetSort.Size = New System.Drawing.Size(23, 22)
        Me.tsbResetSort.Text = "Сбросить сортировку блоков"
        Me.tsbResetSort.ToolTipText = "Сбросить сортировку блоков." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Устанавливается сортировка по индексу блока (от А до Я)"
        '
        'TreeList1
        '
        Me.TreeList1.ColumnPanelRowHeight = 40
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colКод, Me.colКодРодителя, Me.colКодПлана, Me.colКодООП, Me.colТипБлока, Me.colТипОбъекта, Me.colФизкультура, Me.colФакультативы, Me.colНомер, Me.colИдентификатор, Me.colЦикл, Me.colЗЕТмин, Me.colЗЕТмакс})
        Me.TreeList1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeList1.DataSource = Me.ПланыЦиклыBindingSource
        Me.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList1.Location = New System.Drawing.Point(0, 25)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsBehavior.PopulateServiceColumns = True
        Me.TreeList1.OptionsNavigation.AutoFocusNewNode = True
        Me.TreeList1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList1.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.TreeList1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEdit4, Me.RepositoryItemLookUpEdit5})
        Me.TreeList1.Size = New System.Drawing.Size(793, 496)
        Me.TreeList1.TabIndex = 3
        '
        'colКод
        '
        Me.colКод.FieldName = "Код"
        Me.colКод.Name = "colКод"
        Me.colКод.OptionsColumn.ReadOnly = True
        Me.colКод.Width = 58
        '
        'colКодРодителя
        '
        Me.colКодРодителя.FieldName = "КодРодителя"
        Me.colКодРодителя.Name = "colКодРодителя"
        Me.colКодРодителя.Width = 58
        '
        'colКодПлана
        '
        Me.colКодПлана.FieldName = "КодПлана"
        Me.colКодПлана.Name = "colКодПлана"
        Me.colКодПлана.Width = 58
        '
        'colКодООП
        '
        Me.colКодООП.FieldName = "КодООП"
        Me.colКодООП.Name = "colКодООП"
        Me.colКодООП.Width = 58
        '
        'colТипБлока
        '
        Me.colТипБлока.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипБлока.AppearanceCell.Options.UseFont = True
        Me.colТипБлока.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипБлока.AppearanceHeader.Options.UseFont = True
        Me.colТипБлока.AppearanceHeader.Options.UseTextOptions = True
        Me.colТипБлока.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colТипБлока.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colТипБлока.Caption = "Тип блока/части"
        Me.colТипБлока.ColumnEdit = Me.RepositoryItemLookUpEdit4
        Me.colТипБлока.FieldName = "ТипБлока"
        Me.colТипБлока.Name = "colТипБлока"
        Me.colТипБлока.OptionsColumn.AllowEdit = False
        Me.colТипБлока.OptionsColumn.FixedWidth = True
        Me.colТипБлока.Visible = True
        Me.colТипБлока.VisibleIndex = 2
        Me.colТипБлока.Width = 120
        '
        'RepositoryItemLookUpEdit4
        '
        Me.RepositoryItemLookUpEdit4.AutoHeight = False
        Me.RepositoryItemLookUpEdit4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit4.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 58, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEdit4.DataSource = Me.СправочникТипБлокаBindingSource1
        Me.RepositoryItemLookUpEdit4.DisplayMember = "Название"
        Me.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4"
        Me.RepositoryItemLookUpEdit4.ValueMember = "Код"
        '
        'colТипОбъекта
        '
        Me.colТипОбъекта.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colТипОбъекта.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипОбъекта.AppearanceCell.Options.UseBackColor = True
        Me.colТипОбъекта.AppearanceCell.Options.UseFont = True
        Me.colТипОбъекта.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colТипОбъекта.AppearanceHeader.Options.UseFont = True
        Me.colТипОбъекта.AppearanceHeader.Options.UseTextOptions = True
        Me.colТипОбъекта.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colТипОбъекта.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colТипОбъекта.Caption = "Тип объектов в блоке/части"
        Me.colТипОбъекта.ColumnEdit = Me.RepositoryItemLookUpEdit5
        Me.colТипОбъекта.FieldName = "ТипОбъекта"
        Me.colТипОбъекта.Name = "colТипОбъекта"
        Me.colТипОбъекта.OptionsColumn.FixedWidth = True
        Me.colТипОбъекта.Visible = True
        Me.colТипОбъекта.VisibleIndex = 3
        Me.colТипОбъекта.Width = 120
        '
        'RepositoryItemLookUpEdit5
        '
        Me.RepositoryItemLookUpEdit5.AutoHeight = False
        Me.RepositoryItemLookUpEdit5.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit5.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 58, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Near, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEdit5.DataSource = Me.СправочникТипОбъектаBindingSource
        Me.RepositoryItemLookUpEdit5.DisplayMember = "Название"
        Me.RepositoryItemLookUpEdit5.Name = "RepositoryItemLookUpEdit5"
        Me.RepositoryItemLookUpEdit5.ValueMember = "Код"
        '
        'colФизкультура
        '
        Me.colФизкультура.FieldName = "Физкультура"
        Me.colФизкультура.Name = "colФизкультура"
        Me.colФизкультура.Width = 59
        '
        'colФакультативы
        '
        Me.colФакультативы.FieldName = "Факультативы"
        Me.colФакультативы.Name = "colФакультативы"
        Me.colФакультативы.Width = 59
        '
        'colНомер
        '
        Me.colНомер.FieldName = "Номер"
        Me.colНомер.Name = "colНомер"
        Me.colНомер.Width = 59
        '
        'colИдентификатор
        '
        Me.colИдентификатор.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colИдентификатор.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colИдентификатор.AppearanceCell.Options.UseBackColor = True
        Me.colИдентификатор.AppearanceCell.Options.UseFont = True
        Me.colИдентификатор.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colИдентификатор.AppearanceHeader.Options.UseFont = True
        Me.colИдентификатор.AppearanceHeader.Options.UseTextOptions = True
        Me.colИдентификатор.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colИдентификатор.Caption = "Индекс"
        Me.colИдентификатор.FieldName = "Идентификатор"
        Me.colИдентификатор.Name = "colИдентификатор"
        Me.colИдентификатор.OptionsColumn.FixedWidth = True
        Me.colИдентификатор.Visible = True
        Me.colИдентификатор.VisibleIndex = 0
        Me.colИдентификатор.Width = 90
        '
        'colЦикл
        '
        Me.colЦикл.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.colЦикл.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colЦикл.AppearanceCell.Options.UseBackColor = True
        Me.colЦикл.AppearanceCell.Options.UseFont = True
        Me.colЦикл.AppearanceHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.colЦикл.AppearanceHeader.Options.UseFont = True
        Me.colЦикл.AppearanceHeader.Options.UseTextOptions = True
        Me.colЦикл.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colЦикл.Caption = "Название блока/части"
        Me.colЦикл.FieldName = "Цикл"
        Me.colЦикл.Name = "colЦикл"
        Me.colЦикл.Visible = True
        Me.colЦикл.VisibleIndex = 1
        Me.colЦикл.Width = 465
        '
        'colЗЕТмин
        '
        Me.colЗЕТмин.FieldName = "ЗЕТмин"
        Me.colЗЕТмин.Name = "colЗЕТмин"
        Me.colЗЕТмин.Width = 59
        '
        'colЗЕТмакс
        '
        Me.colЗЕТмакс.FieldName = "ЗЕТмакс"
        Me.colЗЕТмакс.Name = "colЗЕТмакс"
        Me.colЗЕТмакс.Width = 59
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 521)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(793, 36)
        Me.Panel1.TabIndex = 4
        '
        'DialogParamBlocks
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(793, 557)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogParamBlocks"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Настроить параметры блоков"
        CType(Me.СправочникТипБлокаBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSPlanModBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSPlanMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.СправочникТипОбъектаBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.RepositoryItemCheckedComboBoxEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.СправочникТипБлокаBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПланыЦиклыBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DSPlanModBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DSPlanMod As UPVODLL.DSPlanMod
    Friend WithEvents СправочникТипОбъектаBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RepositoryItemCheckedComboBoxEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents СправочникТипБлокаBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents СправочникТипБлокаBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAddNewBlock As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbtNewBlockWithParts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtNewBlockWithoutParts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbDeleteBlock As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbAddNewPart As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmBasePart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVariatePart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtNewBlockWithBasePart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtNewBlockWithVariatePart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents colКод As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colКодРодителя As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colКодПлана As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colКодООП As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colТипБлока As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colТипОбъекта As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colФизкультура As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colФакультативы As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colНомер As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colИдентификатор As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colЦикл As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colЗЕТмин As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colЗЕТмакс As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ПланыЦиклыBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RepositoryItemLookUpEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemLookUpEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbIsFacult As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtNewComplexBlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbResetSort As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiRecoverOOP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRecoverPP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAddInCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRecoverNIPartAsp As ToolStripMenuItem
    Friend WithEvents tsmiRecoverBasePartAsp As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
End Class
