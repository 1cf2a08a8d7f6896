<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAuds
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
        Me.gcAuds = New DevExpress.XtraGrid.GridControl()
        Me.gvAuds = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tsSpecComis = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbAddHeader = New System.Windows.Forms.ToolStripButton()
        Me.tsbEditHeader = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelHeader = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbAddRow = New System.Windows.Forms.ToolStripButton()
        Me.tsbtDelRow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbUp = New System.Windows.Forms.ToolStripButton()
        Me.tsmDown = New System.Windows.Forms.ToolStripButton()
        Me.pAddHeader = New System.Windows.Forms.Panel()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.bOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiImportFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportFromDB = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.gcAuds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvAuds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSpecComis.SuspendLayout()
        Me.pAddHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'gcAuds
        '
        Me.gcAuds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcAuds.Location = New System.Drawing.Point(0, 101)
        Me.gcAuds.MainView = Me.gvAuds
        Me.gcAuds.MaximumSize = New System.Drawing.Size(760, 0)
        Me.gcAuds.Name = "gcAuds"
        Me.gcAuds.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.gcAuds.Size = New System.Drawing.Size(731, 401)
        Me.gcAuds.TabIndex = 1
        Me.gcAuds.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvAuds})
        '
        'gvAuds
        '
        Me.gvAuds.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvAuds.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvAuds.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.gvAuds.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.gvAuds.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.gvAuds.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvAuds.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.gvAuds.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvAuds.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvAuds.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.gvAuds.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.gvAuds.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.gvAuds.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.Empty.Options.UseBackColor = True
        Me.gvAuds.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.EvenRow.Options.UseBackColor = True
        Me.gvAuds.Appearance.EvenRow.Options.UseForeColor = True
        Me.gvAuds.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvAuds.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvAuds.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.gvAuds.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.gvAuds.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.gvAuds.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.gvAuds.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.FilterPanel.Options.UseBackColor = True
        Me.gvAuds.Appearance.FilterPanel.Options.UseForeColor = True
        Me.gvAuds.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.gvAuds.Appearance.FixedLine.Options.UseBackColor = True
        Me.gvAuds.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvAuds.Appearance.FocusedCell.Options.UseForeColor = True
        Me.gvAuds.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.gvAuds.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.FocusedRow.Options.UseBackColor = True
        Me.gvAuds.Appearance.FocusedRow.Options.UseForeColor = True
        Me.gvAuds.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvAuds.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvAuds.Appearance.FooterPanel.Options.UseBackColor = True
        Me.gvAuds.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.gvAuds.Appearance.FooterPanel.Options.UseForeColor = True
        Me.gvAuds.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvAuds.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvAuds.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.GroupButton.Options.UseBackColor = True
        Me.gvAuds.Appearance.GroupButton.Options.UseBorderColor = True
        Me.gvAuds.Appearance.GroupButton.Options.UseForeColor = True
        Me.gvAuds.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvAuds.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvAuds.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.GroupFooter.Options.UseBackColor = True
        Me.gvAuds.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.gvAuds.Appearance.GroupFooter.Options.UseForeColor = True
        Me.gvAuds.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.gvAuds.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvAuds.Appearance.GroupPanel.Options.UseForeColor = True
        Me.gvAuds.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvAuds.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.gvAuds.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.gvAuds.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvAuds.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvAuds.Appearance.GroupRow.Options.UseFont = True
        Me.gvAuds.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvAuds.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvAuds.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gvAuds.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvAuds.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvAuds.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.gvAuds.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.gvAuds.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gvAuds.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.gvAuds.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.gvAuds.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.gvAuds.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.gvAuds.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvAuds.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.OddRow.Options.UseBackColor = True
        Me.gvAuds.Appearance.OddRow.Options.UseForeColor = True
        Me.gvAuds.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvAuds.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.gvAuds.Appearance.Preview.Options.UseBackColor = True
        Me.gvAuds.Appearance.Preview.Options.UseForeColor = True
        Me.gvAuds.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.gvAuds.Appearance.Row.Options.UseBackColor = True
        Me.gvAuds.Appearance.Row.Options.UseForeColor = True
        Me.gvAuds.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.RowSeparator.Options.UseBackColor = True
        Me.gvAuds.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.gvAuds.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.gvAuds.Appearance.SelectedRow.Options.UseBackColor = True
        Me.gvAuds.Appearance.SelectedRow.Options.UseForeColor = True
        Me.gvAuds.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.gvAuds.Appearance.VertLine.Options.UseBackColor = True
        Me.gvAuds.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn3, Me.GridColumn1, Me.GridColumn2, Me.GridColumn4})
        Me.gvAuds.GridControl = Me.gcAuds
        Me.gvAuds.GroupFormat = "{1} {2} "
        Me.gvAuds.Name = "gvAuds"
        Me.gvAuds.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvAuds.OptionsSelection.MultiSelect = True
        Me.gvAuds.OptionsView.EnableAppearanceEvenRow = True
        Me.gvAuds.OptionsView.EnableAppearanceOddRow = True
        Me.gvAuds.OptionsView.RowAutoHeight = True
        Me.gvAuds.OptionsView.ShowGroupPanel = False
        Me.gvAuds.OptionsView.ShowIndicator = False
        Me.gvAuds.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn3, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn3.Caption = "№"
        Me.GridColumn3.FieldName = "ПП"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.FixedWidth = True
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 0
        Me.GridColumn3.Width = 80
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.Caption = "Наименование"
        Me.GridColumn1.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.GridColumn1.FieldName = "Наименование"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 1
        Me.GridColumn1.Width = 649
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.RepositoryItemMemoEdit1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'GridColumn2
        '
        Me.GridColumn2.Caption = "Раздел"
        Me.GridColumn2.FieldName = "Раздел"
        Me.GridColumn2.Name = "GridColumn2"
        '
        'GridColumn4
        '
        Me.GridColumn4.Caption = "Номер"
        Me.GridColumn4.FieldName = "Block"
        Me.GridColumn4.Name = "GridColumn4"
        '
        'tsSpecComis
        '
        Me.tsSpecComis.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsSpecComis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel5, Me.tsbAddHeader, Me.tsbEditHeader, Me.tsbDelHeader, Me.ToolStripSeparator20, Me.ToolStripLabel6, Me.tsbAddRow, Me.tsbtDelRow, Me.ToolStripSeparator1, Me.ToolStripSeparator2, Me.tsbUp, Me.tsmDown, Me.ToolStripSeparator3, Me.ToolStripDropDownButton1})
        Me.tsSpecComis.Location = New System.Drawing.Point(0, 0)
        Me.tsSpecComis.Name = "tsSpecComis"
        Me.tsSpecComis.Size = New System.Drawing.Size(731, 25)
        Me.tsSpecComis.TabIndex = 2
        Me.tsSpecComis.Text = "ToolStrip2"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripLabel5.Text = "Раздел"
        '
        'tsbAddHeader
        '
        Me.tsbAddHeader.Image = My.Resources.Resources.Add_16x16
        Me.tsbAddHeader.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddHeader.Name = "tsbAddHeader"
        Me.tsbAddHeader.Size = New System.Drawing.Size(79, 22)
        Me.tsbAddHeader.Text = "Добавить"
        '
        'tsbEditHeader
        '
        Me.tsbEditHeader.Image = My.Resources.Resources.page_edit
        Me.tsbEditHeader.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditHeader.Name = "tsbEditHeader"
        Me.tsbEditHeader.Size = New System.Drawing.Size(114, 22)
        Me.tsbEditHeader.Text = "Переименовать"
        '
        'tsbDelHeader
        '
        Me.tsbDelHeader.Image = My.Resources.Resources.cross
        Me.tsbDelHeader.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelHeader.Name = "tsbDelHeader"
        Me.tsbDelHeader.Size = New System.Drawing.Size(71, 22)
        Me.tsbDelHeader.Text = "Удалить"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripLabel6.Text = "Строки"
        '
        'tsbAddRow
        '
        Me.tsbAddRow.Image = My.Resources.Resources.Add_16x16
        Me.tsbAddRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddRow.Name = "tsbAddRow"
        Me.tsbAddRow.Size = New System.Drawing.Size(79, 22)
        Me.tsbAddRow.Text = "Добавить"
        '
        'tsbtDelRow
        '
        Me.tsbtDelRow.Image = My.Resources.Resources.cross
        Me.tsbtDelRow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtDelRow.Name = "tsbtDelRow"
        Me.tsbtDelRow.Size = New System.Drawing.Size(71, 22)
        Me.tsbtDelRow.Text = "Удалить"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbUp
        '
        Me.tsbUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUp.Image = My.Resources.Resources.D_up
        Me.tsbUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUp.Name = "tsbUp"
        Me.tsbUp.Size = New System.Drawing.Size(23, 22)
        Me.tsbUp.Text = "Поднять"
        '
        'tsmDown
        '
        Me.tsmDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmDown.Image = My.Resources.Resources.D_down
        Me.tsmDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmDown.Name = "tsmDown"
        Me.tsmDown.Size = New System.Drawing.Size(23, 22)
        Me.tsmDown.Text = "Опустить"
        '
        'pAddHeader
        '
        Me.pAddHeader.Controls.Add(Me.bCancel)
        Me.pAddHeader.Controls.Add(Me.bOK)
        Me.pAddHeader.Controls.Add(Me.Label1)
        Me.pAddHeader.Controls.Add(Me.txtHeader)
        Me.pAddHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pAddHeader.Location = New System.Drawing.Point(0, 25)
        Me.pAddHeader.Name = "pAddHeader"
        Me.pAddHeader.Size = New System.Drawing.Size(731, 76)
        Me.pAddHeader.TabIndex = 3
        Me.pAddHeader.Visible = False
        '
        'bCancel
        '
        Me.bCancel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.bCancel.Location = New System.Drawing.Point(84, 47)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 3
        Me.bCancel.Text = "Отмена"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'bOK
        '
        Me.bOK.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.bOK.Location = New System.Drawing.Point(3, 47)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 2
        Me.bOK.Text = "ОК"
        Me.bOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Введите название раздела"
        '
        'txtHeader
        '
        Me.txtHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHeader.Location = New System.Drawing.Point(3, 21)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(725, 20)
        Me.txtHeader.TabIndex = 0
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportFromFile, Me.tsmiImportFromDB})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.document_letter_download
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "Импорт данных из другого учебного плана"
        '
        'tsmiImportFromFile
        '
        Me.tsmiImportFromFile.Image = My.Resources.Resources.openHS
        Me.tsmiImportFromFile.Name = "tsmiImportFromFile"
        Me.tsmiImportFromFile.Size = New System.Drawing.Size(180, 22)
        Me.tsmiImportFromFile.Text = "Импорт из файла"
        '
        'tsmiImportFromDB
        '
        Me.tsmiImportFromDB.Image = My.Resources.Resources.database_go16
        Me.tsmiImportFromDB.Name = "tsmiImportFromDB"
        Me.tsmiImportFromDB.Size = New System.Drawing.Size(180, 22)
        Me.tsmiImportFromDB.Text = "Импорт из базы"
        '
        'ucAuds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gcAuds)
        Me.Controls.Add(Me.pAddHeader)
        Me.Controls.Add(Me.tsSpecComis)
        Me.Name = "ucAuds"
        Me.Size = New System.Drawing.Size(731, 502)
        CType(Me.gcAuds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvAuds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsSpecComis.ResumeLayout(False)
        Me.tsSpecComis.PerformLayout()
        Me.pAddHeader.ResumeLayout(False)
        Me.pAddHeader.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gcAuds As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvAuds As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tsSpecComis As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbAddHeader As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEditHeader As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDelHeader As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbAddRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tsbtDelRow As System.Windows.Forms.ToolStripButton
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents pAddHeader As System.Windows.Forms.Panel
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiImportFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFromDB As System.Windows.Forms.ToolStripMenuItem

End Class
