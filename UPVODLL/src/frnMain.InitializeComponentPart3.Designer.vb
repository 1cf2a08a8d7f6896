Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _ 
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.BandedGridColumn39.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn39.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn39.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn39.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn39.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn39.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn39.Caption = "Наименование"
        Me.BandedGridColumn39.ColumnEdit = Me.memoSpecFKName
        Me.BandedGridColumn39.FieldName = "Наименование"
        Me.BandedGridColumn39.Name = "BandedGridColumn39"
        Me.BandedGridColumn39.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn39.Visible = True
        Me.BandedGridColumn39.VisibleIndex = 1
        Me.BandedGridColumn39.Width = 484
        Me.BandedGridColumn40.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn40.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn40.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn40.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn40.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn40.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn40.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn40.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn40.Caption = "Курс"
        Me.BandedGridColumn40.FieldName = "Курс"
        Me.BandedGridColumn40.Name = "BandedGridColumn40"
        Me.BandedGridColumn40.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn40.Visible = True
        Me.BandedGridColumn40.VisibleIndex = 2
        Me.BandedGridColumn40.Width = 60
        Me.BandedGridColumn41.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn41.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn41.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn41.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn41.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn41.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn41.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn41.Caption = "Семестр"
        Me.BandedGridColumn41.FieldName = "Семестр"
        Me.BandedGridColumn41.Name = "BandedGridColumn41"
        Me.BandedGridColumn41.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn41.Visible = True
        Me.BandedGridColumn41.VisibleIndex = 3
        Me.BandedGridColumn41.Width = 65
        Me.BandedGridColumn42.AppearanceHeader.Options.UseImage = True
        Me.BandedGridColumn42.Caption = "+"
        Me.BandedGridColumn42.FieldName = "NoUseInNagrFKinPlan"
        Me.BandedGridColumn42.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.BandedGridColumn42.ImageOptions.ImageIndex = 5
        Me.BandedGridColumn42.Name = "BandedGridColumn42"
        Me.BandedGridColumn42.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn42.ToolTip = "Не учитывать указанные в плане формы контроля данного вида по закрепленным дисци" & _
    "плинам"
        Me.BandedGridColumn42.Visible = True
        Me.BandedGridColumn42.VisibleIndex = 4
        Me.BandedGridColumn42.Width = 20
        Me.clNotIncludeInSum1.AppearanceHeader.Options.UseImage = True
        Me.clNotIncludeInSum1.AppearanceHeader.Options.UseTextOptions = True
        Me.clNotIncludeInSum1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clNotIncludeInSum1.Caption = "+"
        Me.clNotIncludeInSum1.FieldName = "NotIncludeInSum"
        Me.clNotIncludeInSum1.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.clNotIncludeInSum1.ImageOptions.ImageIndex = 9
        Me.clNotIncludeInSum1.Name = "clNotIncludeInSum1"
        Me.clNotIncludeInSum1.OptionsColumn.FixedWidth = True
        Me.clNotIncludeInSum1.ToolTip = "Не включать в сумму форм контроля"
        Me.clNotIncludeInSum1.Visible = True
        Me.clNotIncludeInSum1.VisibleIndex = 5
        Me.clNotIncludeInSum1.Width = 20
        Me.BandedGridColumn43.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn43.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn43.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn43.AppearanceHeader.Options.UseImage = True
        Me.BandedGridColumn43.Caption = "х"
        Me.BandedGridColumn43.FieldName = "Delete"
        Me.BandedGridColumn43.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.BandedGridColumn43.ImageOptions.ImageIndex = 6
        Me.BandedGridColumn43.Name = "BandedGridColumn43"
        Me.BandedGridColumn43.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn43.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn43.ToolTip = "Удалить"
        Me.BandedGridColumn43.Visible = True
        Me.BandedGridColumn43.VisibleIndex = 6
        Me.BandedGridColumn43.Width = 20
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "action_delete.ico")
        Me.ImageList1.Images.SetKeyName(1, "clear_t.png")
        Me.ImageList1.Images.SetKeyName(2, "Sum.png")
        Me.ImageList1.Images.SetKeyName(3, "invalid_mini.png")
        Me.ImageList1.Images.SetKeyName(4, "white.png")
        Me.ImageList1.Images.SetKeyName(5, "SumNo.png")
        Me.ImageList1.Images.SetKeyName(6, "cross.png")
        Me.ImageList1.Images.SetKeyName(7, "chart_pie_no.png")
        Me.ImageList1.Images.SetKeyName(8, "e-learn_mini.png")
        Me.ImageList1.Images.SetKeyName(9, "pill.png")
        '
        'RepositoryItemLookUpEdit3
        '
        Me.RepositoryItemLookUpEdit3.AutoHeight = False
        Me.RepositoryItemLookUpEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEdit3.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
        Me.RepositoryItemLookUpEdit3.Name = "RepositoryItemLookUpEdit3"
        Me.RepositoryItemLookUpEdit3.NullText = ""
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        Me.RepositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit2.ValueGrayed = "False"
        '
        'RepositoryItemImageEdit1
        '
        Me.RepositoryItemImageEdit1.AutoHeight = False
        Me.RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageEdit1.Images = Me.ImageList1
        Me.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
        '
        'GridDistr
        '
        Me.GridDistr.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridDistr.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridDistr.Appearance.Row.Options.UseTextOptions = True
        Me.GridDistr.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridDistr.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridDistr.Appearance.VertLine.Options.UseBackColor = True
        Me.GridDistr.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridDistr.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridDistr.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridDistr.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridDistr.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridDistr.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridDistr.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn28, Me.GridColumn74, Me.GridColumn29, Me.GridColumn6, Me.GridColumn30, Me.GridColumn31, Me.GridColumn32, Me.GridColumn33, Me.GridColumn34, Me.GridColumn35, Me.GridColumn36, Me.GridColumn37, Me.GridColumn38, Me.GridColumn39, Me.GridColumn40, Me.GridColumn41, Me.GridColumn77, Me.GridColumn78, Me.GridColumn42})
        Me.GridDistr.GridControl = Me.GridControlPractices
        Me.GridDistr.Name = "GridDistr"
        Me.GridDistr.OptionsPrint.AutoWidth = False
        Me.GridDistr.OptionsPrint.PrintFooter = False
        Me.GridDistr.OptionsPrint.PrintGroupFooter = False
        Me.GridDistr.OptionsPrint.PrintHeader = False
        Me.GridDistr.OptionsView.ColumnAutoWidth = False
        Me.GridDistr.OptionsView.RowAutoHeight = True
        Me.GridDistr.OptionsView.ShowColumnHeaders = False
        Me.GridDistr.OptionsView.ShowGroupPanel = False
        Me.GridDistr.OptionsView.ShowIndicator = False
        Me.GridDistr.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn29, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridColumn28
        '
        Me.GridColumn28.Caption = "Код"
        Me.GridColumn28.FieldName = "Код"
        Me.GridColumn28.Name = "GridColumn28"
        '
        'GridColumn74
        '
        Me.GridColumn74.Caption = "Индекс"
        Me.GridColumn74.Name = "GridColumn74"
        Me.GridColumn74.Width = 30
        '
        'GridColumn29
        '
        Me.GridColumn29.Caption = "GridColumn29"
        Me.GridColumn29.Name = "GridColumn29"
        Me.GridColumn29.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn29.UnboundExpression = "Abs([Код])"
        '
        'GridColumn6
        '
        Me.GridColumn6.Caption = "GridColumn6"
        Me.GridColumn6.FieldName = "КодПланыНовыеЧасы"
        Me.GridColumn6.Name = "GridColumn6"
        '
        'GridColumn30
        '
        Me.GridColumn30.Caption = "GridColumn30"
        Me.GridColumn30.FieldName = "КодОбъекта"
        Me.GridColumn30.Name = "GridColumn30"
        '
        'GridColumn31
        '
        Me.GridColumn31.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn31.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn31.Caption = "Наименование"
        Me.GridColumn31.ColumnEdit = Me.rimeDName
        Me.GridColumn31.FieldName = "Наименование"
        Me.GridColumn31.Name = "GridColumn31"
        Me.GridColumn31.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridColumn31.OptionsColumn.FixedWidth = True
        Me.GridColumn31.Visible = True
        Me.GridColumn31.VisibleIndex = 0
        '
        'rimeDName
        '
        Me.rimeDName.Name = "rimeDName"
        '
        'GridColumn32
        '
        Me.GridColumn32.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn32.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn32.Caption = "GridColumn32"
        Me.GridColumn32.ColumnEdit = Me.RepositoryItemLookUpEditKafNum
        Me.GridColumn32.FieldName = "КодКафедры"
        Me.GridColumn32.Name = "GridColumn32"
        Me.GridColumn32.OptionsColumn.FixedWidth = True
        Me.GridColumn32.Visible = True
        Me.GridColumn32.VisibleIndex = 1
        Me.GridColumn32.Width = 60
        '
        'RepositoryItemLookUpEditKafNum
        '
        Me.RepositoryItemLookUpEditKafNum.AutoHeight = False
        Me.RepositoryItemLookUpEditKafNum.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditKafNum.Name = "RepositoryItemLookUpEditKafNum"
        '
        'GridColumn33
        '
        Me.GridColumn33.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn33.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn33.Caption = "GridColumn33"
        Me.GridColumn33.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.GridColumn33.FieldName = "Суммировать"
        Me.GridColumn33.Name = "GridColumn33"
        Me.GridColumn33.OptionsColumn.FixedWidth = True
        Me.GridColumn33.Visible = True
        Me.GridColumn33.VisibleIndex = 2
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.DisplayValueChecked = "+"
        Me.RepositoryItemCheckEdit1.DisplayValueUnchecked = "-"
        Me.RepositoryItemCheckEdit1.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'GridColumn34
        '
        Me.GridColumn34.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn34.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn34.Caption = "GridColumn34"
        Me.GridColumn34.FieldName = "Недель"
        Me.GridColumn34.Name = "GridColumn34"
        Me.GridColumn34.OptionsColumn.FixedWidth = True
        Me.GridColumn34.Visible = True
        Me.GridColumn34.VisibleIndex = 3
        '
        'GridColumn35
        '
        Me.GridColumn35.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn35.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn35.Caption = "GridColumn35"
        Me.GridColumn35.ColumnEdit = Me.RepositoryItemLookUpEditDays
        Me.GridColumn35.FieldName = "Дней"
        Me.GridColumn35.Name = "GridColumn35"
        Me.GridColumn35.OptionsColumn.FixedWidth = True
        Me.GridColumn35.Visible = True
        Me.GridColumn35.VisibleIndex = 4
        '
        'RepositoryItemLookUpEditDays
        '
        Me.RepositoryItemLookUpEditDays.AutoHeight = False
        Me.RepositoryItemLookUpEditDays.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditDays.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value", "Name1")})
        Me.RepositoryItemLookUpEditDays.Name = "RepositoryItemLookUpEditDays"
        Me.RepositoryItemLookUpEditDays.NullText = ""
        Me.RepositoryItemLookUpEditDays.ShowFooter = False
        Me.RepositoryItemLookUpEditDays.ShowHeader = False
        '
        'GridColumn36
        '
        Me.GridColumn36.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn36.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn36.Caption = "GridColumn36"
        Me.GridColumn36.FieldName = "КоличествоСтудентов"
        Me.GridColumn36.Name = "GridColumn36"
        Me.GridColumn36.OptionsColumn.FixedWidth = True
        Me.GridColumn36.Visible = True
        Me.GridColumn36.VisibleIndex = 5
        '
        'GridColumn37
        '
        Me.GridColumn37.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn37.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn37.Caption = "GridColumn37"
        Me.GridColumn37.FieldName = "НормативНаСтуд"
        Me.GridColumn37.Name = "GridColumn37"
        Me.GridColumn37.OptionsColumn.FixedWidth = True
        Me.GridColumn37.Visible = True
        Me.GridColumn37.VisibleIndex = 6
        '
        'GridColumn38
        '
        Me.GridColumn38.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn38.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn38.Caption = "GridColumn38"
        Me.GridColumn38.FieldName = "НормативНаСтудВНед"
        Me.GridColumn38.Name = "GridColumn38"
        Me.GridColumn38.OptionsColumn.FixedWidth = True
        Me.GridColumn38.Visible = True
        Me.GridColumn38.VisibleIndex = 7
        '
        'GridColumn39
        '
        Me.GridColumn39.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn39.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn39.Caption = "GridColumn39"
        Me.GridColumn39.FieldName = "НормативНаПодгр"
        Me.GridColumn39.Name = "GridColumn39"
        Me.GridColumn39.OptionsColumn.FixedWidth = True
        Me.GridColumn39.Visible = True
        Me.GridColumn39.VisibleIndex = 8
        '
        'GridColumn40
        '
        Me.GridColumn40.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn40.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn40.Caption = "GridColumn40"
        Me.GridColumn40.FieldName = "НормативНаПодгрВНед"
        Me.GridColumn40.Name = "GridColumn40"
        Me.GridColumn40.OptionsColumn.FixedWidth = True
        Me.GridColumn40.Visible = True
        Me.GridColumn40.VisibleIndex = 9
        '
        'GridColumn41
        '
        Me.GridColumn41.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn41.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn41.Caption = "GridColumn41"
        Me.GridColumn41.FieldName = "Трудоемкость"
        Me.GridColumn41.Name = "GridColumn41"
        Me.GridColumn41.OptionsColumn.AllowEdit = False
        Me.GridColumn41.OptionsColumn.FixedWidth = True
        Me.GridColumn41.Width = 60
        '
        'GridColumn77
        '
        Me.GridColumn77.Caption = "GridColumn77"
        Me.GridColumn77.FieldName = "ДатаНачалаПрактики"
        Me.GridColumn77.Name = "GridColumn77"
        Me.GridColumn77.OptionsColumn.FixedWidth = True
        '
        'GridColumn78
        '
        Me.GridColumn78.Caption = "GridColumn78"
        Me.GridColumn78.FieldName = "ДатаОкончанияПрактики"
        Me.GridColumn78.Name = "GridColumn78"
        Me.GridColumn78.OptionsColumn.FixedWidth = True
        '
        'GridColumn42
        '
        Me.GridColumn42.Caption = "GridColumn42"
        Me.GridColumn42.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.GridColumn42.FieldName = "Delete"
        Me.GridColumn42.Name = "GridColumn42"
        Me.GridColumn42.OptionsColumn.AllowEdit = False
        Me.GridColumn42.Visible = True
        Me.GridColumn42.VisibleIndex = 10
        Me.GridColumn42.Width = 22
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.InitialImageOptions.Image = CType(resources.GetObject("RepositoryItemPictureEdit1.InitialImageOptions.Image"), System.Drawing.Image)
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'GridControlPractices
        '
        Me.GridControlPractices.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridControlPractices.EmbeddedNavigator.MaximumSize = New System.Drawing.Size(1051, 100)
        GridLevelNode1.LevelTemplate = Me.GridDistr
        GridLevelNode1.RelationName = "FK_ПланыРазбиения_ПланыНовыеЧасы"
        Me.GridControlPractices.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControlPractices.Location = New System.Drawing.Point(0, 0)
        Me.GridControlPractices.MainView = Me.GridPractices
        Me.GridControlPractices.MinimumSize = New System.Drawing.Size(950, 100)
        Me.GridControlPractices.Name = "GridControlPractices"
        Me.GridControlPractices.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditDays, Me.rimeName, Me.RepositoryItemCheckEdit1, Me.RepositoryItemLookUpEditVidPr, Me.RepositoryItemPictureEdit1, Me.RepositoryItemLookUpEditKafNum, Me.rimeDName})
        Me.GridControlPractices.Size = New System.Drawing.Size(988, 558)
        Me.GridControlPractices.TabIndex = 46
        Me.GridControlPractices.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridPractices, Me.GridDistr})
        '
        'GridPractices
        '
        Me.GridPractices.Appearance.BandPanel.Image = CType(resources.GetObject("GridPractices.Appearance.BandPanel.Image"), System.Drawing.Image)
        Me.GridPractices.Appearance.BandPanel.Options.UseImage = True
        Me.GridPractices.Appearance.FixedLine.BackColor = System.Drawing.Color.DarkGray
        Me.GridPractices.Appearance.FixedLine.Options.UseBackColor = True
        Me.GridPractices.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridPractices.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridPractices.Appearance.FooterPanel.BackColor = System.Drawing.Color.LightGray
        Me.GridPractices.Appearance.FooterPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPractices.Appearance.FooterPanel.Options.UseBackColor = True
        Me.GridPractices.Appearance.FooterPanel.Options.UseFont = True
        Me.GridPractices.Appearance.FooterPanel.Options.UseTextOptions = True
        Me.GridPractices.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridPractices.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GridPractices.Appearance.GroupFooter.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPractices.Appearance.GroupFooter.Options.UseBackColor = True
        Me.GridPractices.Appearance.GroupFooter.Options.UseFont = True
        Me.GridPractices.Appearance.GroupFooter.Options.UseTextOptions = True
        Me.GridPractices.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridPractices.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridPractices.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridPractices.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPractices.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridPractices.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridPractices.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridPractices.Appearance.GroupRow.Options.UseFont = True
        Me.GridPractices.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridPractices.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Linen
        Me.GridPractices.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.GridPractices.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.GridPractices.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridPractices.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.GridPractices.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridPractices.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridPractices.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridPractices.Appearance.HorzLine.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridPractices.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridPractices.Appearance.HorzLine.Options.UseFont = True
        Me.GridPractices.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GridPractices.Appearance.Row.Options.UseBackColor = True
        Me.GridPractices.Appearance.Row.Options.UseTextOptions = True
        Me.GridPractices.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridPractices.Appearance.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridPractices.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridPractices.Appearance.VertLine.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.BandPanel.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.GridPractices.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridPractices.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.FooterPanel.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.GroupFooter.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.GroupFooter.Options.UseTextOptions = True
        Me.GridPractices.AppearancePrint.GroupFooter.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridPractices.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridPractices.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridPractices.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridPractices.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridPractices.AppearancePrint.Row.Options.UseFont = True
        Me.GridPractices.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBandName, Me.gridBandC, Me.gridBandIm, Me.gridBandKaf, Me.gridBandIsSum, Me.gridBandP, Me.gridBandStud, Me.gridBandHours, Me.gridBandDatePr, Me.gridBandT, Me.gridBandDel})
        Me.GridPractices.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.GridColumn5, Me.ClPrIndex, Me.BandedGridColumn8, Me.GridColumn7, Me.GridColumn9, Me.clNamePr, Me.GridColumn10, Me.GridColumn11, Me.GridColumn12, Me.BandedGridColumn1, Me.GridColumn14, Me.BandedGridColumn2, Me.GridColumn13, Me.BandedGridColumn3, Me.BandedGridColumn4, Me.BandedGridColumn5, Me.BandedGridColumn6, Me.BandedGridColumn7, Me.BandedGridColumn29, Me.BandedGridColumn44, Me.DeleteCol})
        Me.GridPractices.GridControl = Me.GridControlPractices
        Me.GridPractices.GroupCount = 1
        Me.GridPractices.GroupRowHeight = 25
        Me.GridPractices.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", Me.clNamePr, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Недель", Me.GridColumn14, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Дней", Me.BandedGridColumn2, ""), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Трудоемкость", Me.BandedGridColumn7, "")})
        Me.GridPractices.Images = Me.ImageList1
        Me.GridPractices.Name = "GridPractices"
        Me.GridPractices.OptionsBehavior.AutoExpandAllGroups = True
        Me.GridPractices.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.GridPractices.OptionsDetail.ShowDetailTabs = False
        Me.GridPractices.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridPractices.OptionsPrint.AutoWidth = False
        Me.GridPractices.OptionsPrint.ExpandAllDetails = True
        Me.GridPractices.OptionsPrint.PrintDetails = True
        Me.GridPractices.OptionsPrint.PrintGroupFooter = False
        Me.GridPractices.OptionsPrint.PrintHeader = False
        Me.GridPractices.OptionsPrint.ShowPrintExportProgress = False
        Me.GridPractices.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridPractices.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridPractices.OptionsSelection.MultiSelect = True
        Me.GridPractices.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridPractices.OptionsView.ColumnAutoWidth = False
        Me.GridPractices.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.GridPractices.OptionsView.ShowColumnHeaders = False
        Me.GridPractices.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridPractices.OptionsView.ShowFooter = True
        Me.GridPractices.OptionsView.ShowGroupPanel = False
        Me.GridPractices.RowHeight = 20
        Me.GridPractices.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn9, DevExpress.Data.ColumnSortOrder.Descending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn10, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn11, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.ClPrIndex, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.GridPractices.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'gridBandName
        '
        Me.gridBandName.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandName.AppearanceHeader.Options.UseFont = True
        Me.gridBandName.Caption = "Название практики"
        Me.gridBandName.Columns.Add(Me.clNamePr)
        Me.gridBandName.Name = "gridBandName"
        Me.gridBandName.OptionsBand.FixedWidth = True
        Me.gridBandName.VisibleIndex = 0
        Me.gridBandName.Width = 300
        '
        'clNamePr
        '
        Me.clNamePr.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.clNamePr.AppearanceCell.Options.UseFont = True
        Me.clNamePr.AppearanceCell.Options.UseTextOptions = True
        Me.clNamePr.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.clNamePr.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clNamePr.Caption = "Название"
        Me.clNamePr.ColumnEdit = Me.rimeName
        Me.clNamePr.FieldName = "Наименование"
        Me.clNamePr.Name = "clNamePr"
        Me.clNamePr.OptionsColumn.AllowEdit = False
        Me.clNamePr.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.clNamePr.OptionsColumn.FixedWidth = True
        Me.clNamePr.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", ""), New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "План", "")})
        Me.clNamePr.Visible = True
        Me.clNamePr.Width = 300
        '
        'rimeName
        '
        Me.rimeName.Name = "rimeName"
        '
        'gridBandC
        '
        Me.gridBandC.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandC.AppearanceHeader.Options.UseFont = True
        Me.gridBandC.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandC.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandC.Caption = "Курс"
        Me.gridBandC.Columns.Add(Me.GridColumn10)
        Me.gridBandC.Name = "gridBandC"
        Me.gridBandC.OptionsBand.FixedWidth = True
        Me.gridBandC.VisibleIndex = 1
        Me.gridBandC.Width = 50
        '
        'GridColumn10
        '
        Me.GridColumn10.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridColumn10.AppearanceCell.Options.UseFont = True
        Me.GridColumn10.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn10.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn10.Caption = "Курс"
        Me.GridColumn10.FieldName = "Курс"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.OptionsColumn.AllowEdit = False
        Me.GridColumn10.OptionsColumn.FixedWidth = True
        Me.GridColumn10.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn10.Visible = True
        Me.GridColumn10.Width = 50
        '
        'gridBandIm
        '
        Me.gridBandIm.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandIm.AppearanceHeader.Options.UseFont = True
        Me.gridBandIm.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandIm.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandIm.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandIm.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandIm.Caption = "Сем. курса"
        Me.gridBandIm.Columns.Add(Me.GridColumn11)
        Me.gridBandIm.Name = "gridBandIm"
        Me.gridBandIm.OptionsBand.FixedWidth = True
        Me.gridBandIm.VisibleIndex = 2
        Me.gridBandIm.Width = 50
        '
        'GridColumn11
        '
        Me.GridColumn11.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridColumn11.AppearanceCell.Options.UseFont = True
        Me.GridColumn11.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn11.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn11.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn11.Caption = "Сем"
        Me.GridColumn11.FieldName = "Семестр"
        Me.GridColumn11.Name = "GridColumn11"
        Me.GridColumn11.OptionsColumn.AllowEdit = False
        Me.GridColumn11.OptionsColumn.FixedWidth = True
        Me.GridColumn11.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.GridColumn11.Visible = True
        Me.GridColumn11.Width = 50
        '
        'gridBandKaf
        '
        Me.gridBandKaf.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandKaf.AppearanceHeader.Options.UseFont = True
        Me.gridBandKaf.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandKaf.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandKaf.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandKaf.Caption = "Кафедра"
        Me.gridBandKaf.Columns.Add(Me.GridColumn12)
        Me.gridBandKaf.Name = "gridBandKaf"
        Me.gridBandKaf.OptionsBand.FixedWidth = True
        Me.gridBandKaf.VisibleIndex = 3
        Me.gridBandKaf.Width = 60
        '
        'GridColumn12
        '
        Me.GridColumn12.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridColumn12.AppearanceCell.Options.UseFont = True
        Me.GridColumn12.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn12.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn12.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn12.Caption = "Кафедра"
        Me.GridColumn12.FieldName = "КодКафедры"
        Me.GridColumn12.Name = "GridColumn12"
        Me.GridColumn12.OptionsColumn.AllowEdit = False
        Me.GridColumn12.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn12.OptionsColumn.FixedWidth = True
        Me.GridColumn12.Visible = True
        Me.GridColumn12.Width = 60
        '
        'gridBandIsSum
        '
        Me.gridBandIsSum.AppearanceHeader.Options.UseImage = True
        Me.gridBandIsSum.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandIsSum.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandIsSum.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandIsSum.Caption = "+"
        Me.gridBandIsSum.Columns.Add(Me.BandedGridColumn1)
        Me.gridBandIsSum.Columns.Add(Me.GridColumn9)
        Me.gridBandIsSum.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.gridBandIsSum.ImageOptions.ImageIndex = 2
        Me.gridBandIsSum.Name = "gridBandIsSum"
        Me.gridBandIsSum.OptionsBand.FixedWidth = True
        Me.gridBandIsSum.RowCount = 2
        Me.gridBandIsSum.VisibleIndex = 4
        Me.gridBandIsSum.Width = 30
        '
        'BandedGridColumn1
        '
        Me.BandedGridColumn1.AppearanceHeader.Image = CType(resources.GetObject("BandedGridColumn1.AppearanceHeader.Image"), System.Drawing.Image)
        Me.BandedGridColumn1.AppearanceHeader.Options.UseImage = True
        Me.BandedGridColumn1.Caption = "+"
        Me.BandedGridColumn1.FieldName = "Суммировать"
        Me.BandedGridColumn1.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.BandedGridColumn1.Name = "BandedGridColumn1"
        Me.BandedGridColumn1.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn1.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn1.Visible = True
        Me.BandedGridColumn1.Width = 30
        '
        'GridColumn9
        '
        Me.GridColumn9.AppearanceCell.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridColumn9.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridColumn9.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn9.AppearanceCell.Options.UseFont = True
        Me.GridColumn9.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn9.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.GridColumn9.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn9.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn9.Caption = "Вид практики"
        Me.GridColumn9.ColumnEdit = Me.RepositoryItemLookUpEditVidPr
        Me.GridColumn9.FieldName = "ВидПрактики"
        Me.GridColumn9.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.OptionsColumn.AllowEdit = False
        Me.GridColumn9.OptionsColumn.FixedWidth = True
        Me.GridColumn9.Width = 80
        '
        'RepositoryItemLookUpEditVidPr
        '
        Me.RepositoryItemLookUpEditVidPr.AutoHeight = False
        Me.RepositoryItemLookUpEditVidPr.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditVidPr.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value", "Name1")})
        Me.RepositoryItemLookUpEditVidPr.Name = "RepositoryItemLookUpEditVidPr"
        Me.RepositoryItemLookUpEditVidPr.NullText = "-"
        Me.RepositoryItemLookUpEditVidPr.ShowFooter = False
        Me.RepositoryItemLookUpEditVidPr.ShowHeader = False
        '
        'gridBandP
        '
        Me.gridBandP.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandP.AppearanceHeader.Options.UseFont = True
        Me.gridBandP.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandP.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandP.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.gridBandP.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandP.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandP.Caption = "Продолжительность (недель)"
        Me.gridBandP.Columns.Add(Me.GridColumn14)
        Me.gridBandP.Columns.Add(Me.BandedGridColumn2)
        Me.gridBandP.Name = "gridBandP"
        Me.gridBandP.OptionsBand.FixedWidth = True
        Me.gridBandP.VisibleIndex = 5
        Me.gridBandP.Width = 96
        '
        'GridColumn14
        '
        Me.GridColumn14.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn14.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn14.Caption = "Недель"
        Me.GridColumn14.FieldName = "Недель"
        Me.GridColumn14.Name = "GridColumn14"
        Me.GridColumn14.OptionsColumn.AllowEdit = False
        Me.GridColumn14.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn14.OptionsColumn.FixedWidth = True
        Me.GridColumn14.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom), New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "НедельПлан", "")})
        Me.GridColumn14.Visible = True
        Me.GridColumn14.Width = 48
        '
        'BandedGridColumn2
        '
        Me.BandedGridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn2.Caption = "Дней"
        Me.BandedGridColumn2.ColumnEdit = Me.RepositoryItemLookUpEditDays
        Me.BandedGridColumn2.FieldName = "Дней"
        Me.BandedGridColumn2.Name = "BandedGridColumn2"
        Me.BandedGridColumn2.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn2.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn2.OptionsColumn.FixedWidth = True
    End Sub

End Class
