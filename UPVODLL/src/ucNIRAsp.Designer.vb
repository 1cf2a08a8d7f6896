<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNIRAsp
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucNIRAsp))
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode
        Me.gvNIRThemes = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridColumn28 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThCourse = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThSemester = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThZE = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThHours = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThResults = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThDateBegin = New DevExpress.XtraGrid.Columns.GridColumn
        Me.clThDateEnd = New DevExpress.XtraGrid.Columns.GridColumn
        Me.GridColumn42 = New DevExpress.XtraGrid.Columns.GridColumn
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
        Me.gcNIRAsp = New DevExpress.XtraGrid.GridControl
        Me.gvNIRAsp = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
        Me.gridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clCourse = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clSemester = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.gridBand5 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clZE = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand6 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clHours = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand7 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clResults = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand8 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.gridBand9 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clDateBegin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand10 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.clDateEnd = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.gridBand11 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand
        Me.DeleteCol = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.GridColumn5 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
        Me.RepositoryItemLookUpEditDays = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.rimeName = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.RepositoryItemLookUpEditVidPr = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.RepositoryItemLookUpEditKafNum = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.rimeDName = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
        Me.tNIR = New DevExpress.XtraTreeList.TreeList
        Me.bndIndex = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.tclIndex = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListBand1 = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
        Me.bndC = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.bndSem = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.TreeListColumn3 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.bndTrud = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.bndZE = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.tclZE = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.bndHours = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.tclHours = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.bndResults = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.bndSrok = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.treeListBand7 = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.tclBeg = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.treeListBand2 = New DevExpress.XtraTreeList.Columns.TreeListBand
        Me.tclEnd = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ttInfo = New DevExpress.Utils.ToolTipController(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton
        Me.tsbDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiShowIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrud = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSrok = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiShowResults = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiTrudMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrudLikePlan = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiTrudInHours = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbThemeUp = New System.Windows.Forms.ToolStripButton
        Me.tsbThemeDown = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbByTheme = New System.Windows.Forms.RadioButton
        Me.rbByPeriod = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiImportNIRFromFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImportNIRFromDB = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.gvNIRThemes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcNIRAsp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNIRAsp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rimeName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditVidPr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditKafNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rimeDName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tNIR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gvNIRThemes
        '
        Me.gvNIRThemes.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvNIRThemes.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvNIRThemes.Appearance.Row.Options.UseTextOptions = True
        Me.gvNIRThemes.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvNIRThemes.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvNIRThemes.Appearance.VertLine.Options.UseBackColor = True
        Me.gvNIRThemes.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvNIRThemes.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvNIRThemes.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvNIRThemes.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvNIRThemes.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvNIRThemes.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvNIRThemes.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn28, Me.clThName, Me.clThCourse, Me.clThSemester, Me.clThZE, Me.clThHours, Me.clThResults, Me.clThDateBegin, Me.clThDateEnd, Me.GridColumn42})
        Me.gvNIRThemes.GridControl = Me.gcNIRAsp
        Me.gvNIRThemes.Name = "gvNIRThemes"
        Me.gvNIRThemes.OptionsPrint.AutoWidth = False
        Me.gvNIRThemes.OptionsPrint.PrintFooter = False
        Me.gvNIRThemes.OptionsPrint.PrintGroupFooter = False
        Me.gvNIRThemes.OptionsPrint.PrintHeader = False
        Me.gvNIRThemes.OptionsView.AllowCellMerge = True
        Me.gvNIRThemes.OptionsView.ColumnAutoWidth = False
        Me.gvNIRThemes.OptionsView.RowAutoHeight = True
        Me.gvNIRThemes.OptionsView.ShowColumnHeaders = False
        Me.gvNIRThemes.OptionsView.ShowGroupPanel = False
        Me.gvNIRThemes.OptionsView.ShowIndicator = False
        '
        'GridColumn28
        '
        Me.GridColumn28.Caption = "Код"
        Me.GridColumn28.FieldName = "Код"
        Me.GridColumn28.Name = "GridColumn28"
        '
        'clThName
        '
        Me.clThName.Caption = "GridColumn9"
        Me.clThName.FieldName = "Наименование"
        Me.clThName.Name = "clThName"
        Me.clThName.OptionsColumn.AllowEdit = False
        Me.clThName.OptionsColumn.FixedWidth = True
        Me.clThName.Visible = True
        Me.clThName.VisibleIndex = 1
        Me.clThName.Width = 400
        '
        'clThCourse
        '
        Me.clThCourse.Caption = "GridColumn8"
        Me.clThCourse.FieldName = "Курс"
        Me.clThCourse.Name = "clThCourse"
        Me.clThCourse.OptionsColumn.AllowEdit = False
        Me.clThCourse.OptionsColumn.FixedWidth = True
        Me.clThCourse.Visible = True
        Me.clThCourse.VisibleIndex = 2
        Me.clThCourse.Width = 60
        '
        'clThSemester
        '
        Me.clThSemester.Caption = "GridColumn7"
        Me.clThSemester.FieldName = "Семестр"
        Me.clThSemester.Name = "clThSemester"
        Me.clThSemester.OptionsColumn.AllowEdit = False
        Me.clThSemester.OptionsColumn.FixedWidth = True
        Me.clThSemester.Visible = True
        Me.clThSemester.VisibleIndex = 3
        Me.clThSemester.Width = 60
        '
        'clThZE
        '
        Me.clThZE.Caption = "GridColumn6"
        Me.clThZE.FieldName = "ТрудоемкостьЗЕ"
        Me.clThZE.Name = "clThZE"
        Me.clThZE.OptionsColumn.AllowEdit = False
        Me.clThZE.OptionsColumn.FixedWidth = True
        Me.clThZE.Visible = True
        Me.clThZE.VisibleIndex = 4
        Me.clThZE.Width = 50
        '
        'clThHours
        '
        Me.clThHours.Caption = "GridColumn4"
        Me.clThHours.FieldName = "ТрудоемкостьЧасов"
        Me.clThHours.Name = "clThHours"
        Me.clThHours.OptionsColumn.AllowEdit = False
        Me.clThHours.OptionsColumn.FixedWidth = True
        Me.clThHours.Visible = True
        Me.clThHours.VisibleIndex = 5
        Me.clThHours.Width = 50
        '
        'clThResults
        '
        Me.clThResults.Caption = "GridColumn3"
        Me.clThResults.FieldName = "Результаты"
        Me.clThResults.Name = "clThResults"
        Me.clThResults.OptionsColumn.AllowEdit = False
        Me.clThResults.OptionsColumn.FixedWidth = True
        Me.clThResults.Visible = True
        Me.clThResults.VisibleIndex = 6
        Me.clThResults.Width = 400
        '
        'clThDateBegin
        '
        Me.clThDateBegin.Caption = "GridColumn2"
        Me.clThDateBegin.FieldName = "СрокС"
        Me.clThDateBegin.Name = "clThDateBegin"
        Me.clThDateBegin.OptionsColumn.AllowEdit = False
        Me.clThDateBegin.OptionsColumn.FixedWidth = True
        Me.clThDateBegin.Visible = True
        Me.clThDateBegin.VisibleIndex = 7
        Me.clThDateBegin.Width = 100
        '
        'clThDateEnd
        '
        Me.clThDateEnd.Caption = "GridColumn1"
        Me.clThDateEnd.FieldName = "СрокПо"
        Me.clThDateEnd.Name = "clThDateEnd"
        Me.clThDateEnd.OptionsColumn.AllowEdit = False
        Me.clThDateEnd.OptionsColumn.FixedWidth = True
        Me.clThDateEnd.Visible = True
        Me.clThDateEnd.VisibleIndex = 8
        Me.clThDateEnd.Width = 100
        '
        'GridColumn42
        '
        Me.GridColumn42.Caption = "GridColumn42"
        Me.GridColumn42.ColumnEdit = Me.RepositoryItemPictureEdit1
        Me.GridColumn42.FieldName = "Delete"
        Me.GridColumn42.Name = "GridColumn42"
        Me.GridColumn42.OptionsColumn.AllowEdit = False
        Me.GridColumn42.Visible = True
        Me.GridColumn42.VisibleIndex = 0
        Me.GridColumn42.Width = 22
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.InitialImageOptions.Image = CType(resources.GetObject("RepositoryItemPictureEdit1.InitialImageOptions.Image"), System.Drawing.Image)
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'gcNIRAsp
        '
        Me.gcNIRAsp.EmbeddedNavigator.MaximumSize = New System.Drawing.Size(1051, 100)
        GridLevelNode1.LevelTemplate = Me.gvNIRThemes
        GridLevelNode1.RelationName = "FK_ПланыРазделы_ПланыРазделыПериоды"
        Me.gcNIRAsp.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.gcNIRAsp.Location = New System.Drawing.Point(115, 271)
        Me.gcNIRAsp.MainView = Me.gvNIRAsp
        Me.gcNIRAsp.MinimumSize = New System.Drawing.Size(950, 100)
        Me.gcNIRAsp.Name = "gcNIRAsp"
        Me.gcNIRAsp.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemLookUpEditDays, Me.rimeName, Me.RepositoryItemCheckEdit1, Me.RepositoryItemLookUpEditVidPr, Me.RepositoryItemPictureEdit1, Me.RepositoryItemLookUpEditKafNum, Me.rimeDName})
        Me.gcNIRAsp.Size = New System.Drawing.Size(950, 323)
        Me.gcNIRAsp.TabIndex = 47
        Me.gcNIRAsp.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNIRAsp, Me.gvNIRThemes})
        Me.gcNIRAsp.Visible = False
        '
        'gvNIRAsp
        '
        Me.gvNIRAsp.Appearance.BandPanel.Image = CType(resources.GetObject("gvNIRAsp.Appearance.BandPanel.Image"), System.Drawing.Image)
        Me.gvNIRAsp.Appearance.BandPanel.Options.UseImage = True
        Me.gvNIRAsp.Appearance.FixedLine.BackColor = System.Drawing.Color.DarkGray
        Me.gvNIRAsp.Appearance.FixedLine.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvNIRAsp.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.FooterPanel.BackColor = System.Drawing.Color.LightGray
        Me.gvNIRAsp.Appearance.FooterPanel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvNIRAsp.Appearance.FooterPanel.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.FooterPanel.Options.UseFont = True
        Me.gvNIRAsp.Appearance.FooterPanel.Options.UseTextOptions = True
        Me.gvNIRAsp.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvNIRAsp.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.gvNIRAsp.Appearance.GroupFooter.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvNIRAsp.Appearance.GroupFooter.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.GroupFooter.Options.UseFont = True
        Me.gvNIRAsp.Appearance.GroupFooter.Options.UseTextOptions = True
        Me.gvNIRAsp.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvNIRAsp.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvNIRAsp.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvNIRAsp.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvNIRAsp.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvNIRAsp.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvNIRAsp.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.GroupRow.Options.UseFont = True
        Me.gvNIRAsp.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvNIRAsp.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Linen
        Me.gvNIRAsp.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.gvNIRAsp.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.HeaderPanel.Options.UseFont = True
        Me.gvNIRAsp.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.gvNIRAsp.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvNIRAsp.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gvNIRAsp.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvNIRAsp.Appearance.HorzLine.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gvNIRAsp.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.HorzLine.Options.UseFont = True
        Me.gvNIRAsp.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.gvNIRAsp.Appearance.Row.Options.UseBackColor = True
        Me.gvNIRAsp.Appearance.Row.Options.UseTextOptions = True
        Me.gvNIRAsp.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gvNIRAsp.Appearance.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gvNIRAsp.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvNIRAsp.Appearance.VertLine.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.BandPanel.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.gvNIRAsp.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gvNIRAsp.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.FooterPanel.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.GroupFooter.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.GroupFooter.Options.UseTextOptions = True
        Me.gvNIRAsp.AppearancePrint.GroupFooter.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gvNIRAsp.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvNIRAsp.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvNIRAsp.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvNIRAsp.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvNIRAsp.AppearancePrint.Row.Options.UseFont = True
        Me.gvNIRAsp.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand1, Me.gridBand2, Me.gridBand3, Me.gridBand4, Me.gridBand7, Me.gridBand8, Me.gridBand11})
        Me.gvNIRAsp.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.GridColumn5, Me.clName, Me.clCourse, Me.clSemester, Me.clZE, Me.clHours, Me.clResults, Me.clDateBegin, Me.clDateEnd, Me.DeleteCol})
        Me.gvNIRAsp.GridControl = Me.gcNIRAsp
        Me.gvNIRAsp.GroupRowHeight = 25
        Me.gvNIRAsp.Name = "gvNIRAsp"
        Me.gvNIRAsp.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvNIRAsp.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown
        Me.gvNIRAsp.OptionsDetail.ShowDetailTabs = False
        Me.gvNIRAsp.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvNIRAsp.OptionsPrint.AutoWidth = False
        Me.gvNIRAsp.OptionsPrint.ExpandAllDetails = True
        Me.gvNIRAsp.OptionsPrint.PrintDetails = True
        Me.gvNIRAsp.OptionsPrint.PrintGroupFooter = False
        Me.gvNIRAsp.OptionsPrint.PrintHeader = False
        Me.gvNIRAsp.OptionsPrint.ShowPrintExportProgress = False
        Me.gvNIRAsp.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvNIRAsp.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvNIRAsp.OptionsSelection.MultiSelect = True
        Me.gvNIRAsp.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvNIRAsp.OptionsView.ColumnAutoWidth = False
        Me.gvNIRAsp.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.gvNIRAsp.OptionsView.ShowColumnHeaders = False
        Me.gvNIRAsp.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvNIRAsp.OptionsView.ShowFooter = True
        Me.gvNIRAsp.OptionsView.ShowGroupPanel = False
        Me.gvNIRAsp.RowHeight = 20
        Me.gvNIRAsp.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'gridBand1
        '
        Me.gridBand1.Caption = "Наименование"
        Me.gridBand1.Columns.Add(Me.clName)
        Me.gridBand1.Name = "gridBand1"
        Me.gridBand1.VisibleIndex = 0
        Me.gridBand1.Width = 400
        '
        'clName
        '
        Me.clName.Caption = "Наименование"
        Me.clName.FieldName = "Наименование"
        Me.clName.Name = "clName"
        Me.clName.OptionsColumn.AllowEdit = False
        Me.clName.OptionsColumn.FixedWidth = True
        Me.clName.Visible = True
        Me.clName.Width = 400
        '
        'gridBand2
        '
        Me.gridBand2.Caption = "Курс"
        Me.gridBand2.Columns.Add(Me.clCourse)
        Me.gridBand2.Name = "gridBand2"
        Me.gridBand2.VisibleIndex = 1
        Me.gridBand2.Width = 60
        '
        'clCourse
        '
        Me.clCourse.Caption = "Курс"
        Me.clCourse.FieldName = "Курс"
        Me.clCourse.Name = "clCourse"
        Me.clCourse.OptionsColumn.AllowEdit = False
        Me.clCourse.OptionsColumn.FixedWidth = True
        Me.clCourse.Visible = True
        Me.clCourse.Width = 60
        '
        'gridBand3
        '
        Me.gridBand3.Caption = "Семестр"
        Me.gridBand3.Columns.Add(Me.clSemester)
        Me.gridBand3.Name = "gridBand3"
        Me.gridBand3.VisibleIndex = 2
        Me.gridBand3.Width = 60
        '
        'clSemester
        '
        Me.clSemester.Caption = "Семестр"
        Me.clSemester.FieldName = "Семестр"
        Me.clSemester.Name = "clSemester"
        Me.clSemester.OptionsColumn.AllowEdit = False
        Me.clSemester.OptionsColumn.FixedWidth = True
        Me.clSemester.Visible = True
        Me.clSemester.Width = 60
        '
        'gridBand4
        '
        Me.gridBand4.Caption = "Трудоемкость"
        Me.gridBand4.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand5, Me.gridBand6})
        Me.gridBand4.Name = "gridBand4"
        Me.gridBand4.VisibleIndex = 3
        Me.gridBand4.Width = 100
        '
        'gridBand5
        '
        Me.gridBand5.Caption = "з.е."
        Me.gridBand5.Columns.Add(Me.clZE)
        Me.gridBand5.Name = "gridBand5"
        Me.gridBand5.VisibleIndex = 0
        Me.gridBand5.Width = 50
        '
        'clZE
        '
        Me.clZE.Caption = "ТрудоемкостьЗЕ"
        Me.clZE.FieldName = "ТрудоемкостьЗЕ"
        Me.clZE.Name = "clZE"
        Me.clZE.OptionsColumn.AllowEdit = False
        Me.clZE.OptionsColumn.FixedWidth = True
        Me.clZE.Visible = True
        Me.clZE.Width = 50
        '
        'gridBand6
        '
        Me.gridBand6.Caption = "часов"
        Me.gridBand6.Columns.Add(Me.clHours)
        Me.gridBand6.Name = "gridBand6"
        Me.gridBand6.VisibleIndex = 1
        Me.gridBand6.Width = 50
        '
        'clHours
        '
        Me.clHours.Caption = "ТрудоемкостьЧасов"
        Me.clHours.FieldName = "ТрудоемкостьЧасов"
        Me.clHours.Name = "clHours"
        Me.clHours.OptionsColumn.AllowEdit = False
        Me.clHours.OptionsColumn.FixedWidth = True
        Me.clHours.Visible = True
        Me.clHours.Width = 50
        '
        'gridBand7
        '
        Me.gridBand7.Caption = "Результаты"
        Me.gridBand7.Columns.Add(Me.clResults)
        Me.gridBand7.Name = "gridBand7"
        Me.gridBand7.VisibleIndex = 4
        Me.gridBand7.Width = 400
        '
        'clResults
        '
        Me.clResults.Caption = "Результаты"
        Me.clResults.FieldName = "Результаты"
        Me.clResults.Name = "clResults"
        Me.clResults.OptionsColumn.AllowEdit = False
        Me.clResults.OptionsColumn.FixedWidth = True
        Me.clResults.Visible = True
        Me.clResults.Width = 400
        '
        'gridBand8
        '
        Me.gridBand8.Caption = "Сроки выполнения"
        Me.gridBand8.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridBand9, Me.gridBand10})
        Me.gridBand8.Name = "gridBand8"
        Me.gridBand8.VisibleIndex = 5
        Me.gridBand8.Width = 200
        '
        'gridBand9
        '
        Me.gridBand9.Caption = "с"
        Me.gridBand9.Columns.Add(Me.clDateBegin)
        Me.gridBand9.Name = "gridBand9"
        Me.gridBand9.VisibleIndex = 0
        Me.gridBand9.Width = 100
        '
        'clDateBegin
        '
        Me.clDateBegin.Caption = "СрокС"
        Me.clDateBegin.FieldName = "СрокС"
        Me.clDateBegin.Name = "clDateBegin"
        Me.clDateBegin.OptionsColumn.AllowEdit = False
        Me.clDateBegin.OptionsColumn.FixedWidth = True
        Me.clDateBegin.Visible = True
        Me.clDateBegin.Width = 100
        '
        'gridBand10
        '
        Me.gridBand10.Caption = "по"
        Me.gridBand10.Columns.Add(Me.clDateEnd)
        Me.gridBand10.Name = "gridBand10"
        Me.gridBand10.VisibleIndex = 1
        Me.gridBand10.Width = 100
        '
        'clDateEnd
        '
        Me.clDateEnd.Caption = "СрокПо"
        Me.clDateEnd.FieldName = "СрокПо"
        Me.clDateEnd.Name = "clDateEnd"
        Me.clDateEnd.OptionsColumn.AllowEdit = False
        Me.clDateEnd.OptionsColumn.FixedWidth = True
        Me.clDateEnd.Visible = True
        Me.clDateEnd.Width = 100
        '
        'gridBand11
        '
        Me.gridBand11.Caption = "gridBand11"
        Me.gridBand11.Columns.Add(Me.DeleteCol)
        Me.gridBand11.Name = "gridBand11"
        Me.gridBand11.VisibleIndex = 6
        Me.gridBand11.Width = 22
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
        'rimeName
        '
        Me.rimeName.Name = "rimeName"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.DisplayValueChecked = "+"
        Me.RepositoryItemCheckEdit1.DisplayValueUnchecked = "-"
        Me.RepositoryItemCheckEdit1.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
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
        'RepositoryItemLookUpEditKafNum
        '
        Me.RepositoryItemLookUpEditKafNum.AutoHeight = False
        Me.RepositoryItemLookUpEditKafNum.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemLookUpEditKafNum.Name = "RepositoryItemLookUpEditKafNum"
        '
        'rimeDName
        '
        Me.rimeDName.Name = "rimeDName"
        '
        'tNIR
        '
        Me.tNIR.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.tNIR.Appearance.HorzLine.Options.UseBackColor = True
        Me.tNIR.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.tNIR.Appearance.VertLine.Options.UseBackColor = True
        Me.tNIR.Bands.AddRange(New DevExpress.XtraTreeList.Columns.TreeListBand() {Me.bndIndex, Me.treeListBand1, Me.bndC, Me.bndSem, Me.bndTrud, Me.bndResults, Me.bndSrok})
        Me.tNIR.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1, Me.TreeListColumn2, Me.TreeListColumn3, Me.tclZE, Me.tclHours, Me.TreeListColumn4, Me.tclBeg, Me.tclEnd, Me.tclIndex})
        Me.tNIR.Cursor = System.Windows.Forms.Cursors.Default
        Me.tNIR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tNIR.Location = New System.Drawing.Point(0, 25)
        Me.tNIR.Name = "tNIR"
        Me.tNIR.OptionsBehavior.AllowExpandOnDblClick = False
        Me.tNIR.OptionsBehavior.Editable = False
        Me.tNIR.OptionsPrint.PrintPageHeader = False
        Me.tNIR.OptionsPrint.PrintTreeButtons = False
        Me.tNIR.OptionsView.AutoWidth = False
        Me.tNIR.OptionsView.ShowColumns = False
        Me.tNIR.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.tNIR.Size = New System.Drawing.Size(1068, 586)
        Me.tNIR.TabIndex = 0
        Me.tNIR.ToolTipController = Me.ttInfo
        '
        'bndIndex
        '
        Me.bndIndex.AppearanceHeader.Options.UseTextOptions = True
        Me.bndIndex.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndIndex.Caption = "Индекс"
        Me.bndIndex.Columns.Add(Me.tclIndex)
        Me.bndIndex.Name = "bndIndex"
        Me.bndIndex.Width = 120
        '
        'tclIndex
        '
        Me.tclIndex.Caption = "Индекс"
        Me.tclIndex.FieldName = "Index"
        Me.tclIndex.Name = "tclIndex"
        Me.tclIndex.Visible = True
        Me.tclIndex.VisibleIndex = 0
        Me.tclIndex.Width = 120
        '
        'treeListBand1
        '
        Me.treeListBand1.AppearanceHeader.Options.UseTextOptions = True
        Me.treeListBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.treeListBand1.Caption = "Наименование"
        Me.treeListBand1.Columns.Add(Me.TreeListColumn1)
        Me.treeListBand1.Name = "treeListBand1"
        Me.treeListBand1.Width = 400
        '
        'TreeListColumn1
        '
        Me.TreeListColumn1.AppearanceCell.Options.UseTextOptions = True
        Me.TreeListColumn1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.TreeListColumn1.Caption = "Наименование"
        Me.TreeListColumn1.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.TreeListColumn1.FieldName = "Name"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.Visible = True
        Me.TreeListColumn1.VisibleIndex = 1
        Me.TreeListColumn1.Width = 400
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'bndC
        '
        Me.bndC.AppearanceHeader.Options.UseTextOptions = True
        Me.bndC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndC.Caption = "Курс"
        Me.bndC.Columns.Add(Me.TreeListColumn2)
        Me.bndC.Name = "bndC"
        Me.bndC.Width = 60
        '
        'TreeListColumn2
        '
        Me.TreeListColumn2.Caption = "Курс"
        Me.TreeListColumn2.FieldName = "Course"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        Me.TreeListColumn2.Visible = True
        Me.TreeListColumn2.VisibleIndex = 2
        Me.TreeListColumn2.Width = 60
        '
        'bndSem
        '
        Me.bndSem.AppearanceHeader.Options.UseTextOptions = True
        Me.bndSem.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndSem.Caption = "Семестр"
        Me.bndSem.Columns.Add(Me.TreeListColumn3)
        Me.bndSem.Name = "bndSem"
        Me.bndSem.Width = 60
        '
        'TreeListColumn3
        '
        Me.TreeListColumn3.Caption = "Семестр"
        Me.TreeListColumn3.FieldName = "Semester"
        Me.TreeListColumn3.Name = "TreeListColumn3"
        Me.TreeListColumn3.Visible = True
        Me.TreeListColumn3.VisibleIndex = 3
        Me.TreeListColumn3.Width = 60
        '
        'bndTrud
        '
        Me.bndTrud.AppearanceHeader.Options.UseTextOptions = True
        Me.bndTrud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndTrud.Bands.AddRange(New DevExpress.XtraTreeList.Columns.TreeListBand() {Me.bndZE, Me.bndHours})
        Me.bndTrud.Caption = "Трудоемкость"
        Me.bndTrud.Name = "bndTrud"
        Me.bndTrud.Width = 100
        '
        'bndZE
        '
        Me.bndZE.AppearanceHeader.Options.UseTextOptions = True
        Me.bndZE.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndZE.Caption = "з.е."
        Me.bndZE.Columns.Add(Me.tclZE)
        Me.bndZE.Name = "bndZE"
        Me.bndZE.Width = 50
        '
        'tclZE
        '
        Me.tclZE.AppearanceCell.Options.UseTextOptions = True
        Me.tclZE.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tclZE.Caption = "з.е."
        Me.tclZE.FieldName = "ZE"
        Me.tclZE.Name = "tclZE"
        Me.tclZE.Visible = True
        Me.tclZE.VisibleIndex = 4
        Me.tclZE.Width = 50
        '
        'bndHours
        '
        Me.bndHours.AppearanceHeader.Options.UseTextOptions = True
        Me.bndHours.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndHours.Caption = "часов"
        Me.bndHours.Columns.Add(Me.tclHours)
        Me.bndHours.Name = "bndHours"
        Me.bndHours.Width = 50
        '
        'tclHours
        '
        Me.tclHours.AppearanceCell.Options.UseTextOptions = True
        Me.tclHours.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tclHours.Caption = "часов"
        Me.tclHours.FieldName = "Hours"
        Me.tclHours.Name = "tclHours"
        Me.tclHours.Visible = True
        Me.tclHours.VisibleIndex = 5
        Me.tclHours.Width = 50
        '
        'bndResults
        '
        Me.bndResults.AppearanceHeader.Options.UseTextOptions = True
        Me.bndResults.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndResults.Caption = "Результаты"
        Me.bndResults.Columns.Add(Me.TreeListColumn4)
        Me.bndResults.Name = "bndResults"
        Me.bndResults.Width = 400
        '
        'TreeListColumn4
        '
        Me.TreeListColumn4.Caption = "Результаты"
        Me.TreeListColumn4.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.TreeListColumn4.FieldName = "Result"
        Me.TreeListColumn4.Name = "TreeListColumn4"
        Me.TreeListColumn4.Visible = True
        Me.TreeListColumn4.VisibleIndex = 6
        Me.TreeListColumn4.Width = 400
        '
        'bndSrok
        '
        Me.bndSrok.AppearanceHeader.Options.UseTextOptions = True
        Me.bndSrok.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.bndSrok.Bands.AddRange(New DevExpress.XtraTreeList.Columns.TreeListBand() {Me.treeListBand7, Me.treeListBand2})
        Me.bndSrok.Caption = "Сроки выполнения"
        Me.bndSrok.Name = "bndSrok"
        Me.bndSrok.Width = 200
        '
        'treeListBand7
        '
        Me.treeListBand7.AppearanceHeader.Options.UseTextOptions = True
        Me.treeListBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.treeListBand7.Caption = "с"
        Me.treeListBand7.Columns.Add(Me.tclBeg)
        Me.treeListBand7.Name = "treeListBand7"
        Me.treeListBand7.Width = 100
        '
        'tclBeg
        '
        Me.tclBeg.AppearanceCell.Options.UseTextOptions = True
        Me.tclBeg.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tclBeg.Caption = "с"
        Me.tclBeg.FieldName = "PeriodBegin"
        Me.tclBeg.Name = "tclBeg"
        Me.tclBeg.Visible = True
        Me.tclBeg.VisibleIndex = 7
        Me.tclBeg.Width = 100
        '
        'treeListBand2
        '
        Me.treeListBand2.AppearanceHeader.Options.UseTextOptions = True
        Me.treeListBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.treeListBand2.Caption = "по"
        Me.treeListBand2.Columns.Add(Me.tclEnd)
        Me.treeListBand2.Name = "treeListBand2"
        Me.treeListBand2.Width = 100
        '
        'tclEnd
        '
        Me.tclEnd.AppearanceCell.Options.UseTextOptions = True
        Me.tclEnd.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tclEnd.Caption = "по"
        Me.tclEnd.FieldName = "PeriodEnd"
        Me.tclEnd.Name = "tclEnd"
        Me.tclEnd.Visible = True
        Me.tclEnd.VisibleIndex = 8
        Me.tclEnd.Width = 100
        '
        'ttInfo
        '
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAdd, Me.tsbEdit, Me.tsbDel, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripSeparator3, Me.tsbThemeUp, Me.tsbThemeDown, Me.ToolStripSeparator4, Me.ToolStripButton1, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1068, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbAdd
        '
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdd.Image = My.Resources.Resources.Add_16x16
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(23, 22)
        Me.tsbAdd.Text = "Добавить"
        '
        'tsbEdit
        '
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Image = My.Resources.Resources.edit16
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbEdit.Text = "Изменить"
        '
        'tsbDel
        '
        Me.tsbDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDel.Image = My.Resources.Resources.clear_t
        Me.tsbDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDel.Name = "tsbDel"
        Me.tsbDel.Size = New System.Drawing.Size(23, 22)
        Me.tsbDel.Text = "Удалить"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiShowIndex, Me.tsmiTrud, Me.tsmiSrok, Me.tsmiShowResults, Me.ToolStripSeparator2, Me.tsmiTrudMenu})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(40, 22)
        Me.ToolStripDropDownButton1.Text = "Вид"
        '
        'tsmiShowIndex
        '
        Me.tsmiShowIndex.Name = "tsmiShowIndex"
        Me.tsmiShowIndex.Size = New System.Drawing.Size(245, 22)
        Me.tsmiShowIndex.Text = "Отображать индекс"
        '
        'tsmiTrud
        '
        Me.tsmiTrud.CheckOnClick = True
        Me.tsmiTrud.Name = "tsmiTrud"
        Me.tsmiTrud.Size = New System.Drawing.Size(245, 22)
        Me.tsmiTrud.Text = "Отображать трудоемкость"
        '
        'tsmiSrok
        '
        Me.tsmiSrok.CheckOnClick = True
        Me.tsmiSrok.Name = "tsmiSrok"
        Me.tsmiSrok.Size = New System.Drawing.Size(245, 22)
        Me.tsmiSrok.Text = "Отобразать сроки выполнения"
        '
        'tsmiShowResults
        '
        Me.tsmiShowResults.Name = "tsmiShowResults"
        Me.tsmiShowResults.Size = New System.Drawing.Size(245, 22)
        Me.tsmiShowResults.Text = "Отобразить результаты"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(242, 6)
        '
        'tsmiTrudMenu
        '
        Me.tsmiTrudMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrudLikePlan, Me.tsmiTrudInHours})
        Me.tsmiTrudMenu.Name = "tsmiTrudMenu"
        Me.tsmiTrudMenu.Size = New System.Drawing.Size(245, 22)
        Me.tsmiTrudMenu.Text = "Единицы трудоемкости"
        '
        'tsmiTrudLikePlan
        '
        Me.tsmiTrudLikePlan.Checked = True
        Me.tsmiTrudLikePlan.CheckOnClick = True
        Me.tsmiTrudLikePlan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiTrudLikePlan.Name = "tsmiTrudLikePlan"
        Me.tsmiTrudLikePlan.Size = New System.Drawing.Size(137, 22)
        Me.tsmiTrudLikePlan.Text = "как в плане"
        '
        'tsmiTrudInHours
        '
        Me.tsmiTrudInHours.CheckOnClick = True
        Me.tsmiTrudInHours.Name = "tsmiTrudInHours"
        Me.tsmiTrudInHours.Size = New System.Drawing.Size(137, 22)
        Me.tsmiTrudInHours.Text = "в часах"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbThemeUp
        '
        Me.tsbThemeUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbThemeUp.Image = My.Resources.Resources.D_up
        Me.tsbThemeUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbThemeUp.Name = "tsbThemeUp"
        Me.tsbThemeUp.Size = New System.Drawing.Size(23, 22)
        Me.tsbThemeUp.Text = "Поднять тему"
        '
        'tsbThemeDown
        '
        Me.tsbThemeDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbThemeDown.Image = My.Resources.Resources.D_down
        Me.tsbThemeDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbThemeDown.Name = "tsbThemeDown"
        Me.tsbThemeDown.Size = New System.Drawing.Size(23, 22)
        Me.tsbThemeDown.Text = "Опустить тему"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Panel1.Controls.Add(Me.rbByTheme)
        Me.Panel1.Controls.Add(Me.rbByPeriod)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(225, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(363, 23)
        Me.Panel1.TabIndex = 2
        '
        'rbByTheme
        '
        Me.rbByTheme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbByTheme.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.rbByTheme.Location = New System.Drawing.Point(258, 3)
        Me.rbByTheme.Name = "rbByTheme"
        Me.rbByTheme.Size = New System.Drawing.Size(81, 17)
        Me.rbByTheme.TabIndex = 2
        Me.rbByTheme.Text = "по темам"
        Me.rbByTheme.UseVisualStyleBackColor = True
        '
        'rbByPeriod
        '
        Me.rbByPeriod.Checked = True
        Me.rbByPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbByPeriod.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.rbByPeriod.Location = New System.Drawing.Point(110, 3)
        Me.rbByPeriod.Name = "rbByPeriod"
        Me.rbByPeriod.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.rbByPeriod.Size = New System.Drawing.Size(141, 17)
        Me.rbByPeriod.TabIndex = 1
        Me.rbByPeriod.TabStop = True
        Me.rbByPeriod.Text = "периодам обучения"
        Me.rbByPeriod.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Группировать по "
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImportNIRFromFile, Me.tsmiImportNIRFromDB})
        Me.ToolStripButton1.Image = My.Resources.Resources.document_letter_download
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripButton1.Text = "Импорт плана научной деятельности из другого учебного плана"
        '
        'tsmiImportNIRFromFile
        '
        Me.tsmiImportNIRFromFile.Image = My.Resources.Resources.openHS
        Me.tsmiImportNIRFromFile.Name = "tsmiImportNIRFromFile"
        Me.tsmiImportNIRFromFile.Size = New System.Drawing.Size(180, 22)
        Me.tsmiImportNIRFromFile.Text = "Импорт из файла"
        '
        'tsmiImportNIRFromDB
        '
        Me.tsmiImportNIRFromDB.Image = My.Resources.Resources.database_go16
        Me.tsmiImportNIRFromDB.Name = "tsmiImportNIRFromDB"
        Me.tsmiImportNIRFromDB.Size = New System.Drawing.Size(180, 22)
        Me.tsmiImportNIRFromDB.Text = "Импорт из базы"
        '
        'ucNIRAsp
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tNIR)
        Me.Controls.Add(Me.gcNIRAsp)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ucNIRAsp"
        Me.Size = New System.Drawing.Size(1068, 611)
        CType(Me.gvNIRThemes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcNIRAsp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNIRAsp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rimeName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditVidPr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditKafNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rimeDName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tNIR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tNIR As DevExpress.XtraTreeList.TreeList
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn3 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents tsmiTrud As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSrok As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tclZE As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tclHours As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tclBeg As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tclEnd As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rbByTheme As System.Windows.Forms.RadioButton
    Friend WithEvents rbByPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gcNIRAsp As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvNIRThemes As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn28 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rimeDName As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemLookUpEditKafNum As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemLookUpEditDays As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents GridColumn42 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents gvNIRAsp As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents rimeName As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemLookUpEditVidPr As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents DeleteCol As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents clThName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThCourse As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThSemester As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThZE As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThHours As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThResults As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThDateBegin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents clThDateEnd As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clName As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clCourse As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clSemester As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand5 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clZE As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand6 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clHours As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand7 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clResults As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand8 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand9 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clDateBegin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand10 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents clDateEnd As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand11 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents tsmiTrudMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrudLikePlan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrudInHours As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiShowResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ttInfo As DevExpress.Utils.ToolTipController
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbThemeUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbThemeDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiShowIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tclIndex As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents bndIndex As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents treeListBand1 As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndC As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndSem As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndTrud As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndZE As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndHours As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndResults As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents bndSrok As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents treeListBand7 As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents treeListBand2 As DevExpress.XtraTreeList.Columns.TreeListBand
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiImportNIRFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportNIRFromDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator

End Class
