<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogObjects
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
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridObjectList = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.IDObjCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BlockNumCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookUpEditBlockNum = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.NumObjCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NumPObjCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SelectCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.IndexCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BlockNameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LookUpEditBlockName = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.NameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemRichTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKafName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.bbiCheckAll = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiUncheckAll = New DevExpress.XtraBars.BarButtonItem()
        Me.mchkTypeObjects = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemCheckedComboBoxEditH = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.mrgView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckedComboBoxEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridObjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditBlockNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEditBlockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(585, 537)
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
        'GridControl1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.GridControl1, 2)
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(3, 33)
        Me.GridControl1.MainView = Me.GridObjectList
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemRichTextEdit1, Me.LookUpEditBlockName, Me.LookUpEditBlockNum})
        Me.GridControl1.Size = New System.Drawing.Size(727, 471)
        Me.GridControl1.TabIndex = 12
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridObjectList})
        '
        'GridObjectList
        '
        Me.GridObjectList.Appearance.FocusedRow.BackColor = System.Drawing.Color.Lavender
        Me.GridObjectList.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridObjectList.ColumnPanelRowHeight = 22
        Me.GridObjectList.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.IDObjCol, Me.BlockNumCol, Me.NumObjCol, Me.NumPObjCol, Me.SelectCol, Me.IndexCol, Me.BlockNameCol, Me.NameCol})
        Me.GridObjectList.GridControl = Me.GridControl1
        Me.GridObjectList.Name = "GridObjectList"
        Me.GridObjectList.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.GridObjectList.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridObjectList.OptionsSelection.EnableAppearanceHideSelection = False
        Me.GridObjectList.OptionsSelection.MultiSelect = True
        Me.GridObjectList.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.GridObjectList.OptionsView.RowAutoHeight = True
        Me.GridObjectList.OptionsView.ShowDetailButtons = False
        Me.GridObjectList.OptionsView.ShowGroupPanel = False
        Me.GridObjectList.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.NumPObjCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'IDObjCol
        '
        Me.IDObjCol.Caption = "Код"
        Me.IDObjCol.FieldName = "Код"
        Me.IDObjCol.Name = "IDObjCol"
        '
        'BlockNumCol
        '
        Me.BlockNumCol.Caption = "Номер"
        Me.BlockNumCol.ColumnEdit = Me.LookUpEditBlockNum
        Me.BlockNumCol.FieldName = "BlockNum"
        Me.BlockNumCol.Name = "BlockNumCol"
        '
        'LookUpEditBlockNum
        '
        Me.LookUpEditBlockNum.AutoHeight = False
        Me.LookUpEditBlockNum.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlockNum.Name = "LookUpEditBlockNum"
        '
        'NumObjCol
        '
        Me.NumObjCol.AppearanceCell.Options.UseTextOptions = True
        Me.NumObjCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumObjCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NumObjCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumObjCol.Caption = "Номер"
        Me.NumObjCol.FieldName = "Номер"
        Me.NumObjCol.Name = "NumObjCol"
        Me.NumObjCol.OptionsColumn.AllowEdit = False
        Me.NumObjCol.OptionsColumn.FixedWidth = True
        Me.NumObjCol.Width = 40
        '
        'NumPObjCol
        '
        Me.NumPObjCol.AppearanceCell.Options.UseTextOptions = True
        Me.NumPObjCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumPObjCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NumPObjCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumPObjCol.Caption = "№"
        Me.NumPObjCol.FieldName = "Порядок"
        Me.NumPObjCol.Name = "NumPObjCol"
        Me.NumPObjCol.OptionsColumn.AllowEdit = False
        Me.NumPObjCol.OptionsColumn.FixedWidth = True
        Me.NumPObjCol.OptionsFilter.FilterBySortField = DevExpress.Utils.DefaultBoolean.[True]
        Me.NumPObjCol.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.NumPObjCol.Width = 35
        '
        'SelectCol
        '
        Me.SelectCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.SelectCol.AppearanceHeader.Options.UseFont = True
        Me.SelectCol.AppearanceHeader.Options.UseTextOptions = True
        Me.SelectCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SelectCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.SelectCol.Caption = "+"
        Me.SelectCol.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.SelectCol.FieldName = "Select"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.OptionsColumn.FixedWidth = True
        Me.SelectCol.Visible = True
        Me.SelectCol.VisibleIndex = 0
        Me.SelectCol.Width = 25
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'IndexCol
        '
        Me.IndexCol.AppearanceCell.Options.UseTextOptions = True
        Me.IndexCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexCol.AppearanceHeader.Options.UseFont = True
        Me.IndexCol.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IndexCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexCol.Caption = "Индекс"
        Me.IndexCol.FieldName = "ДисциплинаКод"
        Me.IndexCol.Name = "IndexCol"
        Me.IndexCol.OptionsColumn.AllowEdit = False
        Me.IndexCol.OptionsColumn.FixedWidth = True
        Me.IndexCol.Visible = True
        Me.IndexCol.VisibleIndex = 1
        Me.IndexCol.Width = 95
        '
        'BlockNameCol
        '
        Me.BlockNameCol.AppearanceCell.Options.UseTextOptions = True
        Me.BlockNameCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockNameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.BlockNameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BlockNameCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.BlockNameCol.Caption = "Блок/ часть"
        Me.BlockNameCol.ColumnEdit = Me.LookUpEditBlockName
        Me.BlockNameCol.FieldName = "КодБлока"
        Me.BlockNameCol.Name = "BlockNameCol"
        Me.BlockNameCol.OptionsColumn.AllowEdit = False
        Me.BlockNameCol.OptionsColumn.FixedWidth = True
        Me.BlockNameCol.Width = 50
        '
        'LookUpEditBlockName
        '
        Me.LookUpEditBlockName.AutoHeight = False
        Me.LookUpEditBlockName.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEditBlockName.Name = "LookUpEditBlockName"
        '
        'NameCol
        '
        Me.NameCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.NameCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameCol.AppearanceHeader.Options.UseFont = True
        Me.NameCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameCol.Caption = "Наименование"
        Me.NameCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameCol.FieldName = "Дисциплина"
        Me.NameCol.Name = "NameCol"
        Me.NameCol.OptionsColumn.AllowEdit = False
        Me.NameCol.Visible = True
        Me.NameCol.VisibleIndex = 2
        Me.NameCol.Width = 475
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ReadOnly = True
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
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblKafName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GridControl1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 31)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(733, 500)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'lblKafName
        '
        Me.lblKafName.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKafName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblKafName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblKafName.ForeColor = System.Drawing.Color.Black
        Me.lblKafName.Location = New System.Drawing.Point(68, 3)
        Me.lblKafName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblKafName.Name = "lblKafName"
        Me.lblKafName.Size = New System.Drawing.Size(662, 24)
        Me.lblKafName.TabIndex = 14
        Me.lblKafName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 14)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Кафедра"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mchkTypeObjects, Me.bbiCheckAll, Me.bbiUncheckAll})
        Me.BarManager1.MaxItemId = 20
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.mrgView, Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit2, Me.RepositoryItemCheckedComboBoxEditH, Me.RepositoryItemCheckedComboBoxEdit2})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCheckAll, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiUncheckAll), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.mchkTypeObjects, "", True, True, True, 368)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'bbiCheckAll
        '
        Me.bbiCheckAll.Caption = "Отметить все"
        Me.bbiCheckAll.Id = 18
        Me.bbiCheckAll.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.show
        Me.bbiCheckAll.Name = "bbiCheckAll"
        Me.bbiCheckAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiUncheckAll
        '
        Me.bbiUncheckAll.Caption = "Снять все"
        Me.bbiUncheckAll.Id = 19
        Me.bbiUncheckAll.ImageOptions.Image = Global.UPVODLL.My.Resources.Resources.hide
        Me.bbiUncheckAll.Name = "bbiUncheckAll"
        Me.bbiUncheckAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'mchkTypeObjects
        '
        Me.mchkTypeObjects.Caption = "Отображать в списке:"
        Me.mchkTypeObjects.Edit = Me.RepositoryItemCheckedComboBoxEditH
        Me.mchkTypeObjects.EditWidth = 300
        Me.mchkTypeObjects.Id = 14
        Me.mchkTypeObjects.Name = "mchkTypeObjects"
        Me.mchkTypeObjects.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'RepositoryItemCheckedComboBoxEditH
        '
        Me.RepositoryItemCheckedComboBoxEditH.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEditH.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEditH.EditValueType = DevExpress.XtraEditors.Repository.EditValueTypeCollection.List
        Me.RepositoryItemCheckedComboBoxEditH.Name = "RepositoryItemCheckedComboBoxEditH"
        Me.RepositoryItemCheckedComboBoxEditH.SeparatorChar = Global.Microsoft.VisualBasic.ChrW(59)
        Me.RepositoryItemCheckedComboBoxEditH.SynchronizeEditValueWithCheckedItems = False
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(733, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 571)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(733, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 540)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(733, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 540)
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'mrgView
        '
        Me.mrgView.EditValueChangedDelay = 1
        Me.mrgView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Подробно"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Кратко")})
        Me.mrgView.Name = "mrgView"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.Appearance.BackColor = System.Drawing.Color.Honeydew
        Me.RepositoryItemTextEdit1.Appearance.Options.UseBackColor = True
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'RepositoryItemCheckedComboBoxEdit2
        '
        Me.RepositoryItemCheckedComboBoxEdit2.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit2.Name = "RepositoryItemCheckedComboBoxEdit2"
        '
        'DialogObjects
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(733, 571)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogObjects"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Список дисциплин/модулей/практик/ГИА"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridObjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditBlockNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEditBlockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridObjectList As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents IDObjCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BlockNumCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LookUpEditBlockNum As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents NumObjCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NumPObjCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents IndexCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BlockNameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LookUpEditBlockName As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents NameCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemRichTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit
    Friend WithEvents SelectCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblKafName As Label
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents bbiCheckAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiUncheckAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mchkTypeObjects As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemCheckedComboBoxEditH As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents mrgView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckedComboBoxEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
End Class
