Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpKP, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpKP.AutoScroll = True
        Me.tpKP.BackColor = System.Drawing.Color.White
        Me.tpKP.Controls.Add(Me.gcKP_KR)
        Me.tpKP.Controls.Add(Me.Label8)
        Me.tpKP.ForeColor = System.Drawing.Color.Black
        Me.tpKP.Location = New System.Drawing.Point(4, 26)
        Me.tpKP.Name = "tpKP"
        Me.tpKP.Size = New System.Drawing.Size(1000, 585)
        Me.tpKP.TabIndex = 17
        Me.tpKP.Text = "Курсовые"
        Me.tpKP.UseVisualStyleBackColor = True
        '
        'gcKP_KR
        '
        Me.gcKP_KR.Dock = System.Windows.Forms.DockStyle.Left
        Me.gcKP_KR.Location = New System.Drawing.Point(0, 23)
        Me.gcKP_KR.MainView = Me.gvKP_KR
        Me.gcKP_KR.MinimumSize = New System.Drawing.Size(649, 100)
        Me.gcKP_KR.Name = "gcKP_KR"
        Me.gcKP_KR.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditKP_KR, Me.RepositoryItemMemoEditKP_KR, Me.RepositoryItemLookUpEditKafN, Me.RepositoryItemMemoEdit8, Me.RepositoryItemLookUpEditParent})
        Me.gcKP_KR.Size = New System.Drawing.Size(649, 562)
        Me.gcKP_KR.TabIndex = 45
        Me.gcKP_KR.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvKP_KR, Me.GridView2})
        '
        'gvKP_KR
        '
        Me.gvKP_KR.Appearance.FixedLine.BackColor = System.Drawing.Color.DarkGray
        Me.gvKP_KR.Appearance.FixedLine.Options.UseBackColor = True
        Me.gvKP_KR.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.gvKP_KR.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvKP_KR.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvKP_KR.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvKP_KR.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvKP_KR.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvKP_KR.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvKP_KR.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvKP_KR.Appearance.GroupRow.Options.UseFont = True
        Me.gvKP_KR.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvKP_KR.Appearance.GroupRow.Options.UseTextOptions = True
        Me.gvKP_KR.Appearance.GroupRow.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.gvKP_KR.Appearance.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gvKP_KR.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Linen
        Me.gvKP_KR.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvKP_KR.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvKP_KR.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvKP_KR.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.gvKP_KR.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvKP_KR.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gvKP_KR.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvKP_KR.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvKP_KR.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvKP_KR.Appearance.VertLine.Options.UseBackColor = True
        Me.gvKP_KR.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.gvKP_KR.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvKP_KR.AppearancePrint.GroupRow.Options.UseTextOptions = True
        Me.gvKP_KR.AppearancePrint.GroupRow.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.gvKP_KR.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gvKP_KR.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvKP_KR.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvKP_KR.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvKP_KR.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvKP_KR.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvKP_KR.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvKP_KR.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvKP_KR.AppearancePrint.Row.Options.UseFont = True
        Me.gvKP_KR.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ID_Col, Me.IDNewHours_Col, Me.IDObject_Col, Me.IDParent_Col, Me.NameObj_Col, Me.IDVidR_Col, Me.IDCourse_Col, Me.IDImestr_Col, Me.CodeKaf_Col, Me.CountStud_Col, Me.GridColumn4})
        Me.gvKP_KR.GridControl = Me.gcKP_KR
        Me.gvKP_KR.GroupCount = 2
        Me.gvKP_KR.GroupFormat = "[#image]{1} {2}"
        Me.gvKP_KR.Name = "gvKP_KR"
        Me.gvKP_KR.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.gvKP_KR.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvKP_KR.OptionsPrint.AutoWidth = False
        Me.gvKP_KR.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvKP_KR.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvKP_KR.OptionsSelection.MultiSelect = True
        Me.gvKP_KR.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.gvKP_KR.OptionsView.AllowCellMerge = True
        Me.gvKP_KR.OptionsView.RowAutoHeight = True
        Me.gvKP_KR.OptionsView.ShowGroupPanel = False
        Me.gvKP_KR.RowHeight = 20
        Me.gvKP_KR.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IDParent_Col, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.NameObj_Col, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IDCourse_Col, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.IDImestr_Col, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'ID_Col
        '
        Me.ID_Col.Caption = "-"
        Me.ID_Col.FieldName = "Код"
        Me.ID_Col.Name = "ID_Col"
        '
        'IDNewHours_Col
        '
        Me.IDNewHours_Col.Caption = "GridColumn4"
        Me.IDNewHours_Col.FieldName = "КодПланыНовыеЧасы"
        Me.IDNewHours_Col.Name = "IDNewHours_Col"
        '
        'IDObject_Col
        '
        Me.IDObject_Col.Caption = "GridColumn4"
        Me.IDObject_Col.FieldName = "КодОбъекта"
        Me.IDObject_Col.Name = "IDObject_Col"
        '
        'IDParent_Col
        '
        Me.IDParent_Col.Caption = " "
        Me.IDParent_Col.ColumnEdit = Me.RepositoryItemLookUpEditParent
        Me.IDParent_Col.FieldName = "КодРодителя"
        Me.IDParent_Col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.IDParent_Col.Name = "IDParent_Col"
        '
        'RepositoryItemLookUpEditParent
        '
        Me.RepositoryItemLookUpEditParent.AutoHeight = False
        Me.RepositoryItemLookUpEditParent.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditParent.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Name1", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("КодРодителя", "Name2", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Дисциплина", "Name5")})
        Me.RepositoryItemLookUpEditParent.Name = "RepositoryItemLookUpEditParent"
        Me.RepositoryItemLookUpEditParent.NullText = ""
        Me.RepositoryItemLookUpEditParent.ShowFooter = False
        Me.RepositoryItemLookUpEditParent.ShowHeader = False
        '
        'NameObj_Col
        '
        Me.NameObj_Col.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.NameObj_Col.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameObj_Col.AppearanceCell.Options.UseBackColor = True
        Me.NameObj_Col.AppearanceCell.Options.UseFont = True
        Me.NameObj_Col.AppearanceCell.Options.UseTextOptions = True
        Me.NameObj_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameObj_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameObj_Col.Caption = "Дисциплина/модуль"
        Me.NameObj_Col.ColumnEdit = Me.RepositoryItemMemoEditKP_KR
        Me.NameObj_Col.FieldName = "Название"
        Me.NameObj_Col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.NameObj_Col.Name = "NameObj_Col"
        Me.NameObj_Col.OptionsColumn.AllowEdit = False
        Me.NameObj_Col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.NameObj_Col.OptionsColumn.FixedWidth = True
        Me.NameObj_Col.Width = 350
        '
        'RepositoryItemMemoEditKP_KR
        '
        Me.RepositoryItemMemoEditKP_KR.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEditKP_KR.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.RepositoryItemMemoEditKP_KR.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.RepositoryItemMemoEditKP_KR.Name = "RepositoryItemMemoEditKP_KR"
        '
        'IDVidR_Col
        '
        Me.IDVidR_Col.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IDVidR_Col.AppearanceCell.Options.UseFont = True
        Me.IDVidR_Col.AppearanceCell.Options.UseTextOptions = True
        Me.IDVidR_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IDVidR_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IDVidR_Col.Caption = "Вид"
        Me.IDVidR_Col.ColumnEdit = Me.RepositoryItemLookUpEditKP_KR
        Me.IDVidR_Col.FieldName = "КодВидаРаботы"
        Me.IDVidR_Col.Name = "IDVidR_Col"
        Me.IDVidR_Col.OptionsColumn.AllowEdit = False
        Me.IDVidR_Col.OptionsColumn.FixedWidth = True
        Me.IDVidR_Col.Visible = True
        Me.IDVidR_Col.VisibleIndex = 0
        Me.IDVidR_Col.Width = 80
        '
        'RepositoryItemLookUpEditKP_KR
        '
        Me.RepositoryItemLookUpEditKP_KR.AutoHeight = False
        Me.RepositoryItemLookUpEditKP_KR.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditKP_KR.Name = "RepositoryItemLookUpEditKP_KR"
        Me.RepositoryItemLookUpEditKP_KR.NullText = ""
        '
        'IDCourse_Col
        '
        Me.IDCourse_Col.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IDCourse_Col.AppearanceCell.Options.UseFont = True
        Me.IDCourse_Col.AppearanceCell.Options.UseTextOptions = True
        Me.IDCourse_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IDCourse_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IDCourse_Col.Caption = "Курс"
        Me.IDCourse_Col.FieldName = "Курс"
        Me.IDCourse_Col.Name = "IDCourse_Col"
        Me.IDCourse_Col.OptionsColumn.AllowEdit = False
        Me.IDCourse_Col.OptionsColumn.FixedWidth = True
        Me.IDCourse_Col.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.IDCourse_Col.Visible = True
        Me.IDCourse_Col.VisibleIndex = 1
        Me.IDCourse_Col.Width = 52
        '
        'IDImestr_Col
        '
        Me.IDImestr_Col.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IDImestr_Col.AppearanceCell.Options.UseFont = True
        Me.IDImestr_Col.AppearanceCell.Options.UseTextOptions = True
        Me.IDImestr_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IDImestr_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IDImestr_Col.Caption = "Сем"
        Me.IDImestr_Col.FieldName = "Семестр"
        Me.IDImestr_Col.Name = "IDImestr_Col"
        Me.IDImestr_Col.OptionsColumn.AllowEdit = False
        Me.IDImestr_Col.OptionsColumn.FixedWidth = True
        Me.IDImestr_Col.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.IDImestr_Col.Visible = True
        Me.IDImestr_Col.VisibleIndex = 2
        Me.IDImestr_Col.Width = 52
        '
        'CodeKaf_Col
        '
        Me.CodeKaf_Col.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CodeKaf_Col.AppearanceCell.Options.UseFont = True
        Me.CodeKaf_Col.AppearanceCell.Options.UseTextOptions = True
        Me.CodeKaf_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeKaf_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CodeKaf_Col.Caption = "Каф."
        Me.CodeKaf_Col.ColumnEdit = Me.RepositoryItemLookUpEditKafN
        Me.CodeKaf_Col.FieldName = "КодКафедры"
        Me.CodeKaf_Col.Name = "CodeKaf_Col"
        Me.CodeKaf_Col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.CodeKaf_Col.OptionsColumn.FixedWidth = True
        Me.CodeKaf_Col.Visible = True
        Me.CodeKaf_Col.VisibleIndex = 3
        Me.CodeKaf_Col.Width = 50
        '
        'RepositoryItemLookUpEditKafN
        '
        Me.RepositoryItemLookUpEditKafN.AutoHeight = False
        Me.RepositoryItemLookUpEditKafN.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditKafN.Name = "RepositoryItemLookUpEditKafN"
        '
        'CountStud_Col
        '
        Me.CountStud_Col.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CountStud_Col.AppearanceCell.Options.UseFont = True
        Me.CountStud_Col.AppearanceCell.Options.UseTextOptions = True
        Me.CountStud_Col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CountStud_Col.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CountStud_Col.Caption = "Студ."
        Me.CountStud_Col.FieldName = "КоличествоСтудентов"
        Me.CountStud_Col.Name = "CountStud_Col"
        Me.CountStud_Col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.CountStud_Col.OptionsColumn.FixedWidth = True
        Me.CountStud_Col.Visible = True
        Me.CountStud_Col.VisibleIndex = 4
        Me.CountStud_Col.Width = 50
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridColumn4.AppearanceCell.Options.UseFont = True
        Me.GridColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn4.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn4.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.GridColumn4.Caption = "Замечания"
        Me.GridColumn4.ColumnEdit = Me.RepositoryItemMemoEdit8
        Me.GridColumn4.FieldName = "Наименование"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.OptionsColumn.AllowEdit = False
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 5
        Me.GridColumn4.Width = 347
        '
        'RepositoryItemMemoEdit8
        '
        Me.RepositoryItemMemoEdit8.Name = "RepositoryItemMemoEdit8"
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.gcKP_KR
        Me.GridView2.Name = "GridView2"
        '
        'Label8
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label8, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1000, 23)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "КУРСОВЫЕ РАБОТЫ И ПРОЕКТЫ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpCompetence
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tpCompetence, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tpCompetence.BackColor = System.Drawing.Color.White
        Me.tpCompetence.Controls.Add(Me.tabCmpt)
        Me.tpCompetence.ForeColor = System.Drawing.Color.Black
        Me.tpCompetence.Location = New System.Drawing.Point(4, 26)
        Me.tpCompetence.Name = "tpCompetence"
        Me.tpCompetence.Size = New System.Drawing.Size(1000, 585)
        Me.tpCompetence.TabIndex = 8
        Me.tpCompetence.Text = "Компетенции"
        Me.tpCompetence.UseVisualStyleBackColor = True
        '
        'tabCmpt
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabCmpt, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabCmpt.Controls.Add(Me.tabpCmptMng)
        Me.tabCmpt.Controls.Add(Me.tabpCmptDisc)
        Me.tabCmpt.Controls.Add(Me.tabpCmptPS)
        Me.tabCmpt.Controls.Add(Me.tabpPSCmpt)
        Me.tabCmpt.Controls.Add(Me.tabpOrgRequire)
        Me.tabCmpt.Controls.Add(Me.tabpWishesOfGraduates)
        Me.tabCmpt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCmpt.Location = New System.Drawing.Point(0, 0)
        Me.tabCmpt.Name = "tabCmpt"
        Me.tabCmpt.Padding = New System.Drawing.Point(20, 3)
        Me.tabCmpt.SelectedIndex = 0
        Me.tabCmpt.Size = New System.Drawing.Size(1000, 585)
        Me.tabCmpt.TabIndex = 2
        '
        'tabpCmptMng
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tabpCmptMng, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tabpCmptMng.Controls.Add(Me.tlCmptList)
        Me.tabpCmptMng.Controls.Add(Me.GridControlCmpt)
        Me.tabpCmptMng.Controls.Add(Me.tsCompList)
        Me.tabpCmptMng.Location = New System.Drawing.Point(4, 24)
        Me.tabpCmptMng.Name = "tabpCmptMng"
        Me.tabpCmptMng.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpCmptMng.Size = New System.Drawing.Size(992, 557)
        Me.tabpCmptMng.TabIndex = 0
        Me.tabpCmptMng.Text = "Справочник компетенций"
        Me.tabpCmptMng.UseVisualStyleBackColor = True
        '
        'tlCmptList
        '
        Me.tlCmptList.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.tlCmptList.Appearance.FocusedCell.Options.UseBackColor = True
        Me.tlCmptList.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tlCmptList.Appearance.HeaderPanel.Options.UseFont = True
        Me.tlCmptList.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.tlCmptList.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tlCmptList.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.tlCmptList.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.tlCmptList.Appearance.HorzLine.Options.UseBackColor = True
        Me.tlCmptList.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.tlCmptList.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tlCmptList.Appearance.Row.Options.UseBackColor = True
        Me.tlCmptList.Appearance.Row.Options.UseFont = True
        Me.tlCmptList.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.tlCmptList.Appearance.VertLine.Options.UseBackColor = True
        Me.tlCmptList.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.tlCmptList.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.tlCmptList.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.tlCmptList.AppearancePrint.Lines.Options.UseBackColor = True
        Me.tlCmptList.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.tlCmptList.AppearancePrint.Row.Options.UseBackColor = True
        Me.tlCmptList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.clKey, Me.clKeyParent, Me.clId, Me.clIDParent, Me.clVD, Me.clIndex, Me.clName, Me.clSpecIndicator, Me.clCriteria, Me.ClTypeCmpt, Me.clNote, Me.clOrphoError, Me.clNumber})
        Me.tlCmptList.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlCmptList.Location = New System.Drawing.Point(2, 110)
        Me.tlCmptList.Name = "tlCmptList"
        Me.tlCmptList.OptionsBehavior.AllowExpandOnDblClick = False
        Me.tlCmptList.OptionsNavigation.AutoFocusNewNode = True
        Me.tlCmptList.OptionsNavigation.EnterMovesNextColumn = True
        Me.tlCmptList.OptionsPrint.PrintImages = False
        Me.tlCmptList.OptionsPrint.PrintReportFooter = False
        Me.tlCmptList.OptionsPrint.PrintTree = False
        Me.tlCmptList.OptionsPrint.PrintTreeButtons = False
        Me.tlCmptList.OptionsSelection.SelectNodesOnRightClick = True
        Me.tlCmptList.OptionsView.AutoCalcPreviewLineCount = True
        Me.tlCmptList.OptionsView.BestFitNodes = DevExpress.XtraTreeList.TreeListBestFitNodes.All
        Me.tlCmptList.OptionsView.ShowIndicator = False
        Me.tlCmptList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit9, Me.RepositoryItemMemoEdit10, Me.RepositoryItemRichTextEdit2, Me.memoNote, Me.memoSpecInd, Me.memoCriteria})
        Me.tlCmptList.RowHeight = 20
        Me.tlCmptList.Size = New System.Drawing.Size(1000, 253)
        Me.tlCmptList.TabIndex = 245
        '
        'clKey
        '
        Me.clKey.Caption = "Key"
        Me.clKey.FieldName = "Key"
        Me.clKey.Name = "clKey"
        '
        'clKeyParent
        '
        Me.clKeyParent.Caption = "KeyParent"
        Me.clKeyParent.FieldName = "KeyParent"
        Me.clKeyParent.Name = "clKeyParent"
        '
        'clId
        '
        Me.clId.Caption = "ID"
        Me.clId.FieldName = "ID"
        Me.clId.Name = "clId"
        '
        'clIDParent
        '
        Me.clIDParent.Caption = "IDParent"
        Me.clIDParent.FieldName = "IDParent"
        Me.clIDParent.Name = "clIDParent"
        Me.clIDParent.OptionsColumn.AllowEdit = False
        '
        'clVD
        '
        Me.clVD.Caption = "Вид деятельности"
        Me.clVD.FieldName = "КодВидаДеятельности"
        Me.clVD.Name = "clVD"
        '
        'clIndex
        '
        Me.clIndex.AppearanceCell.Options.UseTextOptions = True
        Me.clIndex.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.clIndex.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clIndex.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clIndex.AppearanceHeader.Options.UseFont = True
        Me.clIndex.Caption = "Индекс"
        Me.clIndex.ColumnEdit = Me.RepositoryItemMemoEdit10
        Me.clIndex.FieldName = "ШифрКомпетенции"
        Me.clIndex.Name = "clIndex"
        Me.clIndex.OptionsColumn.FixedWidth = True
        Me.clIndex.Visible = True
        Me.clIndex.VisibleIndex = 0
        Me.clIndex.Width = 212
        '
        'RepositoryItemMemoEdit10
        '
        Me.RepositoryItemMemoEdit10.AcceptsReturn = False
        Me.RepositoryItemMemoEdit10.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit10.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit10.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemMemoEdit10.Name = "RepositoryItemMemoEdit10"
        '
        'clName
        '
        Me.clName.AppearanceCell.Options.UseTextOptions = True
        Me.clName.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.clName.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clName.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.clName.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.clName.AppearanceHeader.Options.UseFont = True
        Me.clName.AppearanceHeader.Options.UseTextOptions = True
        Me.clName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.clName.Caption = "Содержание"
        Me.clName.ColumnEdit = Me.RepositoryItemMemoEdit9
        Me.clName.FieldName = "Наименование"
        Me.clName.Name = "clName"
        Me.clName.Visible = True
        Me.clName.VisibleIndex = 1
        Me.clName.Width = 746
        '
        'RepositoryItemMemoEdit9
        '
        Me.RepositoryItemMemoEdit9.AcceptsReturn = False
        Me.RepositoryItemMemoEdit9.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit9.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemMemoEdit9.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.RepositoryItemMemoEdit9.AppearanceReadOnly.Options.UseTextOptions = True
        Me.RepositoryItemMemoEdit9.AppearanceReadOnly.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.RepositoryItemMemoEdit9.Name = "RepositoryItemMemoEdit9"
        Me.RepositoryItemMemoEdit9.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'clSpecIndicator
        '
        Me.clSpecIndicator.Caption = "Промежуточный индикатор"
        Me.clSpecIndicator.ColumnEdit = Me.memoSpecInd
        Me.clSpecIndicator.FieldName = "ПромежуточныйИндикатор"
        Me.clSpecIndicator.Name = "clSpecIndicator"
        Me.clSpecIndicator.OptionsColumn.FixedWidth = True
        Me.clSpecIndicator.Width = 300
        '
        'memoSpecInd
        '
        Me.memoSpecInd.AcceptsReturn = False
        Me.memoSpecInd.Appearance.Options.UseTextOptions = True
        Me.memoSpecInd.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.memoSpecInd.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.memoSpecInd.AppearanceDisabled.Options.UseTextOptions = True
        Me.memoSpecInd.AppearanceDisabled.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoSpecInd.AppearanceReadOnly.Options.UseTextOptions = True
        Me.memoSpecInd.AppearanceReadOnly.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoSpecInd.Name = "memoSpecInd"
        '
        'clCriteria
        '
        Me.clCriteria.Caption = "Критерии оценивания"
        Me.clCriteria.ColumnEdit = Me.memoCriteria
        Me.clCriteria.FieldName = "КритерииОценивания"
        Me.clCriteria.Name = "clCriteria"
        Me.clCriteria.OptionsColumn.FixedWidth = True
        Me.clCriteria.Width = 300
        '
        'memoCriteria
        '
        Me.memoCriteria.AcceptsReturn = False
        Me.memoCriteria.Appearance.Options.UseTextOptions = True
        Me.memoCriteria.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.memoCriteria.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.memoCriteria.AppearanceDisabled.Options.UseTextOptions = True
        Me.memoCriteria.AppearanceDisabled.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoCriteria.AppearanceReadOnly.Options.UseTextOptions = True
        Me.memoCriteria.AppearanceReadOnly.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoCriteria.Name = "memoCriteria"
        '
        'ClTypeCmpt
        '
        Me.ClTypeCmpt.AppearanceCell.Options.UseTextOptions = True
        Me.ClTypeCmpt.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ClTypeCmpt.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ClTypeCmpt.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ClTypeCmpt.AppearanceHeader.Options.UseFont = True
        Me.ClTypeCmpt.Caption = "Тип"
        Me.ClTypeCmpt.FieldName = "Тип"
        Me.ClTypeCmpt.Name = "ClTypeCmpt"
        Me.ClTypeCmpt.OptionsColumn.AllowEdit = False
        Me.ClTypeCmpt.OptionsColumn.FixedWidth = True
        Me.ClTypeCmpt.Visible = True
        Me.ClTypeCmpt.VisibleIndex = 2
        Me.ClTypeCmpt.Width = 40
        '
        'clNote
        '
        Me.clNote.AppearanceCell.Options.UseTextOptions = True
        Me.clNote.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.clNote.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.clNote.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.clNote.Caption = "Примечание"
        Me.clNote.ColumnEdit = Me.memoNote
        Me.clNote.FieldName = "Примечание"
        Me.clNote.Name = "clNote"
        Me.clNote.OptionsColumn.FixedWidth = True
        Me.clNote.Visible = True
        Me.clNote.VisibleIndex = 3
        Me.clNote.Width = 400
        '
        'memoNote
        '
        Me.memoNote.AcceptsReturn = False
        Me.memoNote.Appearance.Options.UseTextOptions = True
        Me.memoNote.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.memoNote.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.memoNote.AppearanceDisabled.Options.UseTextOptions = True
        Me.memoNote.AppearanceDisabled.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoNote.AppearanceReadOnly.Options.UseTextOptions = True
        Me.memoNote.AppearanceReadOnly.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.memoNote.Name = "memoNote"
        '
        'clOrphoError
        '
        Me.clOrphoError.Caption = "IsOrphoError"
        Me.clOrphoError.FieldName = "IsOrphoError"
        Me.clOrphoError.Name = "clOrphoError"
        '
        'clNumber
        '
        Me.clNumber.Caption = "Номер"
        Me.clNumber.FieldName = "Номер"
        Me.clNumber.Name = "clNumber"
        Me.clNumber.OptionsColumn.FixedWidth = True
        Me.clNumber.SortOrder = System.Windows.Forms.SortOrder.Ascending
        Me.clNumber.Width = 30
        '
        'RepositoryItemRichTextEdit2
        '
        Me.RepositoryItemRichTextEdit2.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemRichTextEdit2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.RepositoryItemRichTextEdit2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.RepositoryItemRichTextEdit2.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit2.Name = "RepositoryItemRichTextEdit2"
        Me.RepositoryItemRichTextEdit2.OptionsVerticalScrollbar.Visibility = DevExpress.XtraRichEdit.RichEditScrollbarVisibility.Hidden
        Me.RepositoryItemRichTextEdit2.ShowCaretInReadOnly = False
        '
        'tsCompList
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.tsCompList, DevExpress.Utils.DefaultBoolean.[Default])
        Me.tsCompList.AutoSize = False
        Me.tsCompList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tsCompList.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.tsCompList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbLoadCmpt, Me.tsddbView, Me.tsddbService, Me.ToolStripSeparator65, Me.tsbCmptCard, Me.tsbAddCmpt, Me.tsddAddCmpt, Me.tsbEditCmpt, Me.tsbCmptDel, Me.ToolStripSeparator15, Me.tsbVisibleAllCmpt, Me.tsbCmptHideDisc, Me.tsbCmptShowDisc, Me.ToolStripSeparator14, Me.tsbCmptAutoSort, Me.tsbCmptUp, Me.tsbCmptDown, Me.ToolStripSeparator3, Me.ToolStripLabel3, Me.tscmbTypeWorkIndicator, Me.tsddIndicatorMode})
        Me.tsCompList.Location = New System.Drawing.Point(3, 3)
        Me.tsCompList.Name = "tsCompList"
        Me.tsCompList.Size = New System.Drawing.Size(986, 28)
        Me.tsCompList.TabIndex = 32
        Me.tsCompList.Text = "Меню Компетенций"
        '
        'tsbLoadCmpt
        '
        Me.tsbLoadCmpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbLoadCmpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCmptLoadFromDB, Me.tsbtCmptLoadFromFile, Me.tsbtCmptLoadFromFileWithLink})
        Me.tsbLoadCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbLoadCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLoadCmpt.Name = "tsbLoadCmpt"
        Me.tsbLoadCmpt.Size = New System.Drawing.Size(79, 25)
        Me.tsbLoadCmpt.Text = "Загрузить"
        '
        'tsmiCmptLoadFromDB
        '
        Me.tsmiCmptLoadFromDB.Image = CType(resources.GetObject("tsmiCmptLoadFromDB.Image"), System.Drawing.Image)
        Me.tsmiCmptLoadFromDB.Name = "tsmiCmptLoadFromDB"
        Me.tsmiCmptLoadFromDB.Size = New System.Drawing.Size(400, 22)
        Me.tsmiCmptLoadFromDB.Text = "Загрузить из базы"
        Me.tsmiCmptLoadFromDB.ToolTipText = "Загрузить список компетенций из базы данных"
        '
        'tsbtCmptLoadFromFile
        '
        Me.tsbtCmptLoadFromFile.Image = CType(resources.GetObject("tsbtCmptLoadFromFile.Image"), System.Drawing.Image)
        Me.tsbtCmptLoadFromFile.Name = "tsbtCmptLoadFromFile"
        Me.tsbtCmptLoadFromFile.Size = New System.Drawing.Size(400, 22)
        Me.tsbtCmptLoadFromFile.Text = "Загрузить из файла УП"
        Me.tsbtCmptLoadFromFile.ToolTipText = "Загрузить список компетенций из файла другого учебного плана"
        '
        'tsbtCmptLoadFromFileWithLink
        '
        Me.tsbtCmptLoadFromFileWithLink.Image = CType(resources.GetObject("tsbtCmptLoadFromFileWithLink.Image"), System.Drawing.Image)
        Me.tsbtCmptLoadFromFileWithLink.Name = "tsbtCmptLoadFromFileWithLink"
        Me.tsbtCmptLoadFromFileWithLink.Size = New System.Drawing.Size(400, 22)
        Me.tsbtCmptLoadFromFileWithLink.Text = "Загрузить из другого плана с сохранением закреплений"
        '
        'tsddbView
        '
        Me.tsddbView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsddbView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtCmptHideDisc, Me.tsbtCmptShowDisc, Me.tsbtVisibleAllCmpt, Me.tsbtVisibleIndicator, Me.tsbtHideIndicator, Me.tsbtShowCmptNote})
        Me.tsddbView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsddbView.Image = CType(resources.GetObject("tsddbView.Image"), System.Drawing.Image)
        Me.tsddbView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbView.Name = "tsddbView"
        Me.tsddbView.Size = New System.Drawing.Size(42, 25)
        Me.tsddbView.Text = "Вид"
        '
        'tsbtCmptHideDisc
        '
        Me.tsbtCmptHideDisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsbtCmptHideDisc.Image = CType(resources.GetObject("tsbtCmptHideDisc.Image"), System.Drawing.Image)
        Me.tsbtCmptHideDisc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtCmptHideDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtCmptHideDisc.Name = "tsbtCmptHideDisc"
        Me.tsbtCmptHideDisc.Size = New System.Drawing.Size(303, 22)
        Me.tsbtCmptHideDisc.Text = "Свернуть дисциплины"
        Me.tsbtCmptHideDisc.ToolTipText = "Свернуть дисциплины"
        '
        'tsbtCmptShowDisc
        '
        Me.tsbtCmptShowDisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsbtCmptShowDisc.Image = CType(resources.GetObject("tsbtCmptShowDisc.Image"), System.Drawing.Image)
        Me.tsbtCmptShowDisc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbtCmptShowDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtCmptShowDisc.Name = "tsbtCmptShowDisc"
        Me.tsbtCmptShowDisc.Size = New System.Drawing.Size(303, 22)
        Me.tsbtCmptShowDisc.Text = "Показать дисциплины"
        Me.tsbtCmptShowDisc.ToolTipText = "Показать дисциплины"
        '
        'tsbtVisibleAllCmpt
        '
        Me.tsbtVisibleAllCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsbtVisibleAllCmpt.Image = CType(resources.GetObject("tsbtVisibleAllCmpt.Image"), System.Drawing.Image)
        Me.tsbtVisibleAllCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtVisibleAllCmpt.Name = "tsbtVisibleAllCmpt"
        Me.tsbtVisibleAllCmpt.Size = New System.Drawing.Size(303, 22)
        Me.tsbtVisibleAllCmpt.Text = "Отобразить все компетенции"
        '
        'tsbtVisibleIndicator
        '
        Me.tsbtVisibleIndicator.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiWithObject, Me.tsmiWithoutObject})
        Me.tsbtVisibleIndicator.Name = "tsbtVisibleIndicator"
        Me.tsbtVisibleIndicator.Size = New System.Drawing.Size(303, 22)
        Me.tsbtVisibleIndicator.Text = "Отобразить индикаторы компетенций"
        Me.tsbtVisibleIndicator.Visible = False
        '
        'tsmiWithObject
        '
        Me.tsmiWithObject.Name = "tsmiWithObject"
        Me.tsmiWithObject.Size = New System.Drawing.Size(353, 22)
        Me.tsmiWithObject.Text = "с возможностью закрепления за дисциплинами"
        '
        'tsmiWithoutObject
        '
        Me.tsmiWithoutObject.Name = "tsmiWithoutObject"
        Me.tsmiWithoutObject.Size = New System.Drawing.Size(353, 22)
        Me.tsmiWithoutObject.Text = "без закрепления за дисциплинами"
        '
        'tsbtHideIndicator
        '
        Me.tsbtHideIndicator.Name = "tsbtHideIndicator"
        Me.tsbtHideIndicator.Size = New System.Drawing.Size(303, 22)
        Me.tsbtHideIndicator.Text = "Скрыть индикаторы компетенций"
        Me.tsbtHideIndicator.Visible = False
        '
        'tsbtShowCmptNote
        '
        Me.tsbtShowCmptNote.Image = CType(resources.GetObject("tsbtShowCmptNote.Image"), System.Drawing.Image)
        Me.tsbtShowCmptNote.Name = "tsbtShowCmptNote"
        Me.tsbtShowCmptNote.Size = New System.Drawing.Size(303, 22)
        Me.tsbtShowCmptNote.Text = "Показать примечания к компетенциям"
        '
        'tsddbService
        '
        Me.tsddbService.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsddbService.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCmptCard, Me.tsmiAddCmpt, Me.tsmiEditCmpt, Me.tsmiCmptDel, Me.tsmiClearlistCmpt, Me.ДисциплиныToolStripMenuItem})
        Me.tsddbService.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsddbService.Image = CType(resources.GetObject("tsddbService.Image"), System.Drawing.Image)
        Me.tsddbService.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddbService.Name = "tsddbService"
        Me.tsddbService.Size = New System.Drawing.Size(62, 25)
        Me.tsddbService.Text = "Сервис"
        '
        'tsmiCmptCard
        '
        Me.tsmiCmptCard.Font = New System.Drawing.Font("Microsoft Tai Le", 9.0!)
        Me.tsmiCmptCard.Image = CType(resources.GetObject("tsmiCmptCard.Image"), System.Drawing.Image)
        Me.tsmiCmptCard.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiCmptCard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiCmptCard.Name = "tsmiCmptCard"
        Me.tsmiCmptCard.Size = New System.Drawing.Size(253, 22)
        Me.tsmiCmptCard.Text = "Карточка компетенции"
        Me.tsmiCmptCard.ToolTipText = "Карточка компетенции"
        '
        'tsmiAddCmpt
        '
        Me.tsmiAddCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsmiAddCmpt.Image = CType(resources.GetObject("tsmiAddCmpt.Image"), System.Drawing.Image)
        Me.tsmiAddCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiAddCmpt.Name = "tsmiAddCmpt"
        Me.tsmiAddCmpt.Size = New System.Drawing.Size(253, 22)
        Me.tsmiAddCmpt.Text = "Добавить"
        Me.tsmiAddCmpt.ToolTipText = "Позволяет добавить одну или несколько компетенций и отнести их к профилям и/или ви" & _
    "дам деятельности"
        '
        'tsmiEditCmpt
        '
        Me.tsmiEditCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsmiEditCmpt.Image = CType(resources.GetObject("tsmiEditCmpt.Image"), System.Drawing.Image)
        Me.tsmiEditCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiEditCmpt.Name = "tsmiEditCmpt"
        Me.tsmiEditCmpt.Size = New System.Drawing.Size(253, 22)
        Me.tsmiEditCmpt.Text = "Редактировать"
        Me.tsmiEditCmpt.ToolTipText = "Позволяет отнести компетенцию к профилю и/или виду деятельности. Редактирование ко" & _
    "мпетенций из стандарта запрещено! "
        '
        'tsmiCmptDel
        '
        Me.tsmiCmptDel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsmiCmptDel.Image = CType(resources.GetObject("tsmiCmptDel.Image"), System.Drawing.Image)
        Me.tsmiCmptDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiCmptDel.Name = "tsmiCmptDel"
        Me.tsmiCmptDel.Size = New System.Drawing.Size(253, 22)
        Me.tsmiCmptDel.Text = "Удалить"
        Me.tsmiCmptDel.ToolTipText = "Удалить выбранную компетенцию"
        '
        'tsmiClearlistCmpt
        '
        Me.tsmiClearlistCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsmiClearlistCmpt.Image = CType(resources.GetObject("tsmiClearlistCmpt.Image"), System.Drawing.Image)
        Me.tsmiClearlistCmpt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmiClearlistCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiClearlistCmpt.Name = "tsmiClearlistCmpt"
        Me.tsmiClearlistCmpt.Size = New System.Drawing.Size(253, 22)
        Me.tsmiClearlistCmpt.Text = "Очистить список компетенций"
        '
        'ДисциплиныToolStripMenuItem
        '
        Me.ДисциплиныToolStripMenuItem.Name = "ДисциплиныToolStripMenuItem"
        Me.ДисциплиныToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.ДисциплиныToolStripMenuItem.Text = "Дисциплины"
        Me.ДисциплиныToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        Me.ToolStripSeparator65.Size = New System.Drawing.Size(6, 28)
        '
        'tsbCmptCard
        '
        Me.tsbCmptCard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptCard.Image = CType(resources.GetObject("tsbCmptCard.Image"), System.Drawing.Image)
        Me.tsbCmptCard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptCard.Name = "tsbCmptCard"
        Me.tsbCmptCard.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptCard.Text = "Карточка компетенции (позволяет выбрать дисциплины, формирующие компетенцию)"
        '
        'tsbAddCmpt
        '
        Me.tsbAddCmpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddCmpt.Image = CType(resources.GetObject("tsbAddCmpt.Image"), System.Drawing.Image)
        Me.tsbAddCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddCmpt.Name = "tsbAddCmpt"
        Me.tsbAddCmpt.Size = New System.Drawing.Size(23, 25)
        Me.tsbAddCmpt.Text = "Добавить компетенцию"
        '
        'tsddAddCmpt
        '
        Me.tsddAddCmpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddAddCmpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddNewCmpt, Me.tsmiAddNewIndicator})
        Me.tsddAddCmpt.Image = CType(resources.GetObject("tsddAddCmpt.Image"), System.Drawing.Image)
        Me.tsddAddCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddAddCmpt.Name = "tsddAddCmpt"
        Me.tsddAddCmpt.Size = New System.Drawing.Size(29, 25)
        Me.tsddAddCmpt.ToolTipText = "Добавить компетенцию/индикатор"
        '
        'tsmiAddNewCmpt
        '
        Me.tsmiAddNewCmpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiAddNewCmpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsmiAddNewCmpt.Name = "tsmiAddNewCmpt"
        Me.tsmiAddNewCmpt.Size = New System.Drawing.Size(216, 22)
        Me.tsmiAddNewCmpt.Text = "Добавить компетенцию"
        '
        'tsmiAddNewIndicator
        '
        Me.tsmiAddNewIndicator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiAddNewIndicator.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsmiAddNewIndicator.Name = "tsmiAddNewIndicator"
        Me.tsmiAddNewIndicator.Size = New System.Drawing.Size(216, 22)
        Me.tsmiAddNewIndicator.Text = "Добавить индикатор"
        '
        'tsbEditCmpt
        '
        Me.tsbEditCmpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditCmpt.Image = CType(resources.GetObject("tsbEditCmpt.Image"), System.Drawing.Image)
        Me.tsbEditCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditCmpt.Name = "tsbEditCmpt"
        Me.tsbEditCmpt.Size = New System.Drawing.Size(23, 25)
        Me.tsbEditCmpt.Text = "Редактировать компетенцию"
        '
        'tsbCmptDel
        '
        Me.tsbCmptDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptDel.Image = CType(resources.GetObject("tsbCmptDel.Image"), System.Drawing.Image)
        Me.tsbCmptDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptDel.Name = "tsbCmptDel"
        Me.tsbCmptDel.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptDel.Text = "Удалить компетенцию"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 28)
        '
        'tsbVisibleAllCmpt
        '
        Me.tsbVisibleAllCmpt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbVisibleAllCmpt.Image = CType(resources.GetObject("tsbVisibleAllCmpt.Image"), System.Drawing.Image)
        Me.tsbVisibleAllCmpt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbVisibleAllCmpt.Name = "tsbVisibleAllCmpt"
        Me.tsbVisibleAllCmpt.Size = New System.Drawing.Size(23, 25)
        Me.tsbVisibleAllCmpt.Text = "Отобразить все компетенции"
        '
        'tsbCmptHideDisc
        '
        Me.tsbCmptHideDisc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptHideDisc.Image = CType(resources.GetObject("tsbCmptHideDisc.Image"), System.Drawing.Image)
        Me.tsbCmptHideDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptHideDisc.Name = "tsbCmptHideDisc"
        Me.tsbCmptHideDisc.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptHideDisc.Text = "Свернуть дисциплины"
        '
        'tsbCmptShowDisc
        '
        Me.tsbCmptShowDisc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptShowDisc.Image = CType(resources.GetObject("tsbCmptShowDisc.Image"), System.Drawing.Image)
        Me.tsbCmptShowDisc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptShowDisc.Name = "tsbCmptShowDisc"
        Me.tsbCmptShowDisc.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptShowDisc.Text = "Показать дисциплины"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 28)
        '
        'tsbCmptAutoSort
        '
        Me.tsbCmptAutoSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptAutoSort.Image = CType(resources.GetObject("tsbCmptAutoSort.Image"), System.Drawing.Image)
        Me.tsbCmptAutoSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptAutoSort.Name = "tsbCmptAutoSort"
        Me.tsbCmptAutoSort.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptAutoSort.Text = "Автосортировка компетенций"
        Me.tsbCmptAutoSort.ToolTipText = "Автосортировка компетенций. Программа попытается отсортировать компетенции в след" & _
    "ующем порядке: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ОК, УК, ОПК, ПК, ПСК, далее прочие в последовательности добавления."
        '
        'tsbCmptUp
        '
        Me.tsbCmptUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptUp.Image = CType(resources.GetObject("tsbCmptUp.Image"), System.Drawing.Image)
        Me.tsbCmptUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptUp.Name = "tsbCmptUp"
        Me.tsbCmptUp.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptUp.Text = "Переместить компетенцию/группу на одну позицию вверх"
        Me.tsbCmptUp.ToolTipText = "Переместить компетенцию/группу на одну позицию вверх"
        '
        'tsbCmptDown
        '
        Me.tsbCmptDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCmptDown.Image = CType(resources.GetObject("tsbCmptDown.Image"), System.Drawing.Image)
        Me.tsbCmptDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCmptDown.Name = "tsbCmptDown"
        Me.tsbCmptDown.Size = New System.Drawing.Size(23, 25)
        Me.tsbCmptDown.Text = "Переместить компетенцию/группу на одну позицию вниз"
        Me.tsbCmptDown.ToolTipText = "Переместить компетенцию/группу на одну позицию вниз"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(97, 25)
        Me.ToolStripLabel3.Text = "Режим работы:"
        '
        'tscmbTypeWorkIndicator
        '
        Me.tscmbTypeWorkIndicator.Items.AddRange(New Object() {"без индикаторов", "с индикаторами (без закрепления)", "с индикаторами (с возможностью закрепления)"})
        Me.tscmbTypeWorkIndicator.Name = "tscmbTypeWorkIndicator"
        Me.tscmbTypeWorkIndicator.Size = New System.Drawing.Size(290, 28)
        '
        'tsddIndicatorMode
        '
        Me.tsddIndicatorMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiIndicatorMode0, Me.tsmiIndicatorMode1, Me.tsmiIndicatorMode2, Me.tsmiIndicatorMode3, Me.tsmiIndicatorMode4, Me.tsmiIndicatorMode6, Me.tsmiIndicatorMode5})
        Me.tsddIndicatorMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsddIndicatorMode.Image = CType(resources.GetObject("tsddIndicatorMode.Image"), System.Drawing.Image)
        Me.tsddIndicatorMode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsddIndicatorMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddIndicatorMode.Name = "tsddIndicatorMode"
        Me.tsddIndicatorMode.Size = New System.Drawing.Size(222, 24)
        Me.tsddIndicatorMode.Text = "Вид индекса индикатора"
        Me.tsddIndicatorMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsddIndicatorMode.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tsmiIndicatorMode0
        '
        Me.tsmiIndicatorMode0.Image = CType(resources.GetObject("tsmiIndicatorMode0.Image"), System.Drawing.Image)
        Me.tsmiIndicatorMode0.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiIndicatorMode0.Name = "tsmiIndicatorMode0"
        Me.tsmiIndicatorMode0.Size = New System.Drawing.Size(209, 26)
        Me.tsmiIndicatorMode0.Text = "Вид 1"
        '
        'tsmiIndicatorMode1
        '
        Me.tsmiIndicatorMode1.Image = CType(resources.GetObject("tsmiIndicatorMode1.Image"), System.Drawing.Image)
    End Sub
End Class
