<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogAddUpdateCmpt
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GridCmptControl = New DevExpress.XtraGrid.GridControl()
        Me.GridListCmpt = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IDCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IDCmptCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.IndexCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.IndexIndCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemRichTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LookUpEditProfil = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LookUpEditVD = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.leditSource = New DevExpress.XtraEditors.LookUpEdit()
        Me.leditTCmpt = New DevExpress.XtraEditors.LookUpEdit()
        Me.leditVidCmpt = New DevExpress.XtraEditors.LookUpEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridCmptControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridListCmpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditProfil.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditVD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leditSource.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leditTCmpt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leditVidCmpt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(475, 245)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 13
        '
        'GridCmptControl
        '
        Me.GridCmptControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridCmptControl.Location = New System.Drawing.Point(6, 3)
        Me.GridCmptControl.MainView = Me.GridListCmpt
        Me.GridCmptControl.Name = "GridCmptControl"
        Me.GridCmptControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemRichTextEdit1})
        Me.GridCmptControl.Size = New System.Drawing.Size(615, 142)
        Me.GridCmptControl.TabIndex = 14
        Me.GridCmptControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridListCmpt})
        '
        'GridListCmpt
        '
        Me.GridListCmpt.ColumnPanelRowHeight = 22
        Me.GridListCmpt.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IDCol, Me.IDCmptCol, Me.IndexCol, Me.NameCol, Me.IndexIndCol})
        Me.GridListCmpt.GridControl = Me.GridCmptControl
        Me.GridListCmpt.Name = "GridListCmpt"
        Me.GridListCmpt.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridListCmpt.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridListCmpt.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridListCmpt.OptionsSelection.MultiSelect = True
        Me.GridListCmpt.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.GridListCmpt.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridListCmpt.OptionsView.RowAutoHeight = True
        Me.GridListCmpt.OptionsView.ShowDetailButtons = False
        Me.GridListCmpt.OptionsView.ShowGroupPanel = False
        Me.GridListCmpt.OptionsView.ShowIndicator = False
        '
        'IDCol
        '
        Me.IDCol.Caption = "Код"
        Me.IDCol.FieldName = "Код"
        Me.IDCol.Name = "IDCol"
        '
        'IDCmptCol
        '
        Me.IDCmptCol.Caption = "КодКомпетенции"
        Me.IDCmptCol.FieldName = "КодКомпетенции"
        Me.IDCmptCol.Name = "IDCmptCol"
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.IndexCol.AppearanceCell.Options.UseBackColor = True
        Me.IndexCol.AppearanceCell.Options.UseTextOptions = True
        Me.IndexCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexCol.AppearanceHeader.Options.UseFont = True
        Me.IndexCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "ШифрКомпетенции"
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 0
        Me.IndexCol.Width = 90
        '
        'NameCol
        '
        Me.NameCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.NameCol.AppearanceCell.Options.UseBackColor = True
        Me.NameCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameCol.AppearanceHeader.Options.UseFont = True
        Me.NameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameCol.Caption = "Содержание"
        Me.NameCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameCol.FieldName = "Наименование"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 1
        Me.NameCol.Width = 453
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'IndexIndCol
        '
        Me.IndexIndCol.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.IndexIndCol.AppearanceCell.Options.UseBackColor = True
        Me.IndexIndCol.Caption = "Индекс"
        Me.IndexIndCol.ColumnEdit = Me.RepositoryItemRichTextEdit1
        Me.IndexIndCol.FieldName = "Шифр"
        Me.IndexIndCol.Name = "IndexIndCol"
        Me.IndexIndCol.OptionsColumn.AllowEdit = False
        Me.IndexIndCol.OptionsColumn.FixedWidth = True
        Me.IndexIndCol.Width = 90
        '
        'RepositoryItemRichTextEdit1
        '
        Me.RepositoryItemRichTextEdit1.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemRichTextEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemRichTextEdit1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemRichTextEdit1.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit1.Name = "RepositoryItemRichTextEdit1"
        Me.RepositoryItemRichTextEdit1.ShowCaretInReadOnly = False
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(209, 14)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Отнести компетенцию к профилю:"
        '
        'LookUpEditProfil
        '
        Me.LookUpEditProfil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookUpEditProfil.Location = New System.Drawing.Point(219, 5)
        Me.LookUpEditProfil.Name = "LookUpEditProfil"
        Me.LookUpEditProfil.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.LookUpEditProfil.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.LookUpEditProfil.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодООП", "КодООП", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Префикс", "Префикс", 50, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 405, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ШифрКомпетенции", "ШифрКомпетенции", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditProfil.Properties.NullText = "[Принадлежит всем профилям]"
        Me.LookUpEditProfil.Properties.ShowFooter = False
        Me.LookUpEditProfil.Properties.ShowHeader = False
        Me.LookUpEditProfil.Size = New System.Drawing.Size(400, 20)
        Me.LookUpEditProfil.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(3, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(207, 14)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Закрепить за видом деятельности:"
        '
        'LookUpEditVD
        '
        Me.LookUpEditVD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookUpEditVD.Location = New System.Drawing.Point(219, 34)
        Me.LookUpEditVD.Name = "LookUpEditVD"
        Me.LookUpEditVD.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.LookUpEditVD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.LookUpEditVD.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодООП", "КодООП", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодВидаДеятельности", "КодВидаДеятельности", 50, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Наименование", "Наименование", 405, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.LookUpEditVD.Properties.NullText = "[Не выбран вид деятельности]"
        Me.LookUpEditVD.Properties.ShowFooter = False
        Me.LookUpEditVD.Properties.ShowHeader = False
        Me.LookUpEditVD.Size = New System.Drawing.Size(400, 20)
        Me.LookUpEditVD.TabIndex = 18
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblNote.Location = New System.Drawing.Point(3, 245)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(460, 32)
        Me.lblNote.TabIndex = 48
        Me.lblNote.Text = "* Чтобы отнести компетенции ко всем профилям или видам деятельности, очистите соо" & _
            "тветствующее поле (кнопка Delete)"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(6, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 14)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Источник:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(253, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 14)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Тип:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(466, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 14)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Вид:"
        Me.Label6.Visible = False
        '
        'leditSource
        '
        Me.leditSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.leditSource.Location = New System.Drawing.Point(77, 64)
        Me.leditSource.Name = "leditSource"
        Me.leditSource.Properties.Appearance.Options.UseTextOptions = True
        Me.leditSource.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.leditSource.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.leditSource.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Значение", "Значение")})
        Me.leditSource.Properties.NullText = "-"
        Me.leditSource.Properties.PopupFormMinSize = New System.Drawing.Size(50, 20)
        Me.leditSource.Properties.ShowFooter = False
        Me.leditSource.Properties.ShowHeader = False
        Me.leditSource.Size = New System.Drawing.Size(92, 20)
        Me.leditSource.TabIndex = 52
        '
        'leditTCmpt
        '
        Me.leditTCmpt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.leditTCmpt.Location = New System.Drawing.Point(292, 64)
        Me.leditTCmpt.Name = "leditTCmpt"
        Me.leditTCmpt.Properties.Appearance.Options.UseTextOptions = True
        Me.leditTCmpt.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.leditTCmpt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.leditTCmpt.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Значение", "Значение")})
        Me.leditTCmpt.Properties.DropDownRows = 4
        Me.leditTCmpt.Properties.NullText = "-"
        Me.leditTCmpt.Properties.PopupFormMinSize = New System.Drawing.Size(50, 20)
        Me.leditTCmpt.Properties.ShowFooter = False
        Me.leditTCmpt.Properties.ShowHeader = False
        Me.leditTCmpt.Size = New System.Drawing.Size(92, 20)
        Me.leditTCmpt.TabIndex = 53
        '
        'leditVidCmpt
        '
        Me.leditVidCmpt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.leditVidCmpt.Location = New System.Drawing.Point(504, 63)
        Me.leditVidCmpt.Name = "leditVidCmpt"
        Me.leditVidCmpt.Properties.Appearance.Options.UseTextOptions = True
        Me.leditVidCmpt.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.leditVidCmpt.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.leditVidCmpt.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Значение", "Значение")})
        Me.leditVidCmpt.Properties.NullText = "-"
        Me.leditVidCmpt.Properties.PopupFormMinSize = New System.Drawing.Size(50, 20)
        Me.leditVidCmpt.Properties.ShowFooter = False
        Me.leditVidCmpt.Properties.ShowHeader = False
        Me.leditVidCmpt.Size = New System.Drawing.Size(114, 20)
        Me.leditVidCmpt.TabIndex = 54
        Me.leditVidCmpt.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.leditVidCmpt)
        Me.Panel1.Controls.Add(Me.LookUpEditProfil)
        Me.Panel1.Controls.Add(Me.leditTCmpt)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.leditSource)
        Me.Panel1.Controls.Add(Me.LookUpEditVD)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(2, 148)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(629, 91)
        Me.Panel1.TabIndex = 55
        '
        'DialogAddUpdateCmpt
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(633, 286)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.GridCmptControl)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogAddUpdateCmpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Добавить/Редактировать компетенцию"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridCmptControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridListCmpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditProfil.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditVD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leditSource.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leditTCmpt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leditVidCmpt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GridCmptControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridListCmpt As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents IDCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IDCmptCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IndexCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LookUpEditProfil As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LookUpEditVD As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents leditSource As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents leditTCmpt As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents leditVidCmpt As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents IndexIndCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemRichTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit
    Friend WithEvents Panel1 As Panel
End Class
