<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogKafList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogKafList))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SearchPanel = New UPVODLL.ucSearchMini
        Me.GridKafControl = New DevExpress.XtraGrid.GridControl
        Me.GridKaf = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.CodeKafCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.AbbrKafCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
        Me.NameKafCol = New DevExpress.XtraGrid.Columns.GridColumn
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.bbiAddKaf = New DevExpress.XtraBars.BarButtonItem
        Me.bbiDeleteKaf = New DevExpress.XtraBars.BarButtonItem
        Me.bbiFullDelete = New DevExpress.XtraBars.BarButtonItem
        Me.bbiLoadFromFile = New DevExpress.XtraBars.BarButtonItem
        Me.bbiSaveToFile = New DevExpress.XtraBars.BarButtonItem
        Me.tsbResetCodKaf = New DevExpress.XtraBars.BarButtonItem
        Me.bsiImportListKaf = New DevExpress.XtraBars.BarSubItem
        Me.bbiImportKafList = New DevExpress.XtraBars.BarButtonItem
        Me.bbiImportKafListWithLink = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.bbiImportListKaf = New DevExpress.XtraBars.BarButtonItem
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.GridKafControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridKaf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(499, 479)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Отмена"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'SearchPanel
        '
        Me.SearchPanel.Location = New System.Drawing.Point(3, 481)
        Me.SearchPanel.Name = "SearchPanel"
        Me.SearchPanel.Size = New System.Drawing.Size(465, 27)
        Me.SearchPanel.TabIndex = 206
        Me.SearchPanel.Visible = False
        '
        'GridKafControl
        '
        Me.GridKafControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridKafControl.Location = New System.Drawing.Point(3, 30)
        Me.GridKafControl.MainView = Me.GridKaf
        Me.GridKafControl.Name = "GridKafControl"
        Me.GridKafControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridKafControl.Size = New System.Drawing.Size(642, 443)
        Me.GridKafControl.TabIndex = 207
        Me.GridKafControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridKaf})
        '
        'GridKaf
        '
        Me.GridKaf.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKaf.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKaf.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.GridKaf.Appearance.ColumnFilterButton.Options.UseBorderColor = True
        Me.GridKaf.Appearance.ColumnFilterButton.Options.UseForeColor = True
        Me.GridKaf.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridKaf.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.GridKaf.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridKaf.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKaf.Appearance.ColumnFilterButtonActive.Options.UseBackColor = True
        Me.GridKaf.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = True
        Me.GridKaf.Appearance.ColumnFilterButtonActive.Options.UseForeColor = True
        Me.GridKaf.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.Empty.Options.UseBackColor = True
        Me.GridKaf.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridKaf.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridKaf.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKaf.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKaf.Appearance.FilterCloseButton.Options.UseBackColor = True
        Me.GridKaf.Appearance.FilterCloseButton.Options.UseBorderColor = True
        Me.GridKaf.Appearance.FilterCloseButton.Options.UseForeColor = True
        Me.GridKaf.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridKaf.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.FilterPanel.Options.UseBackColor = True
        Me.GridKaf.Appearance.FilterPanel.Options.UseForeColor = True
        Me.GridKaf.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.GridKaf.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridKaf.Appearance.FocusedCell.BackColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridKaf.Appearance.FocusedCell.Options.UseForeColor = True
        Me.GridKaf.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(49, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.GridKaf.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridKaf.Appearance.FocusedRow.Options.UseForeColor = True
        Me.GridKaf.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKaf.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKaf.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridKaf.Appearance.FooterPanel.Options.UseBorderColor = True
        Me.GridKaf.Appearance.FooterPanel.Options.UseForeColor = True
        Me.GridKaf.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKaf.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKaf.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.GroupButton.Options.UseBackColor = True
        Me.GridKaf.Appearance.GroupButton.Options.UseBorderColor = True
        Me.GridKaf.Appearance.GroupButton.Options.UseForeColor = True
        Me.GridKaf.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKaf.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKaf.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridKaf.Appearance.GroupFooter.Options.UseBorderColor = True
        Me.GridKaf.Appearance.GroupFooter.Options.UseForeColor = True
        Me.GridKaf.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(62, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridKaf.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridKaf.Appearance.GroupPanel.Options.UseForeColor = True
        Me.GridKaf.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKaf.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.GridKaf.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GridKaf.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridKaf.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridKaf.Appearance.GroupRow.Options.UseFont = True
        Me.GridKaf.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridKaf.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKaf.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.GridKaf.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridKaf.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridKaf.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.GridKaf.Appearance.HeaderPanel.Options.UseForeColor = True
        Me.GridKaf.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(106, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.GridKaf.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.GridKaf.Appearance.HideSelectionRow.Options.UseBackColor = True
        Me.GridKaf.Appearance.HideSelectionRow.Options.UseForeColor = True
        Me.GridKaf.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridKaf.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridKaf.Appearance.OddRow.BackColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.OddRow.Options.UseBackColor = True
        Me.GridKaf.Appearance.OddRow.Options.UseForeColor = True
        Me.GridKaf.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridKaf.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.GridKaf.Appearance.Preview.Options.UseBackColor = True
        Me.GridKaf.Appearance.Preview.Options.UseForeColor = True
        Me.GridKaf.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.Row.ForeColor = System.Drawing.Color.Black
        Me.GridKaf.Appearance.Row.Options.UseBackColor = True
        Me.GridKaf.Appearance.Row.Options.UseForeColor = True
        Me.GridKaf.Appearance.RowSeparator.BackColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.RowSeparator.Options.UseBackColor = True
        Me.GridKaf.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.GridKaf.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White
        Me.GridKaf.Appearance.SelectedRow.Options.UseBackColor = True
        Me.GridKaf.Appearance.SelectedRow.Options.UseForeColor = True
        Me.GridKaf.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.GridKaf.Appearance.VertLine.Options.UseBackColor = True
        Me.GridKaf.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.CodeKafCol, Me.AbbrKafCol, Me.NameKafCol})
        Me.GridKaf.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        StyleFormatCondition1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        StyleFormatCondition1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Strikeout)
        StyleFormatCondition1.Appearance.ForeColor = System.Drawing.Color.Silver
        StyleFormatCondition1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition1.Expression = "[Удалена] == 1"
        StyleFormatCondition1.Value1 = True
        Me.GridKaf.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1})
        Me.GridKaf.GridControl = Me.GridKafControl
        Me.GridKaf.Name = "GridKaf"
        Me.GridKaf.OptionsBehavior.SummariesIgnoreNullValues = True
        Me.GridKaf.OptionsNavigation.AutoFocusNewRow = True
        Me.GridKaf.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridKaf.OptionsSelection.MultiSelect = True
        Me.GridKaf.OptionsView.EnableAppearanceEvenRow = True
        Me.GridKaf.OptionsView.EnableAppearanceOddRow = True
        Me.GridKaf.OptionsView.RowAutoHeight = True
        Me.GridKaf.OptionsView.ShowDetailButtons = False
        Me.GridKaf.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.BackColor = System.Drawing.Color.Beige
        Me.GridColumn1.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn1.Caption = "Id"
        Me.GridColumn1.FieldName = "Код"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn1.Width = 40
        '
        'CodeKafCol
        '
        Me.CodeKafCol.AppearanceCell.Options.UseTextOptions = True
        Me.CodeKafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeKafCol.Caption = "Номер"
        Me.CodeKafCol.FieldName = "Номер"
        Me.CodeKafCol.Name = "CodeKafCol"
        Me.CodeKafCol.OptionsColumn.FixedWidth = True
        Me.CodeKafCol.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        Me.CodeKafCol.Visible = True
        Me.CodeKafCol.VisibleIndex = 1
        Me.CodeKafCol.Width = 40
        '
        'AbbrKafCol
        '
        Me.AbbrKafCol.AppearanceCell.Options.UseTextOptions = True
        Me.AbbrKafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AbbrKafCol.AppearanceHeader.Options.UseTextOptions = True
        Me.AbbrKafCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.AbbrKafCol.Caption = "Аббревиатура"
        Me.AbbrKafCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.AbbrKafCol.FieldName = "Сокращение"
        Me.AbbrKafCol.Name = "AbbrKafCol"
        Me.AbbrKafCol.OptionsColumn.FixedWidth = True
        Me.AbbrKafCol.Visible = True
        Me.AbbrKafCol.VisibleIndex = 2
        Me.AbbrKafCol.Width = 100
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.AcceptsReturn = False
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'NameKafCol
        '
        Me.NameKafCol.AppearanceCell.Options.UseTextOptions = True
        Me.NameKafCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameKafCol.Caption = "Название кафедры"
        Me.NameKafCol.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.NameKafCol.FieldName = "Название"
        Me.NameKafCol.Name = "NameKafCol"
        Me.NameKafCol.Visible = True
        Me.NameKafCol.VisibleIndex = 3
        Me.NameKafCol.Width = 419
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbiAddKaf, Me.bbiDeleteKaf, Me.bbiLoadFromFile, Me.bbiSaveToFile, Me.bbiFullDelete, Me.tsbResetCodKaf, Me.bbiImportListKaf, Me.bsiImportListKaf, Me.bbiImportKafList, Me.bbiImportKafListWithLink})
        Me.BarManager1.MaxItemId = 10
        '
        'Bar1
        '
        Me.Bar1.BarName = "Tools"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiAddKaf), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiDeleteKaf), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiFullDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiLoadFromFile, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiSaveToFile), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.tsbResetCodKaf, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(Me.bsiImportListKaf)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Tools"
        '
        'bbiAddKaf
        '
        Me.bbiAddKaf.Hint = "Добавить новую кафедру в список"
        Me.bbiAddKaf.Id = 0
        Me.bbiAddKaf.ImageOptions.Image = My.Resources.Resources.Add_16x16
        Me.bbiAddKaf.Name = "bbiAddKaf"
        '
        'bbiDeleteKaf
        '
        Me.bbiDeleteKaf.Hint = "Установить/снять отметку ""Реорганизовано"""
        Me.bbiDeleteKaf.Id = 1
        Me.bbiDeleteKaf.ImageOptions.Image = My.Resources.Resources.delete
        Me.bbiDeleteKaf.Name = "bbiDeleteKaf"
        '
        'bbiFullDelete
        '
        Me.bbiFullDelete.Caption = "Удалить"
        Me.bbiFullDelete.Id = 4
        Me.bbiFullDelete.ImageOptions.Image = My.Resources.Resources.clear_t
        Me.bbiFullDelete.Name = "bbiFullDelete"
        '
        'bbiLoadFromFile
        '
        Me.bbiLoadFromFile.Hint = "Обновить список кафедр"
        Me.bbiLoadFromFile.Id = 2
        Me.bbiLoadFromFile.ImageOptions.Image = My.Resources.Resources.agt_update
        Me.bbiLoadFromFile.Name = "bbiLoadFromFile"
        '
        'bbiSaveToFile
        '
        Me.bbiSaveToFile.Hint = "Сохранить список кафедр в файл DepNames.dat"
        Me.bbiSaveToFile.Id = 3
        Me.bbiSaveToFile.ImageOptions.Image = My.Resources.Resources.page_save_2376
        Me.bbiSaveToFile.Name = "bbiSaveToFile"
        '
        'tsbResetCodKaf
        '
        Me.tsbResetCodKaf.Caption = "Сбросить код (осторожно!)"
        Me.tsbResetCodKaf.Id = 5
        Me.tsbResetCodKaf.ImageOptions.Image = My.Resources.Resources.adept_update
        Me.tsbResetCodKaf.Name = "tsbResetCodKaf"
        ToolTipTitleItem1.Text = "Сбросить идентификатор кафедры"
        ToolTipItem1.LeftIndent = 6
        ToolTipItem1.Text = resources.GetString("ToolTipItem1.Text")
        SuperToolTip1.Items.Add(ToolTipTitleItem1)
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.tsbResetCodKaf.SuperTip = SuperToolTip1
        '
        'bsiImportListKaf
        '
        Me.bsiImportListKaf.Hint = "Импорт списка кафедр"
        Me.bsiImportListKaf.Id = 7
        Me.bsiImportListKaf.ImageOptions.Image = My.Resources.Resources.impKaf
        Me.bsiImportListKaf.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbiImportKafList), New DevExpress.XtraBars.LinkPersistInfo(Me.bbiImportKafListWithLink)})
        Me.bsiImportListKaf.Name = "bsiImportListKaf"
        Me.bsiImportListKaf.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.bsiImportListKaf.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbiImportKafList
        '
        Me.bbiImportKafList.Caption = "импорт списка кафедр без сохранения закреплений дисциплин"
        Me.bbiImportKafList.Id = 8
        Me.bbiImportKafList.Name = "bbiImportKafList"
        '
        'bbiImportKafListWithLink
        '
        Me.bbiImportKafListWithLink.Caption = "импорт списка кафедр с сохранением закреплений дисциплин"
        Me.bbiImportKafListWithLink.Id = 9
        Me.bbiImportKafListWithLink.Name = "bbiImportKafListWithLink"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(648, 31)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 511)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(648, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 31)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 480)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(648, 31)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 480)
        '
        'bbiImportListKaf
        '
        Me.bbiImportListKaf.Hint = "Импорт списка кафедр из другого плана"
        Me.bbiImportListKaf.Id = 6
        Me.bbiImportListKaf.ImageOptions.Image = My.Resources.Resources.impKaf
        Me.bbiImportListKaf.Name = "bbiImportListKaf"
        '
        'DialogKafList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(648, 511)
        Me.Controls.Add(Me.GridKafControl)
        Me.Controls.Add(Me.SearchPanel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogKafList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Редактор наименований кафедр"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.GridKafControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridKaf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SearchPanel As UPVODLL.ucSearchMini
    Friend WithEvents GridKafControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridKaf As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CodeKafCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NameKafCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents bbiAddKaf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiDeleteKaf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiLoadFromFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents bbiSaveToFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AbbrKafCol As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents bbiFullDelete As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tsbResetCodKaf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiImportListKaf As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bsiImportListKaf As DevExpress.XtraBars.BarSubItem
    Friend WithEvents bbiImportKafList As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbiImportKafListWithLink As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
End Class
