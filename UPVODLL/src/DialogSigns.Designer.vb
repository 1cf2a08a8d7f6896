<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSigns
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
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GridDLControl = New DevExpress.XtraGrid.GridControl()
        Me.GridDL = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.DolgCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rimeZvan = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.FIOCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ZvanieCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ParamCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clOrg = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemLookUpEditFIO = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemLookUpEditDolgn = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.ricbZvan = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.ttInfo = New DevExpress.Utils.ToolTipController(Me.components)
        Me.BarManagerSigns = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.bsiLoadSign = New DevExpress.XtraBars.BarSubItem()
        Me.bbiLoadParam = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiLoadSignsFromPlan = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiApplyParam = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiDelete = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.rgDetailView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemRadioGroup2 = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.rgBlockView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridDLControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rimeZvan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditFIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditDolgn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricbZvan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManagerSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(778, 447)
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
        'GridDLControl
        '
        Me.GridDLControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridDLControl.Location = New System.Drawing.Point(1, 29)
        Me.GridDLControl.MainView = Me.GridDL
        Me.GridDLControl.Name = "GridDLControl"
        Me.GridDLControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rimeZvan, Me.RepositoryItemCheckEdit1, Me.RepositoryItemLookUpEditFIO, Me.RepositoryItemLookUpEditDolgn, Me.ricbZvan})
        Me.GridDLControl.Size = New System.Drawing.Size(923, 412)
        Me.GridDLControl.TabIndex = 209
        Me.GridDLControl.ToolTipController = Me.ttInfo
        Me.GridDLControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridDL})
        '
        'GridDL
        '
        Me.GridDL.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridDL.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridDL.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridDL.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridDL.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.DolgCol, Me.FIOCol, Me.ZvanieCol, Me.ParamCol, Me.clOrg})
        Me.GridDL.GridControl = Me.GridDLControl
        Me.GridDL.Name = "GridDL"
        Me.GridDL.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridDL.OptionsNavigation.AutoFocusNewRow = True
        Me.GridDL.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridDL.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridDL.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridDL.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridDL.OptionsView.RowAutoHeight = True
        Me.GridDL.OptionsView.ShowDetailButtons = False
        Me.GridDL.OptionsView.ShowGroupPanel = False
        '
        'DolgCol
        '
        Me.DolgCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DolgCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DolgCol.AppearanceCell.Options.UseBackColor = True
        Me.DolgCol.AppearanceCell.Options.UseFont = True
        Me.DolgCol.AppearanceCell.Options.UseTextOptions = True
        Me.DolgCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.DolgCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.DolgCol.AppearanceHeader.Options.UseTextOptions = True
        Me.DolgCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.DolgCol.Caption = "Должность"
        Me.DolgCol.ColumnEdit = Me.rimeZvan
        Me.DolgCol.FieldName = "Должность"
        Me.DolgCol.Name = "DolgCol"
        Me.DolgCol.OptionsColumn.FixedWidth = True
        Me.DolgCol.Visible = True
        Me.DolgCol.VisibleIndex = 0
        Me.DolgCol.Width = 250
        '
        'rimeZvan
        '
        Me.rimeZvan.AcceptsReturn = False
        Me.rimeZvan.Name = "rimeZvan"
        Me.rimeZvan.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'FIOCol
        '
        Me.FIOCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FIOCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FIOCol.AppearanceCell.Options.UseBackColor = True
        Me.FIOCol.AppearanceCell.Options.UseFont = True
        Me.FIOCol.AppearanceCell.Options.UseTextOptions = True
        Me.FIOCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.FIOCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.FIOCol.AppearanceHeader.Options.UseTextOptions = True
        Me.FIOCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.FIOCol.Caption = "ФИО"
        Me.FIOCol.ColumnEdit = Me.rimeZvan
        Me.FIOCol.FieldName = "ФИО"
        Me.FIOCol.Name = "FIOCol"
        Me.FIOCol.Visible = True
        Me.FIOCol.VisibleIndex = 1
        Me.FIOCol.Width = 176
        '
        'ZvanieCol
        '
        Me.ZvanieCol.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ZvanieCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ZvanieCol.AppearanceCell.Options.UseBackColor = True
        Me.ZvanieCol.AppearanceCell.Options.UseFont = True
        Me.ZvanieCol.AppearanceCell.Options.UseTextOptions = True
        Me.ZvanieCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ZvanieCol.Caption = "Звание"
        Me.ZvanieCol.ColumnEdit = Me.rimeZvan
        Me.ZvanieCol.FieldName = "Звание"
        Me.ZvanieCol.Name = "ZvanieCol"
        Me.ZvanieCol.OptionsColumn.FixedWidth = True
        Me.ZvanieCol.Visible = True
        Me.ZvanieCol.VisibleIndex = 2
        Me.ZvanieCol.Width = 200
        '
        'ParamCol
        '
        Me.ParamCol.AppearanceCell.BackColor = System.Drawing.Color.Silver
        Me.ParamCol.AppearanceCell.Options.UseBackColor = True
        Me.ParamCol.Caption = "Параметр"
        Me.ParamCol.FieldName = "sParamName"
        Me.ParamCol.Name = "ParamCol"
        Me.ParamCol.OptionsColumn.AllowEdit = False
        Me.ParamCol.Visible = True
        Me.ParamCol.VisibleIndex = 3
        Me.ParamCol.Width = 91
        '
        'clOrg
        '
        Me.clOrg.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clOrg.AppearanceCell.Options.UseBackColor = True
        Me.clOrg.Caption = "Организация"
        Me.clOrg.FieldName = "КодОрганизации"
        Me.clOrg.Name = "clOrg"
        Me.clOrg.Visible = True
        Me.clOrg.VisibleIndex = 4
        Me.clOrg.Width = 120
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemLookUpEditFIO
        '
        Me.RepositoryItemLookUpEditFIO.AutoHeight = False
        Me.RepositoryItemLookUpEditFIO.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditFIO.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 120, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 80, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEditFIO.Name = "RepositoryItemLookUpEditFIO"
        Me.RepositoryItemLookUpEditFIO.NullText = ""
        Me.RepositoryItemLookUpEditFIO.PopupWidth = 200
        '
        'RepositoryItemLookUpEditDolgn
        '
        Me.RepositoryItemLookUpEditDolgn.AutoHeight = False
        Me.RepositoryItemLookUpEditDolgn.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Plus, "", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "Добавить должностное лицо", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.RepositoryItemLookUpEditDolgn.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 150, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 100, DevExpress.Utils.FormatType.None, "", True, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.RepositoryItemLookUpEditDolgn.Name = "RepositoryItemLookUpEditDolgn"
        Me.RepositoryItemLookUpEditDolgn.NullText = ""
        Me.RepositoryItemLookUpEditDolgn.PopupWidth = 250
        '
        'ricbZvan
        '
        Me.ricbZvan.AutoHeight = False
        Me.ricbZvan.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ricbZvan.Name = "ricbZvan"
        '
        'BarManagerSigns
        '
        Me.BarManagerSigns.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManagerSigns.DockControls.Add(Me.barDockControlTop)
        Me.BarManagerSigns.DockControls.Add(Me.barDockControlBottom)
        Me.BarManagerSigns.DockControls.Add(Me.barDockControlLeft)
        Me.BarManagerSigns.DockControls.Add(Me.barDockControlRight)
        Me.BarManagerSigns.Form = Me
        Me.BarManagerSigns.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbiApplyParam, Me.bbiDelete, Me.bsiLoadSign, Me.bbiLoadParam, Me.bbiLoadSignsFromPlan})
        Me.BarManagerSigns.MaxItemId = 42
        Me.BarManagerSigns.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rgDetailView, Me.RepositoryItemTextEdit3, Me.RepositoryItemRadioGroup2, Me.rgBlockView})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bsiLoadSign), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiApplyParam), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDelete)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'bsiLoadSign
        '
        Me.bsiLoadSign.Caption = "Загрузить"
        Me.bsiLoadSign.Id = 39
        Me.bsiLoadSign.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiLoadParam), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiLoadSignsFromPlan)})
        Me.bsiLoadSign.Name = "bsiLoadSign"
        '
        'bbiLoadParam
        '
        Me.bbiLoadParam.Caption = "Загрузить из файла параметров"
        Me.bbiLoadParam.Id = 40
        Me.bbiLoadParam.ImageOptions.Image = My.Resources.Resources.document_letter_download
        Me.bbiLoadParam.Name = "bbiLoadParam"
        Me.bbiLoadParam.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'bbiLoadSignsFromPlan
        '
        Me.bbiLoadSignsFromPlan.Caption = "Загрузить из файла учебного плана"
        Me.bbiLoadSignsFromPlan.Id = 41
        Me.bbiLoadSignsFromPlan.ImageOptions.Image = My.Resources.Resources.Load
        Me.bbiLoadSignsFromPlan.Name = "bbiLoadSignsFromPlan"
        Me.bbiLoadSignsFromPlan.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'bbiApplyParam
        '
        Me.bbiApplyParam.Caption = "Сохранить в файл параметров"
        Me.bbiApplyParam.Id = 37
        Me.bbiApplyParam.ImageOptions.Image = My.Resources.Resources.saveHS
        Me.bbiApplyParam.Name = "bbiApplyParam"
        Me.bbiApplyParam.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'bbiDelete
        '
        Me.bbiDelete.Caption = "Удалить"
        Me.bbiDelete.Id = 38
        Me.bbiDelete.ImageOptions.Image = My.Resources.Resources.clear_t
        Me.bbiDelete.Name = "bbiDelete"
        Me.bbiDelete.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManagerSigns
        Me.barDockControlTop.Size = New System.Drawing.Size(926, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 478)
        Me.barDockControlBottom.Manager = Me.BarManagerSigns
        Me.barDockControlBottom.Size = New System.Drawing.Size(926, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManagerSigns
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 447)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(926, 31)
        Me.barDockControlRight.Manager = Me.BarManagerSigns
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 447)
        '
        'rgDetailView
        '
        Me.rgDetailView.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgDetailView.EditValueChangedDelay = 1
        Me.rgDetailView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.rgDetailView.Name = "rgDetailView"
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.Appearance.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.RepositoryItemTextEdit3.Appearance.ForeColor = System.Drawing.Color.DarkBlue
        Me.RepositoryItemTextEdit3.Appearance.Options.UseFont = True
        Me.RepositoryItemTextEdit3.Appearance.Options.UseForeColor = True
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'RepositoryItemRadioGroup2
        '
        Me.RepositoryItemRadioGroup2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemRadioGroup2.Columns = 1
        Me.RepositoryItemRadioGroup2.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Только компетенции")})
        Me.RepositoryItemRadioGroup2.Name = "RepositoryItemRadioGroup2"
        '
        'rgBlockView
        '
        Me.rgBlockView.EditValueChangedDelay = 1
        Me.rgBlockView.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Детально"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Только компетенции"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Не отображать ничего")})
        Me.rgBlockView.Name = "rgBlockView"
        Me.rgBlockView.NullText = "0"
        '
        'DialogSigns
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(926, 478)
        Me.Controls.Add(Me.GridDLControl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSigns"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Должностные лица"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridDLControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridDL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rimeZvan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditFIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditDolgn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricbZvan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManagerSigns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GridDLControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridDL As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents DolgCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rimeZvan As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents FIOCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemLookUpEditFIO As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemLookUpEditDolgn As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents ZvanieCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ricbZvan As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ParamCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ttInfo As DevExpress.Utils.ToolTipController
    Friend WithEvents BarManagerSigns As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents rgDetailView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemRadioGroup2 As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents rgBlockView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents bbiApplyParam As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bsiLoadSign As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiLoadParam As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiLoadSignsFromPlan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents clOrg As DevExpress.XtraGrid.Columns.GridColumn
End Class
