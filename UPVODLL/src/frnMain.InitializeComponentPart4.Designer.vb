Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frnMain))
        Dim GridLevelNode15 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.BandedGridColumn2.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom), New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "ДнейПлан", "")})
        Me.BandedGridColumn2.Visible = True
        Me.BandedGridColumn2.Width = 48
        Me.gridBandStud.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandStud.AppearanceHeader.Options.UseFont = True
        Me.gridBandStud.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandStud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandStud.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandStud.Caption = "Студ."
        Me.gridBandStud.Columns.Add(Me.GridColumn13)
        Me.gridBandStud.Name = "gridBandStud"
        Me.gridBandStud.OptionsBand.FixedWidth = True
        Me.gridBandStud.VisibleIndex = 6
        Me.gridBandStud.Width = 40
        Me.GridColumn13.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridColumn13.AppearanceCell.Options.UseFont = True
        Me.GridColumn13.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn13.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.GridColumn13.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn13.Caption = "Студ."
        Me.GridColumn13.FieldName = "КоличествоСтудентов"
        Me.GridColumn13.Name = "GridColumn13"
        Me.GridColumn13.OptionsColumn.AllowEdit = False
        Me.GridColumn13.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridColumn13.OptionsColumn.FixedWidth = True
        Me.GridColumn13.Visible = True
        Me.GridColumn13.Width = 40
        '
        'gridBandHours
        '
        Me.gridBandHours.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandHours.AppearanceHeader.Options.UseFont = True
        Me.gridBandHours.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandHours.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandHours.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandHours.Caption = "Часов"
        Me.gridBandHours.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBandOnStud, Me.gridBandOnStudInW, Me.gridBandOnGroup, Me.gridBandOnGroupInW})
        Me.gridBandHours.Name = "gridBandHours"
        Me.gridBandHours.VisibleIndex = 7
        Me.gridBandHours.Width = 300
        '
        'gridBandOnStud
        '
        Me.gridBandOnStud.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandOnStud.AppearanceHeader.Options.UseFont = True
        Me.gridBandOnStud.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandOnStud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandOnStud.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandOnStud.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandOnStud.Caption = "на студента"
        Me.gridBandOnStud.Columns.Add(Me.BandedGridColumn3)
        Me.gridBandOnStud.Name = "gridBandOnStud"
        Me.gridBandOnStud.OptionsBand.FixedWidth = True
        Me.gridBandOnStud.VisibleIndex = 0
        Me.gridBandOnStud.Width = 75
        '
        'BandedGridColumn3
        '
        Me.BandedGridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn3.Caption = "НаСтудента"
        Me.BandedGridColumn3.FieldName = "НормативНаСтуд"
        Me.BandedGridColumn3.Name = "BandedGridColumn3"
        Me.BandedGridColumn3.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn3.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn3.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn3.Visible = True
        '
        'gridBandOnStudInW
        '
        Me.gridBandOnStudInW.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandOnStudInW.AppearanceHeader.Options.UseFont = True
        Me.gridBandOnStudInW.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandOnStudInW.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandOnStudInW.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandOnStudInW.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandOnStudInW.Caption = "на студента в неделю"
        Me.gridBandOnStudInW.Columns.Add(Me.BandedGridColumn4)
        Me.gridBandOnStudInW.Name = "gridBandOnStudInW"
        Me.gridBandOnStudInW.OptionsBand.FixedWidth = True
        Me.gridBandOnStudInW.RowCount = 2
        Me.gridBandOnStudInW.VisibleIndex = 1
        Me.gridBandOnStudInW.Width = 75
        '
        'BandedGridColumn4
        '
        Me.BandedGridColumn4.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn4.Caption = "НаСтудентаВНед"
        Me.BandedGridColumn4.FieldName = "НормативНаСтудВНед"
        Me.BandedGridColumn4.Name = "BandedGridColumn4"
        Me.BandedGridColumn4.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn4.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn4.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn4.Visible = True
        '
        'gridBandOnGroup
        '
        Me.gridBandOnGroup.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandOnGroup.AppearanceHeader.Options.UseFont = True
        Me.gridBandOnGroup.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandOnGroup.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandOnGroup.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandOnGroup.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandOnGroup.Caption = "на подгруппу"
        Me.gridBandOnGroup.Columns.Add(Me.BandedGridColumn5)
        Me.gridBandOnGroup.Name = "gridBandOnGroup"
        Me.gridBandOnGroup.OptionsBand.FixedWidth = True
        Me.gridBandOnGroup.VisibleIndex = 2
        Me.gridBandOnGroup.Width = 75
        '
        'BandedGridColumn5
        '
        Me.BandedGridColumn5.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn5.Caption = "НаПодгруппу"
        Me.BandedGridColumn5.FieldName = "НормативНаПодгр"
        Me.BandedGridColumn5.Name = "BandedGridColumn5"
        Me.BandedGridColumn5.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn5.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn5.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn5.Visible = True
        '
        'gridBandOnGroupInW
        '
        Me.gridBandOnGroupInW.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandOnGroupInW.AppearanceHeader.Options.UseFont = True
        Me.gridBandOnGroupInW.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandOnGroupInW.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandOnGroupInW.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandOnGroupInW.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandOnGroupInW.Caption = "на подгруппу в неделю"
        Me.gridBandOnGroupInW.Columns.Add(Me.BandedGridColumn6)
        Me.gridBandOnGroupInW.Name = "gridBandOnGroupInW"
        Me.gridBandOnGroupInW.OptionsBand.FixedWidth = True
        Me.gridBandOnGroupInW.RowCount = 3
        Me.gridBandOnGroupInW.VisibleIndex = 3
        Me.gridBandOnGroupInW.Width = 75
        '
        'BandedGridColumn6
        '
        Me.BandedGridColumn6.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn6.Caption = "НаПодгруппуВНед"
        Me.BandedGridColumn6.FieldName = "НормативНаПодгрВНед"
        Me.BandedGridColumn6.Name = "BandedGridColumn6"
        Me.BandedGridColumn6.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn6.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn6.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn6.Visible = True
        '
        'gridBandDatePr
        '
        Me.gridBandDatePr.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.gridBandDatePr.AppearanceHeader.Options.UseFont = True
        Me.gridBandDatePr.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandDatePr.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandDatePr.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.gridBandDatePr.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandDatePr.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandDatePr.Caption = "Период практики"
        Me.gridBandDatePr.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.grBandStartPr, Me.grBandEndPr})
        Me.gridBandDatePr.Name = "gridBandDatePr"
        Me.gridBandDatePr.Visible = False
        Me.gridBandDatePr.VisibleIndex = -1
        Me.gridBandDatePr.Width = 85
        '
        'grBandStartPr
        '
        Me.grBandStartPr.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grBandStartPr.AppearanceHeader.Options.UseFont = True
        Me.grBandStartPr.AppearanceHeader.Options.UseTextOptions = True
        Me.grBandStartPr.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBandStartPr.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.grBandStartPr.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.grBandStartPr.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grBandStartPr.Caption = "Дата начала"
        Me.grBandStartPr.Columns.Add(Me.BandedGridColumn29)
        Me.grBandStartPr.Name = "grBandStartPr"
        Me.grBandStartPr.OptionsBand.FixedWidth = True
        Me.grBandStartPr.Visible = False
        Me.grBandStartPr.VisibleIndex = -1
        Me.grBandStartPr.Width = 85
        '
        'BandedGridColumn29
        '
        Me.BandedGridColumn29.Caption = "Дата начала практики"
        Me.BandedGridColumn29.FieldName = "ДатаНачалаПрактики"
        Me.BandedGridColumn29.Name = "BandedGridColumn29"
        Me.BandedGridColumn29.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn29.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn29.Width = 85
        '
        'grBandEndPr
        '
        Me.grBandEndPr.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grBandEndPr.AppearanceHeader.Options.UseFont = True
        Me.grBandEndPr.AppearanceHeader.Options.UseTextOptions = True
        Me.grBandEndPr.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grBandEndPr.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.grBandEndPr.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.grBandEndPr.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.grBandEndPr.Caption = "Дата окончания"
        Me.grBandEndPr.Columns.Add(Me.BandedGridColumn44)
        Me.grBandEndPr.Name = "grBandEndPr"
        Me.grBandEndPr.Visible = False
        Me.grBandEndPr.VisibleIndex = -1
        Me.grBandEndPr.Width = 85
        '
        'BandedGridColumn44
        '
        Me.BandedGridColumn44.Caption = "Дата окончания практики"
        Me.BandedGridColumn44.FieldName = "ДатаОкончанияПрактики"
        Me.BandedGridColumn44.Name = "BandedGridColumn44"
        Me.BandedGridColumn44.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn44.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn44.Width = 85
        '
        'gridBandT
        '
        Me.gridBandT.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandT.AppearanceHeader.Options.UseFont = True
        Me.gridBandT.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandT.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandT.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.gridBandT.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBandT.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandT.Caption = "Трудоемкость"
        Me.gridBandT.Columns.Add(Me.BandedGridColumn7)
        Me.gridBandT.Name = "gridBandT"
        Me.gridBandT.OptionsBand.FixedWidth = True
        Me.gridBandT.Visible = False
        Me.gridBandT.VisibleIndex = -1
        Me.gridBandT.Width = 60
        '
        'BandedGridColumn7
        '
        Me.BandedGridColumn7.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn7.Caption = "Трудоемкость"
        Me.BandedGridColumn7.FieldName = "Трудоемкость"
        Me.BandedGridColumn7.Name = "BandedGridColumn7"
        Me.BandedGridColumn7.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn7.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn7.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn7.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom)})
        Me.BandedGridColumn7.Width = 60
        '
        'gridBandDel
        '
        Me.gridBandDel.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridBandDel.AppearanceHeader.Options.UseFont = True
        Me.gridBandDel.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBandDel.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBandDel.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridBandDel.Columns.Add(Me.DeleteCol)
        Me.gridBandDel.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.gridBandDel.ImageOptions.ImageIndex = 1
        Me.gridBandDel.Name = "gridBandDel"
        Me.gridBandDel.OptionsBand.FixedWidth = True
        Me.gridBandDel.VisibleIndex = 8
        Me.gridBandDel.Width = 22
        '
        'DeleteCol
        '
        Me.DeleteCol.AppearanceHeader.Image = CType(resources.GetObject("DeleteCol.AppearanceHeader.Image"), System.Drawing.Image)
        Me.DeleteCol.AppearanceHeader.Options.UseImage = True
        Me.DeleteCol.Caption = "Delete"
        Me.DeleteCol.FieldName = "Delete"
        Me.DeleteCol.ImageOptions.Alignment = System.Drawing.StringAlignment.Center
        Me.DeleteCol.Name = "DeleteCol"
        Me.DeleteCol.OptionsColumn.AllowEdit = False
        Me.DeleteCol.OptionsColumn.FixedWidth = True
        Me.DeleteCol.OptionsColumn.ShowCaption = False
        Me.DeleteCol.Visible = True
        Me.DeleteCol.Width = 22
        '
        'GridColumn5
        '
        Me.GridColumn5.Caption = "Код"
        Me.GridColumn5.FieldName = "Код"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.OptionsColumn.FixedWidth = True
        '
        'ClPrIndex
        '
        Me.ClPrIndex.Caption = "Индекс"
        Me.ClPrIndex.FieldName = "ДисциплинаКод"
        Me.ClPrIndex.Name = "ClPrIndex"
        Me.ClPrIndex.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.ClPrIndex.Width = 30
        '
        'BandedGridColumn8
        '
        Me.BandedGridColumn8.Caption = "-"
        Me.BandedGridColumn8.FieldName = "BandedGridColumn8"
        Me.BandedGridColumn8.Name = "BandedGridColumn8"
        Me.BandedGridColumn8.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn8.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.BandedGridColumn8.UnboundExpression = "Abs([Код])"
        Me.BandedGridColumn8.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
        '
        'GridColumn7
        '
        Me.GridColumn7.Caption = "Итого"
        Me.GridColumn7.FieldName = "КодОбъекта"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.OptionsColumn.FixedWidth = True
        '
        'GridObject
        '
        Me.GridObject.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridObject.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridObject.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.GridObject.Appearance.Row.Options.UseBorderColor = True
        Me.GridObject.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridObject.Appearance.VertLine.Options.UseBackColor = True
        Me.GridObject.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridObject.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridObject.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridObject.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridObject.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridObject.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridObject.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn44, Me.GridColumn8, Me.GridColumn73, Me.GridColumn175})
        Me.GridObject.DetailHeight = 10000
        Me.GridObject.GridControl = Me.GridControlCmpt
        Me.GridObject.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.GridObject.LevelIndent = 0
        Me.GridObject.Name = "GridObject"
        Me.GridObject.OptionsDetail.ShowDetailTabs = False
        Me.GridObject.OptionsPrint.PrintFooter = False
        Me.GridObject.OptionsPrint.PrintGroupFooter = False
        Me.GridObject.OptionsPrint.PrintHeader = False
        Me.GridObject.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridObject.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridObject.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridObject.OptionsView.RowAutoHeight = True
        Me.GridObject.OptionsView.ShowColumnHeaders = False
        Me.GridObject.OptionsView.ShowDetailButtons = False
        Me.GridObject.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridObject.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.GridObject.OptionsView.ShowGroupPanel = False
        Me.GridObject.OptionsView.ShowIndicator = False
        Me.GridObject.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn1.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn1.Caption = "GridColumn1"
        Me.GridColumn1.MinWidth = 10
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.OptionsColumn.AllowEdit = False
        Me.GridColumn1.OptionsColumn.FixedWidth = True
        Me.GridColumn1.Width = 10
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn2.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn2.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn2.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn2.Caption = "Индекс"
        Me.GridColumn2.FieldName = "Индекс"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.OptionsColumn.AllowEdit = False
        Me.GridColumn2.OptionsColumn.FixedWidth = True
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 0
        Me.GridColumn2.Width = 110
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.GridColumn3.AppearanceCell.Options.UseBackColor = True
        Me.GridColumn3.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn3.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn3.Caption = "Название"
        Me.GridColumn3.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.GridColumn3.FieldName = "Название"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.OptionsColumn.AllowEdit = False
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 1
        Me.GridColumn3.Width = 40
        '
        'RepositoryItemMemoEdit2
        '
        Me.RepositoryItemMemoEdit2.AcceptsReturn = False
        Me.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        Me.RepositoryItemMemoEdit2.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'GridColumn44
        '
        Me.GridColumn44.Caption = "Код Профиля"
        Me.GridColumn44.FieldName = "КодПрофиля"
        Me.GridColumn44.Name = "GridColumn44"
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "КодСтроки"
        Me.GridColumn8.FieldName = "КодСтроки"
        Me.GridColumn8.Name = "GridColumn8"
        '
        'GridColumn73
        '
        Me.GridColumn73.Caption = "КодБлока"
        Me.GridColumn73.FieldName = "КодБлока"
        Me.GridColumn73.Name = "GridColumn73"
        '
        'GridColumn175
        '
        Me.GridColumn175.Caption = "Порядок"
        Me.GridColumn175.FieldName = "Порядок"
        Me.GridColumn175.Name = "GridColumn175"
        '
        'GridControlCmpt
        '
        Me.GridControlCmpt.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode15.LevelTemplate = Me.GridObject
        GridLevelNode15.RelationName = "КомпетенцииОбъекты"
        Me.GridControlCmpt.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode15})
        Me.GridControlCmpt.Location = New System.Drawing.Point(3, 31)
        Me.GridControlCmpt.MainView = Me.GridCompetence
        Me.GridControlCmpt.Name = "GridControlCmpt"
        Me.GridControlCmpt.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit2, Me.RepositoryItemLookUpEditVD, Me.RepositoryItemRichTextEdit1})
        Me.GridControlCmpt.Size = New System.Drawing.Size(986, 523)
        Me.GridControlCmpt.TabIndex = 33
        Me.GridControlCmpt.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridCompetence, Me.GridObject})
        '
        'GridCompetence
        '
        Me.GridCompetence.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.GridCompetence.Appearance.FocusedCell.Options.UseBackColor = True
        Me.GridCompetence.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GridCompetence.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridCompetence.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.GridCompetence.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.GridCompetence.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.GridCompetence.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.GridCompetence.Appearance.GroupRow.Options.UseBackColor = True
        Me.GridCompetence.Appearance.GroupRow.Options.UseBorderColor = True
        Me.GridCompetence.Appearance.GroupRow.Options.UseFont = True
        Me.GridCompetence.Appearance.GroupRow.Options.UseForeColor = True
        Me.GridCompetence.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.GridCompetence.Appearance.HorzLine.Options.UseBackColor = True
        Me.GridCompetence.Appearance.Row.BackColor = System.Drawing.Color.White
        Me.GridCompetence.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridCompetence.Appearance.Row.Options.UseBackColor = True
        Me.GridCompetence.Appearance.Row.Options.UseFont = True
        Me.GridCompetence.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.GridCompetence.Appearance.VertLine.Options.UseBackColor = True
        Me.GridCompetence.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.GridCompetence.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.GridCompetence.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.GridCompetence.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.GridCompetence.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.GridCompetence.AppearancePrint.Lines.Options.UseBackColor = True
        Me.GridCompetence.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.GridCompetence.AppearancePrint.Preview.Options.UseBackColor = True
        Me.GridCompetence.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.GridCompetence.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridCompetence.AppearancePrint.Row.Options.UseBackColor = True
        Me.GridCompetence.AppearancePrint.Row.Options.UseFont = True
        Me.GridCompetence.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.NC, Me.IndexC, Me.NameC, Me.GridColumn43, Me.GridColumn46, Me.ClTCmpt, Me.GridColumn18})
        Me.GridCompetence.DetailHeight = 500
        Me.GridCompetence.GridControl = Me.GridControlCmpt
        Me.GridCompetence.GroupCount = 1
        Me.GridCompetence.GroupFormat = "[#image]{1} {2}"
        Me.GridCompetence.LevelIndent = 10
        Me.GridCompetence.Name = "GridCompetence"
        Me.GridCompetence.OptionsCustomization.AllowGroup = False
        Me.GridCompetence.OptionsDetail.ShowDetailTabs = False
        Me.GridCompetence.OptionsDetail.SmartDetailExpandButtonMode = DevExpress.XtraGrid.Views.Grid.DetailExpandButtonMode.CheckAllDetails
        Me.GridCompetence.OptionsNavigation.AutoFocusNewRow = True
        Me.GridCompetence.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridCompetence.OptionsPrint.PrintDetails = True
        Me.GridCompetence.OptionsPrint.PrintFooter = False
        Me.GridCompetence.OptionsPrint.PrintGroupFooter = False
        Me.GridCompetence.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridCompetence.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridCompetence.OptionsSelection.MultiSelect = True
        Me.GridCompetence.OptionsView.AutoCalcPreviewLineCount = True
        Me.GridCompetence.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridCompetence.OptionsView.RowAutoHeight = True
        Me.GridCompetence.OptionsView.ShowAutoFilterRow = True
        Me.GridCompetence.OptionsView.ShowGroupPanel = False
        Me.GridCompetence.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.GridColumn43, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'NC
        '
        Me.NC.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.NC.AppearanceCell.Options.UseBackColor = True
        Me.NC.AppearanceCell.Options.UseTextOptions = True
        Me.NC.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NC.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NC.AppearanceHeader.Options.UseFont = True
        Me.NC.AppearanceHeader.Options.UseTextOptions = True
        Me.NC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.NC.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NC.Caption = "-"
        Me.NC.MinWidth = 12
        Me.NC.Name = "NC"
        Me.NC.OptionsColumn.AllowEdit = False
        Me.NC.OptionsColumn.FixedWidth = True
        Me.NC.Width = 33
        '
        'IndexC
        '
        Me.IndexC.AppearanceCell.Options.UseTextOptions = True
        Me.IndexC.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.IndexC.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexC.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.IndexC.AppearanceHeader.Options.UseFont = True
        Me.IndexC.AppearanceHeader.Options.UseTextOptions = True
        Me.IndexC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.IndexC.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.IndexC.Caption = "Индекс"
        Me.IndexC.FieldName = "ШифрКомпетенции"
        Me.IndexC.Name = "IndexC"
        Me.IndexC.OptionsColumn.FixedWidth = True
        Me.IndexC.Visible = True
        Me.IndexC.VisibleIndex = 0
        Me.IndexC.Width = 131
        '
        'NameC
        '
        Me.NameC.AppearanceCell.Options.UseTextOptions = True
        Me.NameC.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameC.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameC.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NameC.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NameC.AppearanceHeader.Options.UseFont = True
        Me.NameC.AppearanceHeader.Options.UseTextOptions = True
        Me.NameC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.NameC.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.NameC.Caption = "Содержание"
        Me.NameC.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.NameC.FieldName = "Наименование"
        Me.NameC.Name = "NameC"
        Me.NameC.Visible = True
        Me.NameC.VisibleIndex = 1
        Me.NameC.Width = 686
        '
        'GridColumn43
        '
        Me.GridColumn43.Caption = "Вид деятельности"
        Me.GridColumn43.ColumnEdit = Me.RepositoryItemLookUpEditVD
        Me.GridColumn43.FieldName = "КодВидаДеятельности"
        Me.GridColumn43.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
        Me.GridColumn43.Name = "GridColumn43"
        Me.GridColumn43.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'RepositoryItemLookUpEditVD
        '
        Me.RepositoryItemLookUpEditVD.AutoHeight = False
        Me.RepositoryItemLookUpEditVD.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditVD.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")})
        Me.RepositoryItemLookUpEditVD.Name = "RepositoryItemLookUpEditVD"
        Me.RepositoryItemLookUpEditVD.NullText = ""
        '
        'GridColumn46
        '
        Me.GridColumn46.Caption = "Номер"
        Me.GridColumn46.FieldName = "Номер"
        Me.GridColumn46.Name = "GridColumn46"
        '
        'ClTCmpt
        '
        Me.ClTCmpt.AppearanceCell.Options.UseTextOptions = True
        Me.ClTCmpt.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ClTCmpt.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.ClTCmpt.AppearanceHeader.Options.UseFont = True
        Me.ClTCmpt.AppearanceHeader.Options.UseTextOptions = True
        Me.ClTCmpt.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ClTCmpt.Caption = "Тип"
        Me.ClTCmpt.FieldName = "Тип"
        Me.ClTCmpt.Name = "ClTCmpt"
        Me.ClTCmpt.OptionsColumn.AllowEdit = False
        Me.ClTCmpt.OptionsColumn.FixedWidth = True
        Me.ClTCmpt.Visible = True
        Me.ClTCmpt.VisibleIndex = 2
        Me.ClTCmpt.Width = 40
        '
        'GridColumn18
        '
        Me.GridColumn18.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn18.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn18.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn18.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.GridColumn18.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn18.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn18.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn18.Caption = "Примечание"
        Me.GridColumn18.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.GridColumn18.FieldName = "Примечание"
        Me.GridColumn18.Name = "GridColumn18"
        Me.GridColumn18.OptionsColumn.FixedWidth = True
        Me.GridColumn18.Width = 400
        '
        'RepositoryItemRichTextEdit1
        '
        Me.RepositoryItemRichTextEdit1.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html
        Me.RepositoryItemRichTextEdit1.Name = "RepositoryItemRichTextEdit1"
        Me.RepositoryItemRichTextEdit1.ShowCaretInReadOnly = False
        '
        'BandedGridColumn27
        '
        Me.BandedGridColumn27.AppearanceCell.Options.UseFont = True
        Me.BandedGridColumn27.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn27.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn27.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BandedGridColumn27.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn27.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn27.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn27.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn27.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.BandedGridColumn27.Caption = "з.е."
        Me.BandedGridColumn27.FieldName = "ZETExp"
        Me.BandedGridColumn27.Name = "BandedGridColumn27"
        Me.BandedGridColumn27.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn27.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.BandedGridColumn27.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn27.UnboundType = DevExpress.Data.UnboundColumnType.[Decimal]
        Me.BandedGridColumn27.Visible = True
        Me.BandedGridColumn27.Width = 40
        '
        'grMainVDCol
        '
        Me.grMainVDCol.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.grMainVDCol.AppearanceHeader.Options.UseFont = True
        Me.grMainVDCol.AppearanceHeader.Options.UseTextOptions = True
        Me.grMainVDCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grMainVDCol.Caption = "Основной"
        Me.grMainVDCol.ColumnEdit = Me.RepositoryItemCheckEditVD
        Me.grMainVDCol.FieldName = "Основной"
        Me.grMainVDCol.Name = "grMainVDCol"
        Me.grMainVDCol.OptionsColumn.FixedWidth = True
        Me.grMainVDCol.Visible = True
        Me.grMainVDCol.VisibleIndex = 1
        Me.grMainVDCol.Width = 65
        '
        'RepositoryItemCheckEditVD
        '
        Me.RepositoryItemCheckEditVD.AutoHeight = False
        Me.RepositoryItemCheckEditVD.DisplayValueChecked = "+"
        Me.RepositoryItemCheckEditVD.DisplayValueUnchecked = "-"
        Me.RepositoryItemCheckEditVD.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value
        Me.RepositoryItemCheckEditVD.Name = "RepositoryItemCheckEditVD"
        '
        'GridColumn176
        '
        Me.GridColumn176.Caption = "Порядок"
        Me.GridColumn176.FieldName = "Порядок"
        Me.GridColumn176.Name = "GridColumn176"
        Me.GridColumn176.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'RepositoryItemLookUpEditBlock
        '
        Me.RepositoryItemLookUpEditBlock.AutoHeight = False
        Me.RepositoryItemLookUpEditBlock.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.RepositoryItemLookUpEditBlock.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditBlock.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Идентификатор", "Name1")})
        Me.RepositoryItemLookUpEditBlock.DropDownRows = 10
        Me.RepositoryItemLookUpEditBlock.Name = "RepositoryItemLookUpEditBlock"
        Me.RepositoryItemLookUpEditBlock.NullText = ""
        Me.RepositoryItemLookUpEditBlock.PopupSizeable = False
        Me.RepositoryItemLookUpEditBlock.PopupWidth = 20
        Me.RepositoryItemLookUpEditBlock.ShowFooter = False
        Me.RepositoryItemLookUpEditBlock.ShowHeader = False
        '
        'RepositoryItemLookUpEdit2
        '
        Me.RepositoryItemLookUpEdit2.Name = "RepositoryItemLookUpEdit2"
        '
        'RepositoryItemLookUpEditVP
        '
        Me.RepositoryItemLookUpEditVP.AutoHeight = False
        Me.RepositoryItemLookUpEditVP.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemLookUpEditVP.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditVP.Name = "RepositoryItemLookUpEditVP"
        '
        'RepositoryItemMemoEdit7
        '
        Me.RepositoryItemMemoEdit7.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemMemoEdit7.Name = "RepositoryItemMemoEdit7"
        '
        'RepositoryItemCheckEdit4
        '
        Me.RepositoryItemCheckEdit4.AutoHeight = False
        Me.RepositoryItemCheckEdit4.Name = "RepositoryItemCheckEdit4"
        '
        'Label2
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label2, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(7, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 15)
        Me.Label2.TabIndex = 214
        Me.Label2.Text = "Вид работы"
        '
        'Label3
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label3, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(329, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 15)
        Me.Label3.TabIndex = 209
        Me.Label3.Text = "Часов на студента"
        '
        'Label45
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label45, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label45.BackColor = System.Drawing.Color.Gainsboro
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(9, 25)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(338, 22)
        Me.Label45.TabIndex = 221
        Me.Label45.Text = "Студентов в подгруппе"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNorm_StInPGr
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.txtNorm_StInPGr, DevExpress.Utils.DefaultBoolean.[Default])
        Me.txtNorm_StInPGr.BackColor = System.Drawing.Color.Ivory
        Me.txtNorm_StInPGr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtNorm_StInPGr.ForeColor = System.Drawing.Color.Black
        Me.txtNorm_StInPGr.Location = New System.Drawing.Point(350, 24)
        Me.txtNorm_StInPGr.Name = "txtNorm_StInPGr"
        Me.txtNorm_StInPGr.ReadOnly = True
        Me.txtNorm_StInPGr.Size = New System.Drawing.Size(51, 23)
        Me.txtNorm_StInPGr.TabIndex = 212
        '
        'btnEditStInPGr
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnEditStInPGr, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnEditStInPGr.BackColor = System.Drawing.Color.Transparent
        Me.btnEditStInPGr.Image = CType(resources.GetObject("btnEditStInPGr.Image"), System.Drawing.Image)
        Me.btnEditStInPGr.Location = New System.Drawing.Point(407, 22)
        Me.btnEditStInPGr.Name = "btnEditStInPGr"
        Me.btnEditStInPGr.Size = New System.Drawing.Size(29, 26)
        Me.btnEditStInPGr.TabIndex = 213
        Me.btnEditStInPGr.UseVisualStyleBackColor = False
        '
        'IsSelectChkEdit
        '
        Me.IsSelectChkEdit.AutoHeight = False
        Me.IsSelectChkEdit.Name = "IsSelectChkEdit"
        '
        'tsMainProgress
        '
        Me.tsMainProgress.AutoSize = False
        Me.tsMainProgress.BackColor = System.Drawing.Color.RoyalBlue
        Me.tsMainProgress.BackgroundImage = CType(resources.GetObject("tsMainProgress.BackgroundImage"), System.Drawing.Image)
        Me.tsMainProgress.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.tsMainProgress.ImageTransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tsMainProgress.Name = "tsMainProgress"
        Me.tsMainProgress.Size = New System.Drawing.Size(335, 16)
        Me.tsMainProgress.Tag = "335"
        Me.tsMainProgress.Visible = False
        '
        'pPrint
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.pPrint, DevExpress.Utils.DefaultBoolean.[Default])
        Me.pPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pPrint.Controls.Add(Me.lblPrintCopy)
        Me.pPrint.Controls.Add(Me.lblPrintPosition)
        Me.pPrint.Controls.Add(Me.btnCancelPrint)
        Me.pPrint.Controls.Add(Me.progrPrint)
        Me.pPrint.Location = New System.Drawing.Point(744, 0)
        Me.pPrint.Name = "pPrint"
        Me.pPrint.Size = New System.Drawing.Size(66, 22)
        Me.pPrint.TabIndex = 49
        Me.pPrint.Visible = False
        '
        'lblPrintCopy
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblPrintCopy, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblPrintCopy.AutoSize = True
        Me.lblPrintCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPrintCopy.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblPrintCopy.Location = New System.Drawing.Point(11, 8)
        Me.lblPrintCopy.Name = "lblPrintCopy"
        Me.lblPrintCopy.Size = New System.Drawing.Size(88, 13)
        Me.lblPrintCopy.TabIndex = 3
        Me.lblPrintCopy.Text = "Копия M из N"
        '
        'lblPrintPosition
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.lblPrintPosition, DevExpress.Utils.DefaultBoolean.[Default])
        Me.lblPrintPosition.AutoSize = True
        Me.lblPrintPosition.Location = New System.Drawing.Point(11, 30)
        Me.lblPrintPosition.Name = "lblPrintPosition"
        Me.lblPrintPosition.Size = New System.Drawing.Size(89, 13)
        Me.lblPrintPosition.TabIndex = 2
        Me.lblPrintPosition.Text = "Печатаем Титул"
        '
        'btnCancelPrint
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.btnCancelPrint, DevExpress.Utils.DefaultBoolean.[Default])
        Me.btnCancelPrint.Location = New System.Drawing.Point(465, 75)
        Me.btnCancelPrint.Name = "btnCancelPrint"
        Me.btnCancelPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelPrint.TabIndex = 1
        Me.btnCancelPrint.Text = "Отмена"
        Me.btnCancelPrint.UseVisualStyleBackColor = True
        '
        'progrPrint
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.progrPrint, DevExpress.Utils.DefaultBoolean.[Default])
        Me.progrPrint.Location = New System.Drawing.Point(11, 46)
        Me.progrPrint.Name = "progrPrint"
        Me.progrPrint.Size = New System.Drawing.Size(529, 23)
        Me.progrPrint.TabIndex = 0
        '
        'menuComment
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.menuComment, DevExpress.Utils.DefaultBoolean.[Default])
        Me.menuComment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCopy, Me.tsmiCopyAll, Me.tsmiPaste, Me.tsmiCut})
        Me.menuComment.Name = "menuComment"
        Me.menuComment.Size = New System.Drawing.Size(182, 92)
        '
        'tsmiCopy
        '
        Me.tsmiCopy.Name = "tsmiCopy"
        Me.tsmiCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmiCopy.Size = New System.Drawing.Size(181, 22)
        Me.tsmiCopy.Text = "Копировать"
        '
        'tsmiCopyAll
        '
        Me.tsmiCopyAll.Name = "tsmiCopyAll"
        Me.tsmiCopyAll.Size = New System.Drawing.Size(181, 22)
        Me.tsmiCopyAll.Text = "Копировать всё"
        '
        'tsmiPaste
        '
        Me.tsmiPaste.Name = "tsmiPaste"
        Me.tsmiPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmiPaste.Size = New System.Drawing.Size(181, 22)
        Me.tsmiPaste.Text = "Вставить"
        '
        'tsmiCut
        '
        Me.tsmiCut.Name = "tsmiCut"
        Me.tsmiCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmiCut.Size = New System.Drawing.Size(181, 22)
        Me.tsmiCut.Text = "Вырезать"
        '
        'StatusBar
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.StatusBar, DevExpress.Utils.DefaultBoolean.[Default])
        Me.StatusBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStatus, Me.tsStatusProgress, Me.tsInfo})
        Me.StatusBar.Location = New System.Drawing.Point(0, 684)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(1008, 22)
        Me.StatusBar.TabIndex = 242
        Me.StatusBar.Text = "StatusStrip1"
        '
        'tsStatus
        '
        Me.tsStatus.BackColor = System.Drawing.Color.Transparent
        Me.tsStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsStatus.ForeColor = System.Drawing.Color.Blue
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(45, 17)
        Me.tsStatus.Text = "Готово"
    End Sub

End Class
