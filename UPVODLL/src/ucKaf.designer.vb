<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucKaf
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.bbiRedactorKaf = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCardKaf = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.mrgView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckedComboBoxEditH = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.RepositoryItemCheckedComboBoxEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit()
        Me.GridControlKaf = New DevExpress.XtraGrid.GridControl()
        Me.GridKafedry = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CodeKafCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AbbrKafCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NameKafCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.NumOrderCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateOrderCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlKaf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridKafedry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 3"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Custom 3"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "BarSubItem1"
        Me.BarSubItem1.Id = 9
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbiRedactorKaf, Me.bbiCardKaf})
        Me.BarManager1.MaxItemId = 18
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.mrgView, Me.RepositoryItemTextEdit1, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckedComboBoxEditH, Me.RepositoryItemCheckedComboBoxEdit2})
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiRedactorKaf), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiCardKaf)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Custom 3"
        '
        'bbiRedactorKaf
        '
        Me.bbiRedactorKaf.Caption = "Редактор наименований кафедр"
        Me.bbiRedactorKaf.Id = 16
        Me.bbiRedactorKaf.ImageOptions.Image = My.Resources.Resources.page_edit
        Me.bbiRedactorKaf.Name = "bbiRedactorKaf"
        Me.bbiRedactorKaf.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'bbiCardKaf
        '
        Me.bbiCardKaf.Caption = "Карточка кафедры"
        Me.bbiCardKaf.Id = 17
        Me.bbiCardKaf.ImageOptions.Image = My.Resources.Resources.Comment
        Me.bbiCardKaf.Name = "bbiCardKaf"
        Me.bbiCardKaf.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(804, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 679)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(804, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 648)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(804, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 648)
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
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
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
        'RepositoryItemCheckedComboBoxEdit2
        '
        Me.RepositoryItemCheckedComboBoxEdit2.AutoHeight = False
        Me.RepositoryItemCheckedComboBoxEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemCheckedComboBoxEdit2.Name = "RepositoryItemCheckedComboBoxEdit2"
        '
        'GridControlKaf
        '
        Me.GridControlKaf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlKaf.Location = New System.Drawing.Point(0, 31)
        Me.GridControlKaf.MainView = Me.GridKafedry
        Me.GridControlKaf.Name = "GridControlKaf"
        Me.GridControlKaf.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit5, Me.RepositoryItemDateEdit1})
        Me.GridControlKaf.Size = New System.Drawing.Size(804, 648)
        Me.GridControlKaf.TabIndex = 209
        Me.GridControlKaf.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridKafedry})
        '
        'GridKafedry
        '
        Me.GridKafedry.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKafedry.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKafedry.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.GridKafedry.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.GridKafedry.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.GridKafedry.Appearance.Empty.Options.UseBackColor = True
        Me.GridKafedry.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridKafedry.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridKafedry.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKafedry.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKafedry.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.GridKafedry.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.GridKafedry.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridKafedry.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.GridKafedry.Appearance.FilterPanel.Options.UseBackColor = True
        Me.GridKafedry.Appearance.FilterPanel.Options.UseForeColor = True
        Me.GridKafedry.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.GridKafedry.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridKafedry.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.GridKafedry.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridKafedry.Appearance.FocusedCell.Options.UseForeColor = True
        Me.GridKafedry.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKafedry.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKafedry.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridKafedry.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.FooterPanel.Options.UseForeColor = True
        Me.GridKafedry.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKafedry.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKafedry.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.GroupButton.Options.UseBackColor = True
        Me.GridKafedry.Appearance.GroupButton.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.GroupButton.Options.UseForeColor = True
        Me.GridKafedry.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKafedry.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKafedry.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridKafedry.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.GroupFooter.Options.UseForeColor = True
        Me.GridKafedry.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridKafedry.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridKafedry.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridKafedry.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKafedry.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKafedry.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GridKafedry.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridKafedry.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.GroupRow.Options.UseFont = True
        Me.GridKafedry.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridKafedry.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKafedry.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKafedry.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKafedry.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridKafedry.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridKafedry.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.GridKafedry.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.GridKafedry.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridKafedry.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.GridKafedry.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.OddRow.Options.UseBackColor = True
        Me.GridKafedry.Appearance.OddRow.Options.UseForeColor = True
        Me.GridKafedry.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridKafedry.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridKafedry.Appearance.Preview.Options.UseBackColor = True
        Me.GridKafedry.Appearance.Preview.Options.UseForeColor = True
        Me.GridKafedry.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.GridKafedry.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.GridKafedry.Appearance.Row.Options.UseBackColor = True
        Me.GridKafedry.Appearance.Row.Options.UseForeColor = True
        Me.GridKafedry.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.GridKafedry.Appearance.RowSeparator.Options.UseBackColor = True
        Me.GridKafedry.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.GridKafedry.Appearance.VertLine.Options.UseBackColor = True
        Me.GridKafedry.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridKafedry.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridKafedry.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridKafedry.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridKafedry.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridKafedry.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridKafedry.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridKafedry.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridKafedry.ColumnPanelRowHeight = 30
        Me.GridKafedry.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CodeKafCol, Me.AbbrKafCol, Me.NameKafCol, Me.NumOrderCol, Me.DateOrderCol})
        Me.GridKafedry.GridControl = Me.GridControlKaf
        Me.GridKafedry.Name = "GridKafedry"
        Me.GridKafedry.OptionsNavigation.AutoFocusNewRow = True
        Me.GridKafedry.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridKafedry.OptionsView.EnableAppearanceEvenRow = True
        Me.GridKafedry.OptionsView.EnableAppearanceOddRow = True
        Me.GridKafedry.OptionsView.RowAutoHeight = True
        Me.GridKafedry.OptionsView.ShowDetailButtons = False
        Me.GridKafedry.OptionsView.ShowGroupPanel = False
        '
        'CodeKafCol
        '
        Me.CodeKafCol.AppearanceCell.Options.UseTextOptions = True
        Me.CodeKafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeKafCol.AppearanceHeader.Options.UseTextOptions = True
        Me.CodeKafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeKafCol.Caption = "Номер"
        Me.CodeKafCol.DisplayFormat.FormatString = "d"
        Me.CodeKafCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.CodeKafCol.FieldName = "Номер"
        Me.CodeKafCol.Name = "CodeKafCol"
        Me.CodeKafCol.OptionsColumn.AllowEdit = False
        Me.CodeKafCol.OptionsColumn.FixedWidth = True
        Me.CodeKafCol.Visible = True
        Me.CodeKafCol.VisibleIndex = 0
        Me.CodeKafCol.Width = 60
        '
        'AbbrKafCol
        '
        Me.AbbrKafCol.AppearanceCell.Options.UseTextOptions = True
        Me.AbbrKafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AbbrKafCol.AppearanceHeader.Options.UseTextOptions = True
        Me.AbbrKafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AbbrKafCol.Caption = "Аббревиатура"
        Me.AbbrKafCol.FieldName = "Сокращение"
        Me.AbbrKafCol.MinWidth = 90
        Me.AbbrKafCol.Name = "AbbrKafCol"
        Me.AbbrKafCol.OptionsColumn.AllowEdit = False
        Me.AbbrKafCol.OptionsColumn.FixedWidth = True
        Me.AbbrKafCol.Visible = True
        Me.AbbrKafCol.VisibleIndex = 1
        Me.AbbrKafCol.Width = 90
        '
        'NameKafCol
        '
        Me.NameKafCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameKafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameKafCol.Caption = "Название кафедры"
        Me.NameKafCol.ColumnEdit = Me.RepositoryItemMemoEdit5
        Me.NameKafCol.FieldName = "Название"
        Me.NameKafCol.Name = "NameKafCol"
        Me.NameKafCol.OptionsColumn.AllowEdit = False
        Me.NameKafCol.Visible = True
        Me.NameKafCol.VisibleIndex = 2
        Me.NameKafCol.Width = 456
        '
        'RepositoryItemMemoEdit5
        '
        Me.RepositoryItemMemoEdit5.Name = "RepositoryItemMemoEdit5"
        '
        'NumOrderCol
        '
        Me.NumOrderCol.AppearanceCell.Options.UseTextOptions = True
        Me.NumOrderCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumOrderCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NumOrderCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NumOrderCol.Caption = "Номер приказа"
        Me.NumOrderCol.FieldName = "NumOrder"
        Me.NumOrderCol.Name = "NumOrderCol"
        Me.NumOrderCol.OptionsColumn.FixedWidth = True
        Me.NumOrderCol.Visible = True
        Me.NumOrderCol.VisibleIndex = 3
        Me.NumOrderCol.Width = 90
        '
        'DateOrderCol
        '
        Me.DateOrderCol.AppearanceCell.Options.UseTextOptions = True
        Me.DateOrderCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DateOrderCol.AppearanceHeader.Options.UseTextOptions = True
        Me.DateOrderCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DateOrderCol.Caption = "Дата приказа"
        Me.DateOrderCol.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.DateOrderCol.FieldName = "DateOrder"
        Me.DateOrderCol.Name = "DateOrderCol"
        Me.DateOrderCol.OptionsColumn.FixedWidth = True
        Me.DateOrderCol.Visible = True
        Me.DateOrderCol.VisibleIndex = 4
        Me.DateOrderCol.Width = 120
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'ucKaf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GridControlKaf)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucKaf"
        Me.Size = New System.Drawing.Size(804, 679)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEditH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckedComboBoxEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlKaf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridKafedry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents bbiRedactorKaf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiCardKaf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents mrgView As DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckedComboBoxEditH As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents RepositoryItemCheckedComboBoxEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit
    Friend WithEvents GridControlKaf As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridKafedry As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CodeKafCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AbbrKafCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NameKafCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents NumOrderCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DateOrderCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
End Class
