Partial Class frnMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim GridFormatRule14 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue14 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim GridFormatRule15 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue15 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.grIsSelectVDCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grTypeNameCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grNameVDCol = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEditNameVD = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.grCodeVD = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupBoxTitleSigns = New System.Windows.Forms.GroupBox()
        Me.GridControlSigns = New DevExpress.XtraGrid.GridControl()
        Me.GridSigns = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clPrint = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clApprove = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clPost = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditDolgn = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clFIO = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditFIO = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clZvan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemLookUpEditZvan = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clOrg = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clDateUtv = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.clNumOrder = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clDateUtvChange = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clNumOrderChange = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit6 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemLookUpEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.panelPSmenu = New System.Windows.Forms.Panel()
        Me.btnPSedit = New System.Windows.Forms.Button()
        Me.linkPS = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxQualifSO = New System.Windows.Forms.GroupBox()
        Me.QualifEdit = New DevExpress.XtraEditors.TextEdit()
        Me.txtSrokO = New System.Windows.Forms.Label()
        Me.lblQualifName = New System.Windows.Forms.Label()
        Me.lblSO = New System.Windows.Forms.Label()
        Me.btnSrokOEdit = New System.Windows.Forms.Button()
        Me.pRequisite = New System.Windows.Forms.Panel()
        Me.mSpecNameEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.lblSpec = New System.Windows.Forms.Label()
        Me.pTitMilitary = New System.Windows.Forms.Panel()
        Me.meMilSpecialisation = New DevExpress.XtraEditors.MemoEdit()
        Me.meMilSpec = New DevExpress.XtraEditors.MemoEdit()
        Me.meMilPrednaz = New DevExpress.XtraEditors.MemoEdit()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tpPerezachet = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.txtKontRItogo = New DevExpress.XtraEditors.TextEdit()
        Me.ReduceGridControl = New DevExpress.XtraGrid.GridControl()
        Me.GridViewReduce = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand9 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn9 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.CheckBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn10 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.IndexBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn13 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn11 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.NameBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn14 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BlockBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn15 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridBand10 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ImestrGridCol = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ControlBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn16 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn17 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn18 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn19 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn20 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn21 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn22 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn23 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn24 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn25 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ZETBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn31 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.IsPereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn26 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.PereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ZETPereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn30 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn32 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.CtrlPereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand21 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand22 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ControlTypeBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn45 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SessionBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn47 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.TypePereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn46 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MarkBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn28 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.DelBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn12 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.OriginImBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.OrigImGridCol = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn34 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn35 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn36 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn37 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn48 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.mInfoPereattEdit = New DevExpress.XtraEditors.MemoEdit()
        Me.tsReduce = New System.Windows.Forms.ToolStrip()
        Me.tsbtNewIndivPlan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAttComis = New System.Windows.Forms.ToolStripButton()
        Me.tsddbTypeReport = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiOldTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNewTemplate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPereattReport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPreviousEdu = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddCaseForm = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtHelpPereatt = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbtHideSession = New System.Windows.Forms.ToolStripButton()
        Me.tsbPereattNew = New System.Windows.Forms.ToolStripButton()
        Me.tpPrPreparing = New System.Windows.Forms.TabPage()
        Me.UcPrPrepHours1 = New UPVODLL.ucPrPrepHours()
        Me.tpAuds = New System.Windows.Forms.TabPage()
        Me.UcAuds1 = New UPVODLL.ucAuds()
        Me.tpOPStructure = New System.Windows.Forms.TabPage()
        Me.UcOOPStruct1 = New UPVODLL.ucOPStruct()
        Me.tpNIRAsp = New System.Windows.Forms.TabPage()
        Me.UcNIRAsp1 = New UPVODLL.ucNIRAsp()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RepositoryItemLookUpEditDolg = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.PopupMenuTabs = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarManagerTabs = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar5 = New DevExpress.XtraBars.Bar()
        Me.BarDockControl17 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl18 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl19 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl20 = New DevExpress.XtraBars.BarDockControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DefaultToolTipController1 = New DevExpress.Utils.DefaultToolTipController(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SpinEdit1 = New DevExpress.XtraEditors.SpinEdit()
        Me.SpinEdit2 = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.DateEdit1 = New DevExpress.XtraEditors.DateEdit()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.DateEdit2 = New DevExpress.XtraEditors.DateEdit()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.DateEdit3 = New DevExpress.XtraEditors.DateEdit()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.DateEdit4 = New DevExpress.XtraEditors.DateEdit()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip8 = New System.Windows.Forms.ToolStrip()
        Me.ToolStrip9 = New System.Windows.Forms.ToolStrip()
        Me.UcListCourses1 = New UPVODLL.ucListCourses()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager2 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.mcmbC = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.chkHinWforCourses = New DevExpress.XtraBars.BarCheckItem()
        Me.chkUsePlSettings = New DevExpress.XtraBars.BarCheckItem()
        Me.chkShowZETSes = New DevExpress.XtraBars.BarCheckItem()
        Me.grView = New DevExpress.XtraBars.BarEditItem()
        Me.mrgView = New DevExpress.XtraEditors.Repository.RepositoryItemRadioGroup()
        Me.BarEditItem4 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.TreeListColumn3 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.SpinEdit3 = New DevExpress.XtraEditors.SpinEdit()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton26 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton28 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton29 = New System.Windows.Forms.ToolStripButton()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar4 = New DevExpress.XtraBars.Bar()
        Me.bbiCheckTracks = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPlanForTrack = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiShowDiscs = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportToExcel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl12 = New DevExpress.XtraBars.BarDockControl()
        Me.Bar6 = New DevExpress.XtraBars.Bar()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit4 = New DevExpress.XtraEditors.TextEdit()
        CType(Me.gvSpecDisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoSpecFKName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcSpec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridDistr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rimeDName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditKafNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlPractices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridPractices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rimeName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditVidPr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridObject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlCmpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridCompetence, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEditVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditVP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsSelectChkEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pPrint.SuspendLayout()
        Me.menuComment.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DSPlanMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManagerMainMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRadioGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNote.SuspendLayout()
        Me.tpKaf.SuspendLayout()
        Me.tpNorms.SuspendLayout()
        Me.GroupBoxELNENO.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.GridControlVZAtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridVZAtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditTypeVZ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbNorms_Ctrl.SuspendLayout()
        CType(Me.speNorm_HInZachO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speNorm_HInZach.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speNorm_HInEx.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbNorms_Hours.SuspendLayout()
        CType(Me.NumericUpDownDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbNorms_ZET.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pMaxKontHours.SuspendLayout()
        CType(Me.txtNorm_MaxKontInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pHinZET.SuspendLayout()
        CType(Me.txtNorm_HInZETEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMinKontHours.SuspendLayout()
        CType(Me.txtNorm_MinKontInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pHinW_Ex.SuspendLayout()
        CType(Me.txtNorm_HInWeekExEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pHinW_TO.SuspendLayout()
        CType(Me.txtNorm_HInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMinAudHours.SuspendLayout()
        CType(Me.txtNorm_MinAudInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pMaxAudHours.SuspendLayout()
        CType(Me.txtNorm_MaxAudInWeekEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDC.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.chbOptionViewDiagramm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbViewDiagramm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPivotTbl.SuspendLayout()
        Me.tpCourse.SuspendLayout()
        Me.tpSpec.SuspendLayout()
        CType(Me.SplitSpec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitSpec.Panel1.SuspendLayout()
        Me.SplitSpec.Panel2.SuspendLayout()
        Me.SplitSpec.SuspendLayout()
        Me.tsSpec.SuspendLayout()
        CType(Me.gcSpecComis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvSpecComis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsSpecComis.SuspendLayout()
        Me.tpIGA.SuspendLayout()
        Me.TabIGA.SuspendLayout()
        Me.tpIGA_GAK.SuspendLayout()
        Me.tpIGA_GEK.SuspendLayout()
        Me.tpIGA_VEx.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.lookРукНаучПрог.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsIGA.SuspendLayout()
        Me.tpPractices.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tpKP.SuspendLayout()
        CType(Me.gcKP_KR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvKP_KR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditParent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEditKP_KR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditKP_KR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditKafN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCompetence.SuspendLayout()
        Me.tabCmpt.SuspendLayout()
        Me.tabpCmptMng.SuspendLayout()
        CType(Me.tlCmptList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoSpecInd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.memoNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemRichTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsCompList.SuspendLayout()
        Me.tabpCmptDisc.SuspendLayout()
        Me.tabpCmptPS.SuspendLayout()
        Me.tabpPSCmpt.SuspendLayout()
        Me.tabpOrgRequire.SuspendLayout()
        Me.tabpWishesOfGraduates.SuspendLayout()
        Me.tpNewPlan.SuspendLayout()
        Me.flpNews.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.tpGYP.SuspendLayout()
        CType(Me.SplitContainerGYP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGYP.Panel1.SuspendLayout()
        Me.SplitContainerGYP.Panel2.SuspendLayout()
        Me.SplitContainerGYP.SuspendLayout()
        CType(Me.SplitContainerGYP3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGYP3.Panel1.SuspendLayout()
        Me.SplitContainerGYP3.Panel2.SuspendLayout()
        Me.SplitContainerGYP3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBoxVisibleCourseGYP.SuspendLayout()
        Me.GroupBoxIMestersBegins.SuspendLayout()
        Me.GroupBoxDateGYP.SuspendLayout()
        CType(Me.StartImDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartImDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndImDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndImDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupPultSem.SuspendLayout()
        Me.tsGYPNav.SuspendLayout()
        Me.tsGYPSym.SuspendLayout()
        Me.tsGYPmain.SuspendLayout()
        CType(Me.SplitContainerGYP2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerGYP2.Panel1.SuspendLayout()
        Me.SplitContainerGYP2.Panel2.SuspendLayout()
        Me.SplitContainerGYP2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grbGYPWeeksOrDays.SuspendLayout()
        Me.tpTitle.SuspendLayout()
        Me.tlpTitle.SuspendLayout()
        CType(Me.tListPS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelMilmenu.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.PanelYears.SuspendLayout()
        CType(Me.txtUchYearEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtYearBeginEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FormTypeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpecCodeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgramEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelVDmenu.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.txtEduTypeNew.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSOOProfile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BaseEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pStatus.SuspendLayout()
        CType(Me.imcmbStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookMainInstitute.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFIO.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CodeKafEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mKafedraEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InstituteNameEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FacultyEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        Me.GroupBoxOST.SuspendLayout()
        CType(Me.txtOSTRegNumEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OSTDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OSTDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxOdobreno.SuspendLayout()
        CType(Me.RatifChangeDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatifChangeDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRatifProtokolChangeEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRatif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRatifProtokolEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatifDateEdit.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RatifDateEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvVD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEditNameVD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxTitleSigns.SuspendLayout()
        CType(Me.GridControlSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridSigns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditDolgn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditFIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEditZvan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPSmenu.SuspendLayout()
        Me.GroupBoxQualifSO.SuspendLayout()
        CType(Me.QualifEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pRequisite.SuspendLayout()
        CType(Me.mSpecNameEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pTitMilitary.SuspendLayout()
        CType(Me.meMilSpecialisation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.meMilSpec.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.meMilPrednaz.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMain.SuspendLayout()
        Me.tpPerezachet.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.txtKontRItogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReduceGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewReduce, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.mInfoPereattEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsReduce.SuspendLayout()
        Me.tpPrPreparing.SuspendLayout()
        Me.tpAuds.SuspendLayout()
        Me.tpOPStructure.SuspendLayout()
        Me.tpNIRAsp.SuspendLayout()
        CType(Me.RepositoryItemLookUpEditDolg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManagerTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.DateEdit1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.DateEdit2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.DateEdit3.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        CType(Me.DateEdit4.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mrgView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'clSpecError
        '
        Me.clSpecError.Caption = "Error"
        Me.clSpecError.FieldName = "IsError"
        Me.clSpecError.Name = "clSpecError"
        '
        'clSpecC
        '
        Me.clSpecC.AppearanceCell.Options.UseTextOptions = True
        Me.clSpecC.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSpecC.Caption = "Курс"
        Me.clSpecC.FieldName = "Курс"
        Me.clSpecC.Name = "clSpecC"
        Me.clSpecC.OptionsColumn.AllowEdit = False
        Me.clSpecC.OptionsColumn.FixedWidth = True
        Me.clSpecC.Visible = True
        Me.clSpecC.VisibleIndex = 2
        Me.clSpecC.Width = 60
        '
        'clSpecI
        '
        Me.clSpecI.AppearanceCell.Options.UseTextOptions = True
        Me.clSpecI.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSpecI.Caption = "Семестр"
        Me.clSpecI.FieldName = "Семестр"
        Me.clSpecI.Name = "clSpecI"
        Me.clSpecI.OptionsColumn.AllowEdit = False
        Me.clSpecI.OptionsColumn.FixedWidth = True
        Me.clSpecI.Visible = True
        Me.clSpecI.VisibleIndex = 3
        Me.clSpecI.Width = 65
        '
        'gvSpecDisc
        '
        Me.gvSpecDisc.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpecDisc.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvSpecDisc.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpecDisc.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.gvSpecDisc.Appearance.Row.Options.UseBackColor = True
        Me.gvSpecDisc.Appearance.Row.Options.UseBorderColor = True
        Me.gvSpecDisc.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpecDisc.Appearance.VertLine.Options.UseBackColor = True
        Me.gvSpecDisc.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvSpecDisc.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvSpecDisc.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvSpecDisc.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvSpecDisc.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvSpecDisc.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvSpecDisc.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn51, Me.GridColumn48, Me.GridColumn49, Me.clSpecC, Me.clSpecI, Me.clNoUseFKFromPlan, Me.clNotIncludeInSum2, Me.GridColumn47, Me.clSpecError})
        Me.gvSpecDisc.DetailHeight = 10000
        GridFormatRule14.Column = Me.clSpecError
        GridFormatRule14.ColumnApplyTo = Me.clSpecC
        GridFormatRule14.Name = "Format0"
        FormatConditionRuleValue14.Appearance.BackColor = System.Drawing.Color.Coral
        FormatConditionRuleValue14.Appearance.ForeColor = System.Drawing.Color.Red
        FormatConditionRuleValue14.Appearance.Options.UseBackColor = True
        FormatConditionRuleValue14.Appearance.Options.UseForeColor = True
        FormatConditionRuleValue14.Condition = DevExpress.XtraEditors.FormatCondition.Equal
        FormatConditionRuleValue14.Value1 = True
        GridFormatRule14.Rule = FormatConditionRuleValue14
        GridFormatRule15.Column = Me.clSpecError
        GridFormatRule15.ColumnApplyTo = Me.clSpecI
        GridFormatRule15.Name = "Format1"
        FormatConditionRuleValue15.Appearance.BackColor = System.Drawing.Color.Coral
        FormatConditionRuleValue15.Appearance.ForeColor = System.Drawing.Color.Red
        FormatConditionRuleValue15.Appearance.Options.UseBackColor = True
        FormatConditionRuleValue15.Appearance.Options.UseForeColor = True
        FormatConditionRuleValue15.Condition = DevExpress.XtraEditors.FormatCondition.Equal
        FormatConditionRuleValue15.Value1 = True
        GridFormatRule15.Rule = FormatConditionRuleValue15
        Me.gvSpecDisc.FormatRules.Add(GridFormatRule14)
        Me.gvSpecDisc.FormatRules.Add(GridFormatRule15)
        Me.gvSpecDisc.GridControl = Me.gcSpec
        Me.gvSpecDisc.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.gvSpecDisc.LevelIndent = 0
        Me.gvSpecDisc.Name = "gvSpecDisc"
        Me.gvSpecDisc.OptionsBehavior.Editable = False
        Me.gvSpecDisc.OptionsDetail.ShowDetailTabs = False
        Me.gvSpecDisc.OptionsPrint.PrintFooter = False
        Me.gvSpecDisc.OptionsPrint.PrintGroupFooter = False
        Me.gvSpecDisc.OptionsPrint.PrintHeader = False
        Me.gvSpecDisc.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvSpecDisc.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvSpecDisc.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvSpecDisc.OptionsView.ColumnAutoWidth = False
        Me.gvSpecDisc.OptionsView.ShowColumnHeaders = False
        Me.gvSpecDisc.OptionsView.ShowDetailButtons = False
        Me.gvSpecDisc.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvSpecDisc.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.gvSpecDisc.OptionsView.ShowGroupPanel = False
        Me.gvSpecDisc.OptionsView.ShowIndicator = False
        Me.gvSpecDisc.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.clSpecI, DevExpress.Data.ColumnSortOrder.Ascending)})
        Me.gvSpecDisc.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        '
        'GridColumn51
        '
        Me.GridColumn51.Caption = "КодСтроки"
        Me.GridColumn51.FieldName = "КодСтроки"
        Me.GridColumn51.Name = "GridColumn51"
        '
        'GridColumn48
        '
        Me.GridColumn48.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn48.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn48.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn48.Caption = "Индекс"
        Me.GridColumn48.FieldName = "Индекс"
        Me.GridColumn48.Name = "GridColumn48"
        Me.GridColumn48.OptionsColumn.AllowEdit = False
        Me.GridColumn48.OptionsColumn.FixedWidth = True
        Me.GridColumn48.Visible = True
        Me.GridColumn48.VisibleIndex = 0
        Me.GridColumn48.Width = 100
        '
        'GridColumn49
        '
        Me.GridColumn49.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn49.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GridColumn49.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.GridColumn49.Caption = "Наименование"
        Me.GridColumn49.ColumnEdit = Me.memoSpecFKName
        Me.GridColumn49.FieldName = "Наименование"
        Me.GridColumn49.Name = "GridColumn49"
        Me.GridColumn49.OptionsColumn.AllowEdit = False
        Me.GridColumn49.OptionsColumn.FixedWidth = True
        Me.GridColumn49.Visible = True
        Me.GridColumn49.VisibleIndex = 1
        Me.GridColumn49.Width = 484
        '
        'memoSpecFKName
        '
        Me.memoSpecFKName.AcceptsReturn = False
        Me.memoSpecFKName.Name = "memoSpecFKName"
        Me.memoSpecFKName.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'clNoUseFKFromPlan
        '
        Me.clNoUseFKFromPlan.Caption = "-"
        Me.clNoUseFKFromPlan.Name = "clNoUseFKFromPlan"
        Me.clNoUseFKFromPlan.OptionsColumn.AllowEdit = False
        Me.clNoUseFKFromPlan.OptionsColumn.FixedWidth = True
        Me.clNoUseFKFromPlan.Visible = True
        Me.clNoUseFKFromPlan.VisibleIndex = 4
        Me.clNoUseFKFromPlan.Width = 20
        '
        'clNotIncludeInSum2
        '
        Me.clNotIncludeInSum2.Caption = "-"
        Me.clNotIncludeInSum2.Name = "clNotIncludeInSum2"
        Me.clNotIncludeInSum2.OptionsColumn.AllowEdit = False
        Me.clNotIncludeInSum2.OptionsColumn.FixedWidth = True
        Me.clNotIncludeInSum2.Visible = True
        Me.clNotIncludeInSum2.VisibleIndex = 5
        Me.clNotIncludeInSum2.Width = 20
        '
        'GridColumn47
        '
        Me.GridColumn47.Caption = "Delete"
        Me.GridColumn47.FieldName = "Delete"
        Me.GridColumn47.Name = "GridColumn47"
        Me.GridColumn47.OptionsColumn.AllowEdit = False
        Me.GridColumn47.OptionsColumn.FixedWidth = True
        Me.GridColumn47.Visible = True
        Me.GridColumn47.VisibleIndex = 6
        Me.GridColumn47.Width = 20
        '
        'gcSpec
        '
        Me.gcSpec.Dock = System.Windows.Forms.DockStyle.Left
        GridLevelNode1.LevelTemplate = Me.gvSpecDisc
        GridLevelNode1.RelationName = "ДисциплиныСпецКонтроля"
        Me.gcSpec.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.gcSpec.Location = New System.Drawing.Point(0, 25)
        Me.gcSpec.MainView = Me.gvSpec
        Me.gcSpec.Name = "gcSpec"
        Me.gcSpec.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.memoSpecFKName, Me.RepositoryItemLookUpEdit3, Me.RepositoryItemCheckEdit2, Me.RepositoryItemImageEdit1})
        Me.gcSpec.Size = New System.Drawing.Size(820, 216)
        Me.gcSpec.TabIndex = 34
        Me.gcSpec.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvSpec, Me.gvSpecDisc})
        '
        'gvSpec
        '
        Me.gvSpec.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpec.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gvSpec.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gvSpec.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gvSpec.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gvSpec.Appearance.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvSpec.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gvSpec.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvSpec.Appearance.GroupRow.Options.UseBackColor = True
        Me.gvSpec.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gvSpec.Appearance.GroupRow.Options.UseFont = True
        Me.gvSpec.Appearance.GroupRow.Options.UseForeColor = True
        Me.gvSpec.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpec.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvSpec.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpec.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvSpec.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvSpec.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gvSpec.Appearance.Row.Options.UseBackColor = True
        Me.gvSpec.Appearance.Row.Options.UseFont = True
        Me.gvSpec.Appearance.VertLine.BackColor = System.Drawing.Color.Gray
        Me.gvSpec.Appearance.VertLine.Options.UseBackColor = True
        Me.gvSpec.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White
        Me.gvSpec.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gvSpec.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White
        Me.gvSpec.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gvSpec.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gvSpec.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gvSpec.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gvSpec.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gvSpec.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gvSpec.AppearancePrint.Row.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.gvSpec.AppearancePrint.Row.Options.UseBackColor = True
        Me.gvSpec.AppearancePrint.Row.Options.UseFont = True
        Me.gvSpec.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.BandedGridColumn33, Me.BandedGridColumn38, Me.BandedGridColumn39, Me.BandedGridColumn40, Me.BandedGridColumn41, Me.BandedGridColumn42, Me.clNotIncludeInSum1, Me.BandedGridColumn43})
        Me.gvSpec.DetailHeight = 500
        Me.gvSpec.GridControl = Me.gcSpec
        Me.gvSpec.Images = Me.ImageList1
        Me.gvSpec.LevelIndent = 10
        Me.gvSpec.Name = "gvSpec"
        Me.gvSpec.OptionsCustomization.AllowGroup = False
        Me.gvSpec.OptionsDetail.ShowDetailTabs = False
        Me.gvSpec.OptionsNavigation.AutoFocusNewRow = True
        Me.gvSpec.OptionsNavigation.EnterMoveNextColumn = True
        Me.gvSpec.OptionsPrint.PrintDetails = True
        Me.gvSpec.OptionsPrint.PrintFooter = False
        Me.gvSpec.OptionsPrint.PrintGroupFooter = False
        Me.gvSpec.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvSpec.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvSpec.OptionsSelection.MultiSelect = True
        Me.gvSpec.OptionsView.AutoCalcPreviewLineCount = True
        Me.gvSpec.OptionsView.ColumnAutoWidth = False
        Me.gvSpec.OptionsView.RowAutoHeight = True
        Me.gvSpec.OptionsView.ShowGroupPanel = False
        '
        'BandedGridColumn33
        '
        Me.BandedGridColumn33.AppearanceCell.BackColor = System.Drawing.Color.White
        Me.BandedGridColumn33.AppearanceCell.Options.UseBackColor = True
        Me.BandedGridColumn33.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn33.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn33.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn33.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn33.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn33.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn33.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn33.Caption = "Код"
        Me.BandedGridColumn33.MinWidth = 12
        Me.BandedGridColumn33.Name = "BandedGridColumn33"
        Me.BandedGridColumn33.OptionsColumn.AllowEdit = False
        Me.BandedGridColumn33.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn33.Width = 33
        '
        'BandedGridColumn38
        '
        Me.BandedGridColumn38.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn38.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn38.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn38.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.BandedGridColumn38.AppearanceHeader.Options.UseFont = True
        Me.BandedGridColumn38.AppearanceHeader.Options.UseTextOptions = True
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BandedGridColumn38.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.BandedGridColumn38.Caption = "Вид"
        Me.BandedGridColumn38.FieldName = "КодВидаРабот"
        Me.BandedGridColumn38.Name = "BandedGridColumn38"
        Me.BandedGridColumn38.OptionsColumn.FixedWidth = True
        Me.BandedGridColumn38.Visible = True
        Me.BandedGridColumn38.VisibleIndex = 0
        Me.BandedGridColumn38.Width = 111
        '
        'BandedGridColumn39
        '
        Me.BandedGridColumn39.AppearanceCell.Options.UseTextOptions = True
        Me.BandedGridColumn39.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.BandedGridColumn39.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
    End Sub

End Class
