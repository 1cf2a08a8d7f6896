Partial Class ucPlan
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.gridDiscChild1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControlPlan = New UPVODLL.MyXtraGrid.MyGridControl()
        Me.gridMainModules = New UPVODLL.MyXtraGrid.MyBandedGridView()
        Me.gridNumVBBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.IDProfil = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grAdaptBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grCheckBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.IsSelect = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grIndexBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.Index = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grNameBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.NameObj = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grBlockBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.IDPart = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grLevelBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.LevelDisc = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grSubjectBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.SubjectDisc = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grControlBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.Ex = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Zach = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ZachO = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.KP = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.KR = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Kontr = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Ocenka = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Ref = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Ecce = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.RGR = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grZETBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.ZETExp = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ZETFact = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grBandHinZET = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grHinZETCol = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridHoursBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.HoursItogo = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.HPlanItogo = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.HPlanAud = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.HPlanInter = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridPereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridCtrlPereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridZETPereattBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridOstIzuchBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.IDBand = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BlockName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.PartName = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.TypeObject = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.IsNotEmpty = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ttInfo = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnFooModeSPO = New System.Windows.Forms.Button()
        Me.gridDiscChild2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gridDiscChild3 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BandedGridColumn63 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn66 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn105 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn108 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn62 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn65 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn104 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn107 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GridControlHeader = New DevExpress.XtraGrid.GridControl()
        Me.MainGridHeader = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand7 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn12 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grAdaptBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grCheckBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn13 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grIndexBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn29 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grNameBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn50 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grBlockBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn51 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grLevelBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grSubjectBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grControlBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn52 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn53 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn54 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn55 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn56 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn57 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn58 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn59 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn60 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn61 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grZETBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grBandHinZETH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn64 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridHoursBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn67 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn68 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridPereattBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridCtrlPereattBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridZETPereattBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridOstIzuchBandH = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand28 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn69 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn70 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn71 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn72 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.VScrollBar1 = New DevExpress.XtraEditors.VScrollBar()
        Me.GridControlFooter = New DevExpress.XtraGrid.GridControl()
        Me.MainGridFooter = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand8 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn89 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grCheckBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn90 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grIndexBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn91 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grNameBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn92 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grBlockBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn93 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grLevelBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grSubjectBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grControlBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn94 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn95 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn96 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn97 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn98 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn99 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn100 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn101 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn102 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn103 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.grZETBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.grBandHinZETF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn106 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridHoursBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn109 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn110 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridPereattBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridCtrlPereattBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridZETPereattBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gridOstIzuchBandF = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand36 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn111 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn112 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn113 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BandedGridColumn114 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.tsPlan2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbtOnImestr = New System.Windows.Forms.ToolStripButton()
        Me.tsbtOnCourse = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator71 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtHours = New System.Windows.Forms.ToolStripButton()
        Me.tsbtHoursInW = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPjZETParam = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPjExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslProcess = New System.Windows.Forms.ToolStripLabel()
        Me.tsPlan1 = New System.Windows.Forms.ToolStrip()
        Me.tsbBlock = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbParamBlocks = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator66 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbCreateNewBlockAltD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDeleteBlockAltD = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAddNewBlockForCALTANIX = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbModul = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbAddNewModule = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbMergeInMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbAddControlMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbShowControlMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbHideControlMod = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUpdateIndexOfChilds = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDisciplines = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbПреобразоватьВЗаголовок = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbПреобразоватьВДисциплину = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbWithoutZET = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbIzPhizkult = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbModuleView = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsiHideShowItogi = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsiShowHideItogiBlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator67 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbModuleBaseControls = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbModuleAllControls = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator68 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSetViewPlan = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbZoomView = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPlanVisEmptyRows = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFixedColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ИндексToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbServiceModule = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbPlanHBack = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPlanHForward = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorPhysCult = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPlanNavUPDisc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPlanNavDownDisc = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbPlanInsertNewRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbExportExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbDetailGIA = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPlanIGA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbHoursPercent = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPercentKaf = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtSearchPanel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator58 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtDeleteObj = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator70 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtПреобразоватьВЗаголовок = New System.Windows.Forms.ToolStripButton()
        Me.tsbtПреобразоватьВДисциплину = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator59 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPlanIncludeDiscControls = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPlanIncludeDiscKontakt = New System.Windows.Forms.ToolStripButton()
        Me.tsbtNotCalcInNagr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbImportObject = New System.Windows.Forms.ToolStripButton()
        Me.tsmiImportLinkOfKaf = New System.Windows.Forms.ToolStripButton()
        Me.tsddbImportLinkOfKaf = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiImportLinkOfKafFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiImportLinkOfKafFromDB = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbMoveObject = New System.Windows.Forms.ToolStripButton()
        Me.tsbImportCmptFromPlan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator63 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtWithoutZET = New System.Windows.Forms.ToolStripButton()
        Me.tsbtIzPhizkult = New System.Windows.Forms.ToolStripButton()
        Me.tsbtAdaptation = New System.Windows.Forms.ToolStripButton()
        Me.tsbtElectiveDisc = New System.Windows.Forms.ToolStripButton()
        Me.tsbtUseOnlineCourse = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator64 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPractDiff = New System.Windows.Forms.ToolStripButton()
        Me.tsbtParamPr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAutoZapKontrol = New System.Windows.Forms.ToolStripButton()
        Me.tsbtDistributeHoursCtrl = New System.Windows.Forms.ToolStripButton()
        Me.tsbClearKontactH = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPlanInterHours = New System.Windows.Forms.ToolStripButton()
        Me.tsbtInterElectHours = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPlanDistHours = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPlanPrPreparingHours = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPrPreparingHours = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPlanNavUPDisc = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPlanNavDownDisc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPlanHBack = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPlanHForward = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator69 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtPlanVisEmptyRows = New System.Windows.Forms.ToolStripButton()
        Me.tsbtPlanVisDetailRows = New System.Windows.Forms.ToolStripButton()
        Me.tsbFilter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtHelpPlan = New System.Windows.Forms.ToolStripButton()
        Me.tsbDiagramm = New System.Windows.Forms.ToolStripButton()
        Me.tsbRalmetecRPD = New System.Windows.Forms.ToolStripButton()
        Me.tsbImportInfoForBeltaRen = New System.Windows.Forms.ToolStripButton()
        Me.tsbUpdateIndex = New System.Windows.Forms.ToolStripButton()
        Me.tsbTracks = New System.Windows.Forms.ToolStripButton()
        Me.tsbCheckTracks = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripComboBoxZoomPercent = New System.Windows.Forms.ToolStripComboBox()
        Me.pFilter = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkAllProfiles = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkCmbKafedra = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.chkNoFilterData = New System.Windows.Forms.CheckBox()
        Me.chkCmbCourse = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.chkCmbPeriod = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.rbtFilterPeriod = New System.Windows.Forms.RadioButton()
        Me.rbtFilterCourse = New System.Windows.Forms.RadioButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbFiltExit = New System.Windows.Forms.ToolStripButton()
        Me.tsbFiltReset = New System.Windows.Forms.ToolStripButton()
        Me.tsbFiltOK = New System.Windows.Forms.ToolStripButton()
        Me.UcSearchPanel1 = New UPVODLL.ucSearchPanel()
        CType(Me.gridDiscChild1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridMainModules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDiscChild2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDiscChild3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.GridControlHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGridHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.GridControlFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainGridFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsPlan2.SuspendLayout()
        Me.tsPlan1.SuspendLayout()
        Me.pFilter.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ChkCmbKafedra.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.chkCmbCourse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCmbPeriod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridDiscChild1
        '
        Me.gridDiscChild1.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.gridDiscChild1.Appearance.ColumnFilterButton.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.FixedLine.BackColor = System.Drawing.Color.DimGray
        Me.gridDiscChild1.Appearance.FixedLine.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.gridDiscChild1.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.FocusedCell.Options.UseTextOptions = True
        Me.gridDiscChild1.Appearance.FocusedCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.Appearance.FocusedCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gridDiscChild1.Appearance.FocusedRow.BorderColor = System.Drawing.Color.Black
        Me.gridDiscChild1.Appearance.FocusedRow.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.FocusedRow.Options.UseBorderColor = True
        Me.gridDiscChild1.Appearance.FocusedRow.Options.UseTextOptions = True
        Me.gridDiscChild1.Appearance.FocusedRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.Appearance.FocusedRow.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.Appearance.FocusedRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridDiscChild1.Appearance.HeaderPanel.BackColor = System.Drawing.Color.PaleTurquoise
        Me.gridDiscChild1.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.DimGray
        Me.gridDiscChild1.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridDiscChild1.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gridDiscChild1.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.gridDiscChild1.Appearance.HeaderPanel.Options.UseFont = True
        Me.gridDiscChild1.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.gridDiscChild1.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.Appearance.HeaderPanel.TextOptions.Trimming = DevExpress.Utils.Trimming.Word
        Me.gridDiscChild1.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.gridDiscChild1.Appearance.HorzLine.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gridDiscChild1.Appearance.Preview.BorderColor = System.Drawing.Color.Black
        Me.gridDiscChild1.Appearance.Preview.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.Preview.Options.UseBorderColor = True
        Me.gridDiscChild1.Appearance.Preview.Options.UseTextOptions = True
        Me.gridDiscChild1.Appearance.Preview.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.Appearance.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.Appearance.Preview.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridDiscChild1.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(202, Byte), Integer))
        Me.gridDiscChild1.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.gridDiscChild1.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridDiscChild1.Appearance.Row.Options.UseBackColor = True
        Me.gridDiscChild1.Appearance.Row.Options.UseBorderColor = True
        Me.gridDiscChild1.Appearance.Row.Options.UseFont = True
        Me.gridDiscChild1.Appearance.Row.Options.UseTextOptions = True
        Me.gridDiscChild1.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.Appearance.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.Appearance.Row.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridDiscChild1.Appearance.SelectedRow.Options.UseTextOptions = True
        Me.gridDiscChild1.Appearance.SelectedRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.Appearance.SelectedRow.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.gridDiscChild1.Appearance.VertLine.Options.UseBackColor = True
        Me.gridDiscChild1.AppearancePrint.HeaderPanel.BorderColor = System.Drawing.Color.DimGray
        Me.gridDiscChild1.AppearancePrint.HeaderPanel.Options.UseBorderColor = True
        Me.gridDiscChild1.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gridDiscChild1.AppearancePrint.Lines.BorderColor = System.Drawing.Color.Black
        Me.gridDiscChild1.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gridDiscChild1.AppearancePrint.Lines.Options.UseBorderColor = True
        Me.gridDiscChild1.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gridDiscChild1.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gridDiscChild1.AppearancePrint.Preview.Options.UseTextOptions = True
        Me.gridDiscChild1.AppearancePrint.Preview.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.AppearancePrint.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.AppearancePrint.Preview.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridDiscChild1.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gridDiscChild1.AppearancePrint.Row.Options.UseBackColor = True
        Me.gridDiscChild1.AppearancePrint.Row.Options.UseTextOptions = True
        Me.gridDiscChild1.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridDiscChild1.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridDiscChild1.AppearancePrint.Row.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridDiscChild1.ChildGridLevelName = "Children_2"
        Me.gridDiscChild1.DetailHeight = 2000
        Me.gridDiscChild1.FixedLineWidth = 1
        Me.gridDiscChild1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.gridDiscChild1.GridControl = Me.GridControlPlan
        Me.gridDiscChild1.GroupFormat = "[#image]{1} {2}"
        Me.gridDiscChild1.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.gridDiscChild1.LevelIndent = 9
        Me.gridDiscChild1.Name = "gridDiscChild1"
        Me.gridDiscChild1.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp
        Me.gridDiscChild1.OptionsDetail.ShowDetailTabs = False
        Me.gridDiscChild1.OptionsFind.FindFilterColumns = "Name"
        Me.gridDiscChild1.OptionsPrint.AutoWidth = False
        Me.gridDiscChild1.OptionsPrint.ExpandAllDetails = True
        Me.gridDiscChild1.OptionsPrint.PrintDetails = True
        Me.gridDiscChild1.OptionsPrint.PrintFooter = False
        Me.gridDiscChild1.OptionsPrint.PrintGroupFooter = False
        Me.gridDiscChild1.OptionsPrint.PrintHeader = False
        Me.gridDiscChild1.OptionsPrint.ShowPrintExportProgress = False
        Me.gridDiscChild1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gridDiscChild1.OptionsSelection.MultiSelect = True
        Me.gridDiscChild1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect
        Me.gridDiscChild1.OptionsView.AutoCalcPreviewLineCount = True
        Me.gridDiscChild1.OptionsView.ColumnAutoWidth = False
        Me.gridDiscChild1.OptionsView.ShowColumnHeaders = False
        Me.gridDiscChild1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gridDiscChild1.OptionsView.ShowGroupPanel = False
        Me.gridDiscChild1.OptionsView.ShowIndicator = False
        Me.gridDiscChild1.RowHeight = 18
        Me.gridDiscChild1.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.None
        Me.gridDiscChild1.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.gridDiscChild1.ViewCaption = "Модуль"
        '
        'GridControlPlan
        '
        Me.GridControlPlan.AllowDrop = True
        Me.GridControlPlan.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridLevelNode1.LevelTemplate = Me.gridDiscChild1
        GridLevelNode2.LevelTemplate = Me.gridDiscChild2
        GridLevelNode3.LevelTemplate = Me.gridDiscChild3
        GridLevelNode3.RelationName = "Children_3"
        GridLevelNode2.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode3})
        GridLevelNode2.RelationName = "Children_2"
        GridLevelNode1.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode2})
        GridLevelNode1.RelationName = "Children_1"
        Me.GridControlPlan.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControlPlan.Location = New System.Drawing.Point(0, 0)
        Me.GridControlPlan.MainView = Me.gridMainModules
        Me.GridControlPlan.Name = "GridControlPlan"
        Me.GridControlPlan.Size = New System.Drawing.Size(985, 330)
        Me.GridControlPlan.TabIndex = 2
        Me.GridControlPlan.ToolTipController = Me.ttInfo
        Me.GridControlPlan.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridMainModules, Me.gridDiscChild2, Me.gridDiscChild3, Me.gridDiscChild1})
        '
        'gridMainModules
        '
        Me.gridMainModules.Appearance.BandPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gridMainModules.Appearance.BandPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.gridMainModules.Appearance.BandPanel.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.BandPanel.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.gridMainModules.Appearance.BandPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gridMainModules.Appearance.BandPanel.Options.UseBackColor = True
        Me.gridMainModules.Appearance.BandPanel.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.BandPanel.Options.UseFont = True
        Me.gridMainModules.Appearance.BandPanel.Options.UseTextOptions = True
        Me.gridMainModules.Appearance.BandPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.Appearance.BandPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridMainModules.Appearance.BandPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.BandPanelBackground.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.gridMainModules.Appearance.Empty.Options.UseBackColor = True
        Me.gridMainModules.Appearance.FixedLine.BackColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.FixedLine.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gridMainModules.Appearance.FixedLine.Options.UseBackColor = True
        Me.gridMainModules.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.gridMainModules.Appearance.FocusedCell.BorderColor = System.Drawing.Color.MediumBlue
        Me.gridMainModules.Appearance.FocusedCell.Options.UseBackColor = True
        Me.gridMainModules.Appearance.FocusedCell.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.FocusedCell.Options.UseFont = True
        Me.gridMainModules.Appearance.FocusedCell.Options.UseTextOptions = True
        Me.gridMainModules.Appearance.FocusedCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.Appearance.FocusedCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridMainModules.Appearance.FooterPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gridMainModules.Appearance.FooterPanel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridMainModules.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.gridMainModules.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.gridMainModules.Appearance.GroupFooter.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gridMainModules.Appearance.GroupFooter.Options.UseBackColor = True
        Me.gridMainModules.Appearance.GroupFooter.Options.UseFont = True
        Me.gridMainModules.Appearance.GroupFooter.Options.UseTextOptions = True
        Me.gridMainModules.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.Appearance.GroupPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gridMainModules.Appearance.GroupPanel.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gridMainModules.Appearance.GroupPanel.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.GroupPanel.Options.UseForeColor = True
        Me.gridMainModules.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.gridMainModules.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gridMainModules.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gridMainModules.Appearance.GroupRow.Options.UseBackColor = True
        Me.gridMainModules.Appearance.GroupRow.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.GroupRow.Options.UseFont = True
        Me.gridMainModules.Appearance.GroupRow.Options.UseForeColor = True
        Me.gridMainModules.Appearance.GroupRow.Options.UseTextOptions = True
        Me.gridMainModules.Appearance.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridMainModules.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gridMainModules.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.gridMainModules.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.HeaderPanel.Font = New System.Drawing.Font("Times New Roman", 9.0!)
        Me.gridMainModules.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.gridMainModules.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gridMainModules.Appearance.HeaderPanel.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.HeaderPanel.Options.UseFont = True
        Me.gridMainModules.Appearance.HeaderPanel.Options.UseTextOptions = True
        Me.gridMainModules.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridMainModules.Appearance.HeaderPanelBackground.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.HeaderPanelBackground.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.HorzLine.Options.UseBackColor = True
        Me.gridMainModules.Appearance.Preview.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.Preview.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.Preview.Options.UseTextOptions = True
        Me.gridMainModules.Appearance.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridMainModules.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.gridMainModules.Appearance.Row.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.Row.Options.UseBackColor = True
        Me.gridMainModules.Appearance.Row.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.Row.Options.UseFont = True
        Me.gridMainModules.Appearance.SelectedRow.BorderColor = System.Drawing.Color.Cyan
        Me.gridMainModules.Appearance.SelectedRow.Options.UseBorderColor = True
        Me.gridMainModules.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.gridMainModules.Appearance.VertLine.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gridMainModules.AppearancePrint.BandPanel.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.AppearancePrint.BandPanel.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.BandPanel.Options.UseBorderColor = True
        Me.gridMainModules.AppearancePrint.BandPanel.Options.UseTextOptions = True
        Me.gridMainModules.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridMainModules.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White
        Me.gridMainModules.AppearancePrint.FooterPanel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridMainModules.AppearancePrint.FooterPanel.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.FooterPanel.Options.UseFont = True
        Me.gridMainModules.AppearancePrint.FooterPanel.Options.UseTextOptions = True
        Me.gridMainModules.AppearancePrint.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gridMainModules.AppearancePrint.GroupFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        Me.gridMainModules.AppearancePrint.GroupFooter.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.GroupFooter.Options.UseFont = True
        Me.gridMainModules.AppearancePrint.GroupFooter.Options.UseTextOptions = True
        Me.gridMainModules.AppearancePrint.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.LightGray
        Me.gridMainModules.AppearancePrint.GroupRow.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gridMainModules.AppearancePrint.GroupRow.ForeColor = System.Drawing.Color.Black
        Me.gridMainModules.AppearancePrint.GroupRow.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.GroupRow.Options.UseFont = True
        Me.gridMainModules.AppearancePrint.GroupRow.Options.UseForeColor = True
        Me.gridMainModules.AppearancePrint.GroupRow.Options.UseTextOptions = True
        Me.gridMainModules.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridMainModules.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gridMainModules.AppearancePrint.HeaderPanel.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.AppearancePrint.HeaderPanel.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.HeaderPanel.Options.UseBorderColor = True
        Me.gridMainModules.AppearancePrint.HeaderPanel.Options.UseTextOptions = True
        Me.gridMainModules.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.gridMainModules.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black
        Me.gridMainModules.AppearancePrint.Lines.BorderColor = System.Drawing.Color.Black
        Me.gridMainModules.AppearancePrint.Lines.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.Lines.Options.UseBorderColor = True
        Me.gridMainModules.AppearancePrint.Preview.BackColor = System.Drawing.Color.White
        Me.gridMainModules.AppearancePrint.Preview.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.Row.BackColor = System.Drawing.Color.White
        Me.gridMainModules.AppearancePrint.Row.Options.UseBackColor = True
        Me.gridMainModules.AppearancePrint.Row.Options.UseTextOptions = True
        Me.gridMainModules.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridMainModules.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridMainModules.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gridNumVBBand, Me.grAdaptBand, Me.grCheckBand, Me.grIndexBand, Me.grNameBand, Me.grBlockBand, Me.grLevelBand, Me.grSubjectBand, Me.grControlBand, Me.grZETBand, Me.grBandHinZET, Me.gridHoursBand, Me.gridPereattBand, Me.gridOstIzuchBand, Me.IDBand})
        Me.gridMainModules.ChildGridLevelName = "Children_1"
        Me.gridMainModules.ColumnPanelRowHeight = 40
        Me.gridMainModules.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.IDProfil, Me.BlockName, Me.PartName, Me.TypeObject, Me.IsNotEmpty, Me.IsSelect, Me.Index, Me.NameObj, Me.IDPart, Me.SubjectDisc, Me.LevelDisc, Me.Ex, Me.Zach, Me.ZachO, Me.KP, Me.KR, Me.Kontr, Me.Ocenka, Me.Ref, Me.Ecce, Me.RGR, Me.ZETExp, Me.ZETFact, Me.grHinZETCol, Me.HoursItogo, Me.HPlanItogo, Me.HPlanAud, Me.HPlanInter})
        Me.gridMainModules.FixedLineWidth = 1
        Me.gridMainModules.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
