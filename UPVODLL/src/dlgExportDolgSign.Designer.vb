<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgExportDolgSign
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
        Me.UcSelectFilesDolgSign = New UPVODLL.ucSelectFiles()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.chkExportEduType = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.chkExportRatif = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkExportRUPName = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkExportMinisterstvo = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkExportOrganization = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtReplaceSelection = New System.Windows.Forms.RadioButton()
        Me.rbtReplaceAll = New System.Windows.Forms.RadioButton()
        Me.GridControlDolgSigns = New DevExpress.XtraGrid.GridControl()
        Me.GridDolgSigns = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditDolgn = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumn17 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditFIO = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumn45 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditZvan = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditType = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemMemoEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.GridView8 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.chkExportDolgSign = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkExportProtokol = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridControlDolgSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDolgSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditDolgn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditFIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditZvan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(491, 506)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(180, 32)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(84, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ОК"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(93, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(84, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        '
        'UcSelectFilesDolgSign
        '
        Me.UcSelectFilesDolgSign.Location = New System.Drawing.Point(5, 3)
        Me.UcSelectFilesDolgSign.Name = "UcSelectFilesDolgSign"
        Me.UcSelectFilesDolgSign.Size = New System.Drawing.Size(666, 141)
        Me.UcSelectFilesDolgSign.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel7, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel6, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 147)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(666, 356)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.chkExportEduType)
        Me.Panel7.Location = New System.Drawing.Point(336, 307)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(327, 44)
        Me.Panel7.TabIndex = 6
        '
        'chkExportEduType
        '
        Me.chkExportEduType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportEduType.Location = New System.Drawing.Point(4, 3)
        Me.chkExportEduType.Name = "chkExportEduType"
        Me.chkExportEduType.Size = New System.Drawing.Size(317, 38)
        Me.chkExportEduType.TabIndex = 14
        Me.chkExportEduType.Text = "Перенести наименование программы подготовки"
        Me.chkExportEduType.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chkExportRatif)
        Me.Panel6.Location = New System.Drawing.Point(336, 275)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(327, 26)
        Me.Panel6.TabIndex = 5
        '
        'chkExportRatif
        '
        Me.chkExportRatif.AutoSize = True
        Me.chkExportRatif.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportRatif.Location = New System.Drawing.Point(4, 3)
        Me.chkExportRatif.Name = "chkExportRatif"
        Me.chkExportRatif.Size = New System.Drawing.Size(246, 20)
        Me.chkExportRatif.TabIndex = 14
        Me.chkExportRatif.Text = "Перенести пункт ""План одобрен"""
        Me.chkExportRatif.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chkExportRUPName)
        Me.Panel5.Location = New System.Drawing.Point(3, 243)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(327, 26)
        Me.Panel5.TabIndex = 4
        '
        'chkExportRUPName
        '
        Me.chkExportRUPName.AutoSize = True
        Me.chkExportRUPName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportRUPName.Location = New System.Drawing.Point(4, 3)
        Me.chkExportRUPName.Name = "chkExportRUPName"
        Me.chkExportRUPName.Size = New System.Drawing.Size(307, 20)
        Me.chkExportRUPName.TabIndex = 14
        Me.chkExportRUPName.Text = "Перенести наименование учебного плана"
        Me.chkExportRUPName.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkExportMinisterstvo)
        Me.Panel4.Location = New System.Drawing.Point(3, 275)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(327, 26)
        Me.Panel4.TabIndex = 3
        '
        'chkExportMinisterstvo
        '
        Me.chkExportMinisterstvo.AutoSize = True
        Me.chkExportMinisterstvo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportMinisterstvo.Location = New System.Drawing.Point(4, 3)
        Me.chkExportMinisterstvo.Name = "chkExportMinisterstvo"
        Me.chkExportMinisterstvo.Size = New System.Drawing.Size(195, 20)
        Me.chkExportMinisterstvo.TabIndex = 14
        Me.chkExportMinisterstvo.Text = "Перенести министерство"
        Me.chkExportMinisterstvo.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkExportOrganization)
        Me.Panel3.Location = New System.Drawing.Point(3, 307)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(327, 45)
        Me.Panel3.TabIndex = 2
        '
        'chkExportOrganization
        '
        Me.chkExportOrganization.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportOrganization.Location = New System.Drawing.Point(4, 3)
        Me.chkExportOrganization.Name = "chkExportOrganization"
        Me.chkExportOrganization.Size = New System.Drawing.Size(320, 41)
        Me.chkExportOrganization.TabIndex = 14
        Me.chkExportOrganization.Text = "Перенести образовательную организацию (полное и сокращенное наименование)"
        Me.chkExportOrganization.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.rbtReplaceSelection)
        Me.Panel1.Controls.Add(Me.rbtReplaceAll)
        Me.Panel1.Controls.Add(Me.GridControlDolgSigns)
        Me.Panel1.Controls.Add(Me.chkExportDolgSign)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(660, 234)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.Label1.Location = New System.Drawing.Point(5, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 286
        Me.Label1.Text = "При переносе"
        '
        'rbtReplaceSelection
        '
        Me.rbtReplaceSelection.AutoSize = True
        Me.rbtReplaceSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbtReplaceSelection.Location = New System.Drawing.Point(111, 211)
        Me.rbtReplaceSelection.Name = "rbtReplaceSelection"
        Me.rbtReplaceSelection.Size = New System.Drawing.Size(399, 20)
        Me.rbtReplaceSelection.TabIndex = 285
        Me.rbtReplaceSelection.Text = "заменить в списке только выбранные должностные лица"
        Me.rbtReplaceSelection.UseVisualStyleBackColor = True
        '
        'rbtReplaceAll
        '
        Me.rbtReplaceAll.AutoSize = True
        Me.rbtReplaceAll.Checked = True
        Me.rbtReplaceAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.rbtReplaceAll.Location = New System.Drawing.Point(111, 189)
        Me.rbtReplaceAll.Name = "rbtReplaceAll"
        Me.rbtReplaceAll.Size = New System.Drawing.Size(381, 20)
        Me.rbtReplaceAll.TabIndex = 284
        Me.rbtReplaceAll.TabStop = True
        Me.rbtReplaceAll.Text = "заменить полностью список должностных лиц в плане"
        Me.rbtReplaceAll.UseVisualStyleBackColor = True
        '
        'GridControlDolgSigns
        '
        Me.GridControlDolgSigns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlDolgSigns.Location = New System.Drawing.Point(4, 27)
        Me.GridControlDolgSigns.MainView = Me.GridDolgSigns
        Me.GridControlDolgSigns.Name = "GridControlDolgSigns"
        Me.GridControlDolgSigns.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit3, Me.RepositoryItemLookUpEditFIO, Me.RepositoryItemLookUpEditDolgn, Me.RepositoryItemMemoEdit6, Me.RepositoryItemLookUpEditZvan, Me.RepositoryItemLookUpEditType})
        Me.GridControlDolgSigns.Size = New System.Drawing.Size(650, 159)
        Me.GridControlDolgSigns.TabIndex = 280
        Me.GridControlDolgSigns.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridDolgSigns, Me.GridView8})
        '
        'GridDolgSigns
        '
        Me.GridDolgSigns.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn16, Me.GridColumn17, Me.GridColumn45, Me.GridColumn1})
        Me.GridDolgSigns.GridControl = Me.GridControlDolgSigns
        Me.GridDolgSigns.Name = "GridDolgSigns"
        Me.GridDolgSigns.OptionsFilter.AllowFilterEditor = False
        Me.GridDolgSigns.OptionsSelection.MultiSelect = True
        Me.GridDolgSigns.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridDolgSigns.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridDolgSigns.OptionsView.RowAutoHeight = True
        Me.GridDolgSigns.OptionsView.ShowGroupPanel = False
        Me.GridDolgSigns.OptionsView.ShowIndicator = False
        '
        'GridColumn16
        '
        Me.GridColumn16.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridColumn16.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn16.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn16.AppearanceHeader.Options.UseFont = True
        Me.GridColumn16.Caption = "Должность"
        Me.GridColumn16.ColumnEdit = Me.RepositoryItemLookUpEditDolgn
        Me.GridColumn16.FieldName = "КодДолжЛица"
        Me.GridColumn16.MinWidth = 175
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.AllowEdit = False
        Me.GridColumn16.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn16.OptionsColumn.FixedWidth = True
        Me.GridColumn16.OptionsColumn.ReadOnly = True
        Me.GridColumn16.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn16.OptionsFilter.AllowFilter = False
        Me.GridColumn16.Visible = True
        Me.GridColumn16.VisibleIndex = 1
        Me.GridColumn16.Width = 175
        '
        'RepositoryItemLookUpEditDolgn
        '
        Me.RepositoryItemLookUpEditDolgn.AutoHeight = False
        Me.RepositoryItemLookUpEditDolgn.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditDolgn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditDolgn.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Звание", "Звание", 30, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEditDolgn.Name = "RepositoryItemLookUpEditDolgn"
        Me.RepositoryItemLookUpEditDolgn.NullText = ""
        Me.RepositoryItemLookUpEditDolgn.NullValuePrompt = "[добавить]"
        Me.RepositoryItemLookUpEditDolgn.NullValuePromptShowForEmptyValue = True
        Me.RepositoryItemLookUpEditDolgn.ShowFooter = False
        Me.RepositoryItemLookUpEditDolgn.ShowHeader = False
        Me.RepositoryItemLookUpEditDolgn.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'GridColumn17
        '
        Me.GridColumn17.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridColumn17.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn17.Caption = "ФИО"
        Me.GridColumn17.ColumnEdit = Me.RepositoryItemLookUpEditFIO
        Me.GridColumn17.FieldName = "КодДолжЛица"
        Me.GridColumn17.MinWidth = 175
        Me.GridColumn17.Name = "GridColumn17"
        Me.GridColumn17.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn17.OptionsColumn.ReadOnly = True
        Me.GridColumn17.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn17.OptionsFilter.AllowFilter = False
        Me.GridColumn17.Visible = True
        Me.GridColumn17.VisibleIndex = 2
        Me.GridColumn17.Width = 231
        '
        'RepositoryItemLookUpEditFIO
        '
        Me.RepositoryItemLookUpEditFIO.AutoHeight = False
        Me.RepositoryItemLookUpEditFIO.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditFIO.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditFIO.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 40, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Звание", "Звание", 30, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEditFIO.Name = "RepositoryItemLookUpEditFIO"
        Me.RepositoryItemLookUpEditFIO.NullText = ""
        Me.RepositoryItemLookUpEditFIO.NullValuePrompt = "[добавить]"
        Me.RepositoryItemLookUpEditFIO.NullValuePromptShowForEmptyValue = True
        Me.RepositoryItemLookUpEditFIO.ShowFooter = False
        Me.RepositoryItemLookUpEditFIO.ShowHeader = False
        Me.RepositoryItemLookUpEditFIO.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        '
        'GridColumn45
        '
        Me.GridColumn45.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridColumn45.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn45.Caption = "Звание"
        Me.GridColumn45.ColumnEdit = Me.RepositoryItemLookUpEditZvan
        Me.GridColumn45.FieldName = "КодДолжЛица"
        Me.GridColumn45.Name = "GridColumn45"
        Me.GridColumn45.OptionsColumn.ReadOnly = True
        Me.GridColumn45.Visible = True
        Me.GridColumn45.VisibleIndex = 3
        Me.GridColumn45.Width = 98
        '
        'RepositoryItemLookUpEditZvan
        '
        Me.RepositoryItemLookUpEditZvan.AutoHeight = False
        Me.RepositoryItemLookUpEditZvan.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditZvan.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditZvan.Name = "RepositoryItemLookUpEditZvan"
        Me.RepositoryItemLookUpEditZvan.NullText = ""
        Me.RepositoryItemLookUpEditZvan.ShowFooter = False
        Me.RepositoryItemLookUpEditZvan.ShowHeader = False
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridColumn1.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn1.Caption = "Размещение"
        Me.GridColumn1.ColumnEdit = Me.RepositoryItemLookUpEditType
        Me.GridColumn1.FieldName = "Тип"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn1.OptionsColumn.ReadOnly = True
        Me.GridColumn1.OptionsFilter.AllowAutoFilter = False
        Me.GridColumn1.OptionsFilter.AllowFilter = False
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 4
        Me.GridColumn1.Width = 113
        '
        'RepositoryItemLookUpEditType
        '
        Me.RepositoryItemLookUpEditType.AutoHeight = False
        Me.RepositoryItemLookUpEditType.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditType.Name = "RepositoryItemLookUpEditType"
        Me.RepositoryItemLookUpEditType.NullText = ""
        Me.RepositoryItemLookUpEditType.ShowFooter = False
        Me.RepositoryItemLookUpEditType.ShowHeader = False
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'RepositoryItemMemoEdit6
        '
        Me.RepositoryItemMemoEdit6.Name = "RepositoryItemMemoEdit6"
        '
        'GridView8
        '
        Me.GridView8.GridControl = Me.GridControlDolgSigns
        Me.GridView8.Name = "GridView8"
        '
        'chkExportDolgSign
        '
        Me.chkExportDolgSign.AutoSize = True
        Me.chkExportDolgSign.Checked = True
        Me.chkExportDolgSign.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExportDolgSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportDolgSign.Location = New System.Drawing.Point(5, 3)
        Me.chkExportDolgSign.Name = "chkExportDolgSign"
        Me.chkExportDolgSign.Size = New System.Drawing.Size(430, 20)
        Me.chkExportDolgSign.TabIndex = 13
        Me.chkExportDolgSign.Text = "Перенести на титульный лист следующие должностные лица:"
        Me.chkExportDolgSign.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkExportProtokol)
        Me.Panel2.Location = New System.Drawing.Point(336, 243)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(327, 26)
        Me.Panel2.TabIndex = 1
        '
        'chkExportProtokol
        '
        Me.chkExportProtokol.AutoSize = True
        Me.chkExportProtokol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkExportProtokol.Location = New System.Drawing.Point(4, 3)
        Me.chkExportProtokol.Name = "chkExportProtokol"
        Me.chkExportProtokol.Size = New System.Drawing.Size(261, 20)
        Me.chkExportProtokol.TabIndex = 14
        Me.chkExportProtokol.Text = "Перенести номер и дату протокола"
        Me.chkExportProtokol.UseVisualStyleBackColor = True
        '
        'dlgExportDolgSign
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(677, 543)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.UcSelectFilesDolgSign)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgExportDolgSign"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Мастер замены должностных лиц и других элементов титульного листа"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.GridControlDolgSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDolgSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditDolgn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditFIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditZvan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents UcSelectFilesDolgSign As UPVODLL.ucSelectFiles
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkExportDolgSign As System.Windows.Forms.CheckBox
    Friend WithEvents GridControlDolgSigns As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridDolgSigns As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn16 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditDolgn As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents GridColumn17 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditFIO As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents GridColumn45 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditZvan As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemCheckEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemMemoEdit6 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents GridView8 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkExportProtokol As System.Windows.Forms.CheckBox
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemLookUpEditType As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkExportOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkExportMinisterstvo As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents chkExportRatif As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents chkExportRUPName As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtReplaceSelection As System.Windows.Forms.RadioButton
    Friend WithEvents rbtReplaceAll As System.Windows.Forms.RadioButton
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents chkExportEduType As System.Windows.Forms.CheckBox
End Class
