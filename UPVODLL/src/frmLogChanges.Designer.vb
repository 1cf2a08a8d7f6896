<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogChanges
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogChanges))
        Me.GridLogControl = New DevExpress.XtraGrid.GridControl()
        Me.GridLog = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CourseCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DateChangeCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.PrSymbolCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.NameVZCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditTypeVZ = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btSaveLog = New System.Windows.Forms.Button()
        CType(Me.GridLogControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditTypeVZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridLogControl
        '
        Me.GridLogControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridLogControl.Location = New System.Drawing.Point(2, 3)
        Me.GridLogControl.MainView = Me.GridLog
        Me.GridLogControl.Name = "GridLogControl"
        Me.GridLogControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemLookUpEditTypeVZ, Me.RepositoryItemCheckEdit1, Me.RepositoryItemCheckEdit2, Me.RepositoryItemCheckEdit3, Me.RepositoryItemTextEdit1, Me.RepositoryItemDateEdit1})
        Me.GridLogControl.Size = New System.Drawing.Size(821, 388)
        Me.GridLogControl.TabIndex = 209
        Me.GridLogControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridLog})
        '
        'GridLog
        '
        Me.GridLog.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridLog.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridLog.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.GridLog.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.GridLog.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.GridLog.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridLog.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridLog.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridLog.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridLog.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.GridLog.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.GridLog.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.GridLog.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.GridLog.Appearance.Empty.Options.UseBackColor = True
        Me.GridLog.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridLog.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridLog.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridLog.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridLog.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.GridLog.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.GridLog.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.GridLog.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridLog.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.GridLog.Appearance.FilterPanel.Options.UseBackColor = True
        Me.GridLog.Appearance.FilterPanel.Options.UseForeColor = True
        Me.GridLog.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.GridLog.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridLog.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.GridLog.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridLog.Appearance.FocusedCell.Options.UseForeColor = True
        Me.GridLog.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridLog.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.GridLog.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridLog.Appearance.FocusedRow.Options.UseForeColor = True
        Me.GridLog.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridLog.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridLog.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridLog.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.GridLog.Appearance.FooterPanel.Options.UseForeColor = True
        Me.GridLog.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridLog.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridLog.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.GroupButton.Options.UseBackColor = True
        Me.GridLog.Appearance.GroupButton.Options.UseBorderColor = True
        Me.GridLog.Appearance.GroupButton.Options.UseForeColor = True
        Me.GridLog.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridLog.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridLog.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridLog.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.GridLog.Appearance.GroupFooter.Options.UseForeColor = True
        Me.GridLog.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridLog.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridLog.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridLog.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridLog.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridLog.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GridLog.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridLog.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridLog.Appearance.GroupRow.Options.UseFont = True
        Me.GridLog.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridLog.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridLog.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridLog.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridLog.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridLog.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridLog.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.GridLog.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridLog.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.GridLog.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.GridLog.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.GridLog.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridLog.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridLog.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.GridLog.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.OddRow.Options.UseBackColor = True
        Me.GridLog.Appearance.OddRow.Options.UseForeColor = True
        Me.GridLog.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridLog.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridLog.Appearance.Preview.Options.UseBackColor = True
        Me.GridLog.Appearance.Preview.Options.UseForeColor = True
        Me.GridLog.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.GridLog.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.GridLog.Appearance.Row.Options.UseBackColor = True
        Me.GridLog.Appearance.Row.Options.UseForeColor = True
        Me.GridLog.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.GridLog.Appearance.RowSeparator.Options.UseBackColor = True
        Me.GridLog.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.GridLog.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.GridLog.Appearance.SelectedRow.Options.UseBackColor = True
        Me.GridLog.Appearance.SelectedRow.Options.UseForeColor = True
        Me.GridLog.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridLog.Appearance.VertLine.Options.UseBackColor = True
        Me.GridLog.ColumnPanelRowHeight = 30
        Me.GridLog.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CourseCol, Me.DateChangeCol, Me.PrSymbolCol, Me.NameVZCol})
        Me.GridLog.GridControl = Me.GridLogControl
        Me.GridLog.GroupCount = 1
        Me.GridLog.Name = "GridLog"
        Me.GridLog.OptionsView.EnableAppearanceEvenRow = True
        Me.GridLog.OptionsView.EnableAppearanceOddRow = True
        Me.GridLog.OptionsView.RowAutoHeight = True
        Me.GridLog.OptionsView.ShowDetailButtons = False
        Me.GridLog.OptionsView.ShowGroupPanel = False
        Me.GridLog.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.CourseCol, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'CourseCol
        '
        Me.CourseCol.Caption = "Курс"
        Me.CourseCol.FieldName = "Course"
        Me.CourseCol.Name = "CourseCol"
        '
        'DateChangeCol
        '
        Me.DateChangeCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateChangeCol.AppearanceCell.Options.UseFont = True
        Me.DateChangeCol.AppearanceCell.Options.UseTextOptions = True
        Me.DateChangeCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DateChangeCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.DateChangeCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DateChangeCol.AppearanceHeader.Options.UseFont = True
        Me.DateChangeCol.AppearanceHeader.Options.UseTextOptions = True
        Me.DateChangeCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DateChangeCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.DateChangeCol.Caption = "Измененная дата"
        Me.DateChangeCol.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.DateChangeCol.FieldName = "Date"
        Me.DateChangeCol.Name = "DateChangeCol"
        Me.DateChangeCol.OptionsColumn.AllowEdit = False
        Me.DateChangeCol.OptionsColumn.FixedWidth = True
        Me.DateChangeCol.Visible = True
        Me.DateChangeCol.VisibleIndex = 0
        Me.DateChangeCol.Width = 120
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'PrSymbolCol
        '
        Me.PrSymbolCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PrSymbolCol.AppearanceCell.Options.UseFont = True
        Me.PrSymbolCol.AppearanceCell.Options.UseTextOptions = True
        Me.PrSymbolCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.PrSymbolCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.PrSymbolCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PrSymbolCol.AppearanceHeader.Options.UseFont = True
        Me.PrSymbolCol.AppearanceHeader.Options.UseTextOptions = True
        Me.PrSymbolCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.PrSymbolCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.PrSymbolCol.Caption = "Предыдущий символ в графике"
        Me.PrSymbolCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.PrSymbolCol.FieldName = "PrSymbol"
        Me.PrSymbolCol.Name = "PrSymbolCol"
        Me.PrSymbolCol.OptionsColumn.AllowEdit = False
        Me.PrSymbolCol.OptionsColumn.FixedWidth = True
        Me.PrSymbolCol.OptionsFilter.AllowFilter = False
        Me.PrSymbolCol.Visible = True
        Me.PrSymbolCol.VisibleIndex = 1
        Me.PrSymbolCol.Width = 335
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'NameVZCol
        '
        Me.NameVZCol.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameVZCol.AppearanceCell.Options.UseFont = True
        Me.NameVZCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameVZCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameVZCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameVZCol.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NameVZCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameVZCol.AppearanceHeader.Options.UseFont = True
        Me.NameVZCol.AppearanceHeader.Options.UseTextOptions = True
        Me.NameVZCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NameVZCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NameVZCol.Caption = "Заменен на символ в графике"
        Me.NameVZCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameVZCol.FieldName = "NewSymbol"
        Me.NameVZCol.Name = "NameVZCol"
        Me.NameVZCol.OptionsColumn.AllowEdit = False
        Me.NameVZCol.Visible = True
        Me.NameVZCol.VisibleIndex = 2
        Me.NameVZCol.Width = 335
        '
        'RepositoryItemLookUpEditTypeVZ
        '
        Me.RepositoryItemLookUpEditTypeVZ.AutoHeight = False
        Me.RepositoryItemLookUpEditTypeVZ.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.RepositoryItemLookUpEditTypeVZ.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditTypeVZ.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
        Me.RepositoryItemLookUpEditTypeVZ.Name = "RepositoryItemLookUpEditTypeVZ"
        Me.RepositoryItemLookUpEditTypeVZ.NullText = ""
        Me.RepositoryItemLookUpEditTypeVZ.ShowFooter = False
        Me.RepositoryItemLookUpEditTypeVZ.ShowHeader = False
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'RepositoryItemCheckEdit3
        '
        Me.RepositoryItemCheckEdit3.AutoHeight = False
        Me.RepositoryItemCheckEdit3.Name = "RepositoryItemCheckEdit3"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Mask.EditMask = "\p{L}+"
        Me.RepositoryItemTextEdit1.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.Tag = ""
        '
        'btOK
        '
        Me.btOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Location = New System.Drawing.Point(723, 397)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(100, 23)
        Me.btOK.TabIndex = 211
        Me.btOK.Text = "ОК"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btSaveLog
        '
        Me.btSaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSaveLog.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btSaveLog.Location = New System.Drawing.Point(616, 397)
        Me.btSaveLog.Name = "btSaveLog"
        Me.btSaveLog.Size = New System.Drawing.Size(100, 23)
        Me.btSaveLog.TabIndex = 212
        Me.btSaveLog.Text = "Сохранить отчет"
        Me.btSaveLog.UseVisualStyleBackColor = True
        '
        'frmLogChanges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(835, 429)
        Me.Controls.Add(Me.btSaveLog)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.GridLogControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLogChanges"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Список изменений"
        CType(Me.GridLogControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditTypeVZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridLogControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridLog As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCheckEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents NameVZCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents PrSymbolCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemLookUpEditTypeVZ As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents DateChangeCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents CourseCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btSaveLog As System.Windows.Forms.Button
End Class
