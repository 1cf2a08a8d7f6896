<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucWishesOfGraduates
    Inherits System.Windows.Forms.UserControl

    'UserControl переопределяет метод Dispose для очистки списка компонентов.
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
        Me.BarManagerWishes = New DevExpress.XtraBars.BarManager()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.bbiSelectWithes = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportToExcel = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.bbiPlanForTrack = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiShowDiscs = New DevExpress.XtraBars.BarButtonItem()
        Me.rgDetailView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemRadioGroup2 = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.rgBlockView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.gcWishes = New DevExpress.XtraGrid.GridControl()
        Me.gvWishes = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn15 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clSelect = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn16 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repositoryItemMemoEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clCareer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit11 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clMoney = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit12 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clPerspective = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit13 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clSkills = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit14 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clFunctions = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clSoft = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.clOrg = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManagerWishes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcWishes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvWishes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManagerWishes
        '
        Me.BarManagerWishes.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManagerWishes.DockControls.Add(Me.barDockControlTop)
        Me.BarManagerWishes.DockControls.Add(Me.barDockControlBottom)
        Me.BarManagerWishes.DockControls.Add(Me.barDockControlLeft)
        Me.BarManagerWishes.DockControls.Add(Me.barDockControlRight)
        Me.BarManagerWishes.Form = Me
        Me.BarManagerWishes.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbiSelectWithes, Me.bbiPlanForTrack, Me.bbiShowDiscs, Me.bbiExportToExcel})
        Me.BarManagerWishes.MaxItemId = 45
        Me.BarManagerWishes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.rgDetailView, Me.RepositoryItemTextEdit3, Me.RepositoryItemRadioGroup2, Me.rgBlockView})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSelectWithes), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiExportToExcel)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Custom 3"
        '
        'bbiSelectWithes
        '
        Me.bbiSelectWithes.Caption = "Выбрать пожелания выпускников"
        Me.bbiSelectWithes.Id = 37
        Me.bbiSelectWithes.ImageOptions.Image = My.Resources.Resources.grayR
        Me.bbiSelectWithes.Name = "bbiSelectWithes"
        Me.bbiSelectWithes.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiExportToExcel
        '
        Me.bbiExportToExcel.Caption = "Экспорт в Excel"
        Me.bbiExportToExcel.Id = 44
        Me.bbiExportToExcel.ImageOptions.Image = My.Resources.Resources.page_white_excel
        Me.bbiExportToExcel.Name = "bbiExportToExcel"
        Me.bbiExportToExcel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.bbiExportToExcel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManagerWishes
        Me.barDockControlTop.Size = New System.Drawing.Size(1175, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 550)
        Me.barDockControlBottom.Manager = Me.BarManagerWishes
        Me.barDockControlBottom.Size = New System.Drawing.Size(1175, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManagerWishes
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 519)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1175, 31)
        Me.barDockControlRight.Manager = Me.BarManagerWishes
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 519)
        '
        'bbiPlanForTrack
        '
        Me.bbiPlanForTrack.Caption = "Сформировать план для выбранного трека"
        Me.bbiPlanForTrack.Id = 38
        Me.bbiPlanForTrack.ImageOptions.Image = My.Resources.Resources.ckeck_tracks
        Me.bbiPlanForTrack.Name = "bbiPlanForTrack"
        Me.bbiPlanForTrack.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiShowDiscs
        '
        Me.bbiShowDiscs.Caption = "Показать дисциплины, закрепленные за треками"
        Me.bbiShowDiscs.Id = 43
        Me.bbiShowDiscs.ImageOptions.Image = My.Resources.Resources.Bottom
        Me.bbiShowDiscs.Name = "bbiShowDiscs"
        Me.bbiShowDiscs.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        'gcWishes
        '
        Me.gcWishes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcWishes.Location = New System.Drawing.Point(0, 31)
        Me.gcWishes.MainView = Me.gvWishes
        Me.gcWishes.Name = "gcWishes"
        Me.gcWishes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repositoryItemMemoEdit3, Me.RepositoryItemMemoEdit5, Me.RepositoryItemMemoEdit11, Me.RepositoryItemMemoEdit12, Me.RepositoryItemMemoEdit13, Me.RepositoryItemMemoEdit14, Me.RepositoryItemCheckEdit5})
        Me.gcWishes.Size = New System.Drawing.Size(1175, 519)
        Me.gcWishes.TabIndex = 62
        Me.gcWishes.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvWishes})
        '
        'gvWishes
        '
        Me.gvWishes.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvWishes.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvWishes.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvWishes.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvWishes.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvWishes.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvWishes.Appearance.GroupRow.Options.UseFont = True
        Me.gvWishes.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvWishes.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvWishes.Appearance.TopNewRow.Options.UseBackColor = True
        Me.gvWishes.ColumnPanelRowHeight = 65
        Me.gvWishes.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn15, Me.clSelect, Me.clDate, Me.GridColumn16, Me.clCareer, Me.clMoney, Me.clPerspective, Me.clSkills, Me.clFunctions, Me.clSoft, Me.clOrg})
        Me.gvWishes.GridControl = Me.gcWishes
        Me.gvWishes.GroupCount = 1
        Me.gvWishes.GroupRowHeight = 25
        Me.gvWishes.LevelIndent = 0
        Me.gvWishes.Name = "gvWishes"
        Me.gvWishes.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvWishes.OptionsSelection.MultiSelect = True
        Me.gvWishes.OptionsView.RowAutoHeight = True
        Me.gvWishes.OptionsView.ShowDetailButtons = False
        Me.gvWishes.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvWishes.OptionsView.ShowGroupPanel = False
        Me.gvWishes.OptionsView.ShowIndicator = False
        Me.gvWishes.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.clOrg, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn15
        '
        Me.GridColumn15.Caption = "Id"
        Me.GridColumn15.Name = "GridColumn15"
        '
        'clSelect
        '
        Me.clSelect.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clSelect.AppearanceHeader.Options.UseFont = True
        Me.clSelect.AppearanceHeader.Options.UseTextOptions = True
        Me.clSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSelect.Caption = "+"
        Me.clSelect.ColumnEdit = Me.RepositoryItemCheckEdit5
        Me.clSelect.FieldName = "IsSelect"
        Me.clSelect.Name = "clSelect"
        Me.clSelect.OptionsColumn.FixedWidth = True
        Me.clSelect.Width = 41
        '
        'RepositoryItemCheckEdit5
        '
        Me.RepositoryItemCheckEdit5.AutoHeight = False
        Me.RepositoryItemCheckEdit5.Name = "RepositoryItemCheckEdit5"
        '
        'clDate
        '
        Me.clDate.AppearanceCell.Options.UseTextOptions = True
        Me.clDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDate.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clDate.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clDate.AppearanceHeader.Options.UseFont = True
        Me.clDate.AppearanceHeader.Options.UseTextOptions = True
        Me.clDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDate.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clDate.Caption = "Дата записи"
        Me.clDate.FieldName = "Date"
        Me.clDate.Name = "clDate"
        Me.clDate.OptionsColumn.FixedWidth = True
        Me.clDate.OptionsColumn.ReadOnly = True
        Me.clDate.Visible = True
        Me.clDate.VisibleIndex = 0
        Me.clDate.Width = 100
        '
        'GridColumn16
        '
        Me.GridColumn16.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn16.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn16.AppearanceHeader.Options.UseFont = True
        Me.GridColumn16.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn16.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn16.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn16.Caption = "Занимаемая должность"
        Me.GridColumn16.ColumnEdit = Me.repositoryItemMemoEdit3
        Me.GridColumn16.FieldName = "Post"
        Me.GridColumn16.Name = "GridColumn16"
        Me.GridColumn16.OptionsColumn.ReadOnly = True
        Me.GridColumn16.Visible = True
        Me.GridColumn16.VisibleIndex = 1
        Me.GridColumn16.Width = 130
        '
        'repositoryItemMemoEdit3
        '
        Me.repositoryItemMemoEdit3.Name = "repositoryItemMemoEdit3"
        '
        'clCareer
        '
        Me.clCareer.AppearanceCell.Options.UseTextOptions = True
        Me.clCareer.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clCareer.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clCareer.AppearanceHeader.Options.UseFont = True
        Me.clCareer.AppearanceHeader.Options.UseTextOptions = True
        Me.clCareer.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clCareer.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clCareer.Caption = "Выпускник трудоустроен"
        Me.clCareer.ColumnEdit = Me.RepositoryItemMemoEdit11
        Me.clCareer.FieldName = "Employment"
        Me.clCareer.Name = "clCareer"
        Me.clCareer.OptionsColumn.ReadOnly = True
        Me.clCareer.Visible = True
        Me.clCareer.VisibleIndex = 2
        Me.clCareer.Width = 140
        '
        'RepositoryItemMemoEdit11
        '
        Me.RepositoryItemMemoEdit11.Name = "RepositoryItemMemoEdit11"
        '
        'clMoney
        '
        Me.clMoney.AppearanceCell.Options.UseTextOptions = True
        Me.clMoney.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clMoney.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clMoney.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clMoney.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clMoney.AppearanceHeader.Options.UseFont = True
        Me.clMoney.AppearanceHeader.Options.UseTextOptions = True
        Me.clMoney.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clMoney.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clMoney.Caption = "Уровень заработной платы"
        Me.clMoney.ColumnEdit = Me.RepositoryItemMemoEdit12
        Me.clMoney.FieldName = "Money"
        Me.clMoney.Name = "clMoney"
        Me.clMoney.OptionsColumn.FixedWidth = True
        Me.clMoney.OptionsColumn.ReadOnly = True
        Me.clMoney.Visible = True
        Me.clMoney.VisibleIndex = 3
        Me.clMoney.Width = 110
        '
        'RepositoryItemMemoEdit12
        '
        Me.RepositoryItemMemoEdit12.Name = "RepositoryItemMemoEdit12"
        '
        'clPerspective
        '
        Me.clPerspective.AppearanceCell.Options.UseTextOptions = True
        Me.clPerspective.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPerspective.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clPerspective.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clPerspective.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clPerspective.AppearanceHeader.Options.UseFont = True
        Me.clPerspective.AppearanceHeader.Options.UseTextOptions = True
        Me.clPerspective.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clPerspective.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clPerspective.Caption = "Удовлетворенность программой подготовки"
        Me.clPerspective.ColumnEdit = Me.RepositoryItemMemoEdit13
        Me.clPerspective.FieldName = "Satisfaction"
        Me.clPerspective.Name = "clPerspective"
        Me.clPerspective.OptionsColumn.ReadOnly = True
        Me.clPerspective.Visible = True
        Me.clPerspective.VisibleIndex = 4
        Me.clPerspective.Width = 130
        '
        'RepositoryItemMemoEdit13
        '
        Me.RepositoryItemMemoEdit13.Name = "RepositoryItemMemoEdit13"
        '
        'clSkills
        '
        Me.clSkills.AppearanceCell.Options.UseTextOptions = True
        Me.clSkills.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clSkills.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clSkills.AppearanceHeader.Options.UseFont = True
        Me.clSkills.AppearanceHeader.Options.UseTextOptions = True
        Me.clSkills.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSkills.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clSkills.Caption = "Ключевые знания, умения и навыки, необходимые в образовательной программе по мне" & _
    "нию выпускника"
        Me.clSkills.ColumnEdit = Me.RepositoryItemMemoEdit14
        Me.clSkills.FieldName = "Skills"
        Me.clSkills.Name = "clSkills"
        Me.clSkills.OptionsColumn.ReadOnly = True
        Me.clSkills.Visible = True
        Me.clSkills.VisibleIndex = 5
        Me.clSkills.Width = 195
        '
        'RepositoryItemMemoEdit14
        '
        Me.RepositoryItemMemoEdit14.Name = "RepositoryItemMemoEdit14"
        '
        'clFunctions
        '
        Me.clFunctions.AppearanceCell.Options.UseTextOptions = True
        Me.clFunctions.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clFunctions.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clFunctions.AppearanceHeader.Options.UseFont = True
        Me.clFunctions.AppearanceHeader.Options.UseTextOptions = True
        Me.clFunctions.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clFunctions.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clFunctions.Caption = "Необходимые должностные функции по мнению выпускника"
        Me.clFunctions.ColumnEdit = Me.RepositoryItemMemoEdit14
        Me.clFunctions.FieldName = "Functions"
        Me.clFunctions.Name = "clFunctions"
        Me.clFunctions.OptionsColumn.ReadOnly = True
        Me.clFunctions.Visible = True
        Me.clFunctions.VisibleIndex = 6
        Me.clFunctions.Width = 185
        '
        'clSoft
        '
        Me.clSoft.AppearanceCell.Options.UseTextOptions = True
        Me.clSoft.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clSoft.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clSoft.AppearanceHeader.Options.UseFont = True
        Me.clSoft.AppearanceHeader.Options.UseTextOptions = True
        Me.clSoft.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSoft.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clSoft.Caption = "Необходимое программное обеспечение по мнению выпускника"
        Me.clSoft.ColumnEdit = Me.RepositoryItemMemoEdit5
        Me.clSoft.FieldName = "Soft"
        Me.clSoft.Name = "clSoft"
        Me.clSoft.OptionsColumn.ReadOnly = True
        Me.clSoft.Visible = True
        Me.clSoft.VisibleIndex = 7
        Me.clSoft.Width = 183
        '
        'RepositoryItemMemoEdit5
        '
        Me.RepositoryItemMemoEdit5.Name = "RepositoryItemMemoEdit5"
        '
        'clOrg
        '
        Me.clOrg.AppearanceCell.Options.UseTextOptions = True
        Me.clOrg.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clOrg.AppearanceHeader.Options.UseTextOptions = True
        Me.clOrg.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clOrg.Caption = "Организация"
        Me.clOrg.FieldName = "OrgId"
        Me.clOrg.Name = "clOrg"
        Me.clOrg.Visible = True
        Me.clOrg.VisibleIndex = 8
        '
        'ucWishesOfGraduates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gcWishes)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucWishesOfGraduates"
        Me.Size = New System.Drawing.Size(1175, 550)
        CType(Me.BarManagerWishes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgDetailView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgBlockView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcWishes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvWishes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManagerWishes As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents bbiSelectWithes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiExportToExcel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bbiPlanForTrack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiShowDiscs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents rgDetailView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemRadioGroup2 As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents rgBlockView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents gcWishes As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvWishes As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn15 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clSelect As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents clDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn16 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repositoryItemMemoEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents clCareer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit11 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents clMoney As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit12 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents clPerspective As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit13 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents clSkills As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit14 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents clFunctions As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clSoft As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents clOrg As DevExpress.XtraGrid.Columns.GridColumn

End Class
