Partial Class frmParamGlobalCheck
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControlGlCheck = New System.Windows.Forms.TabControl()
        Me.tpGeneralOne = New System.Windows.Forms.TabPage()
        Me.grbDV = New System.Windows.Forms.GroupBox()
        Me.chkDVVpersent = New System.Windows.Forms.CheckBox()
        Me.chkDVVpersent1p3 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown45 = New System.Windows.Forms.NumericUpDown()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.NumericUpDown44 = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.chkDVVpersent30 = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.grbSrokO = New System.Windows.Forms.GroupBox()
        Me.lblSrokOAnd2 = New System.Windows.Forms.Label()
        Me.numSrokOWeeks = New System.Windows.Forms.NumericUpDown()
        Me.lblSrokOWeeks = New System.Windows.Forms.Label()
        Me.rbtAccurateToWeek = New System.Windows.Forms.RadioButton()
        Me.rbtAccurateToDay = New System.Windows.Forms.RadioButton()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.chkSrokO = New System.Windows.Forms.CheckBox()
        Me.numSrokOYear = New System.Windows.Forms.NumericUpDown()
        Me.numSrokOMonth = New System.Windows.Forms.NumericUpDown()
        Me.lblSrokOMonth = New System.Windows.Forms.Label()
        Me.lblSrokOYear = New System.Windows.Forms.Label()
        Me.lblSrokOAnd = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDown38 = New System.Windows.Forms.NumericUpDown()
        Me.chkOOPYearNew = New System.Windows.Forms.CheckBox()
        Me.lblMinBase = New System.Windows.Forms.Label()
        Me.numMinBase = New System.Windows.Forms.NumericUpDown()
        Me.chkMinBase = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkZETDiscMin = New System.Windows.Forms.CheckBox()
        Me.chkZETDiscMinNotRazdel = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.chkZETDiscMinNotDB = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rbtIntImestrZET = New System.Windows.Forms.RadioButton()
        Me.rbtIntCourseZET = New System.Windows.Forms.RadioButton()
        Me.chkZETisInt = New System.Windows.Forms.CheckBox()
        Me.chkFillTitle = New System.Windows.Forms.CheckBox()
        Me.chkZETExpertTrue = New System.Windows.Forms.CheckBox()
        Me.chkDiscZETIsInt = New System.Windows.Forms.CheckBox()
        Me.chkZETdelta = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.chkOOPyear = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.chkOOPItog = New System.Windows.Forms.CheckBox()
        Me.tpGeneralTwo = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.chkKontPereatt = New System.Windows.Forms.CheckBox()
        Me.chkKontB1 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numKontB1PercentMin = New System.Windows.Forms.NumericUpDown()
        Me.numKontB1PercentMax = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numMaxSemOP = New System.Windows.Forms.NumericUpDown()
        Me.numMaxLecOP = New System.Windows.Forms.NumericUpDown()
        Me.chkSemOP = New System.Windows.Forms.CheckBox()
        Me.chkLecOP = New System.Windows.Forms.CheckBox()
        Me.lblHinWEx = New System.Windows.Forms.Label()
        Me.numHinWEx54 = New System.Windows.Forms.NumericUpDown()
        Me.lblHinWTO = New System.Windows.Forms.Label()
        Me.numMinKontact = New System.Windows.Forms.NumericUpDown()
        Me.chkHinWAuditMin = New System.Windows.Forms.CheckBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.numEqZET36 = New System.Windows.Forms.NumericUpDown()
        Me.chkEqZETRange = New System.Windows.Forms.CheckBox()
        Me.chkEqZET36 = New System.Windows.Forms.CheckBox()
        Me.numInterMax = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.numInterMin = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkInter = New System.Windows.Forms.CheckBox()
        Me.numLectMax = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.numLectMin = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkLect = New System.Windows.Forms.CheckBox()
        Me.numHinAuditSrMax = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.numHinAuditSrMin = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkHinWAuditSr = New System.Windows.Forms.CheckBox()
        Me.numHinWAuditMax = New System.Windows.Forms.NumericUpDown()
        Me.lblHinWAuditMax = New System.Windows.Forms.Label()
        Me.numHinWAuditMin = New System.Windows.Forms.NumericUpDown()
        Me.lblHinWAuditMin = New System.Windows.Forms.Label()
        Me.chkHinWAudit = New System.Windows.Forms.CheckBox()
        Me.numHinW54 = New System.Windows.Forms.NumericUpDown()
        Me.chkHinW54 = New System.Windows.Forms.CheckBox()
        Me.tpControl = New System.Windows.Forms.TabPage()
        Me.GroupBoxKontRH = New System.Windows.Forms.GroupBox()
        Me.numKontRHObjMax = New System.Windows.Forms.NumericUpDown()
        Me.chkKontRHObj = New System.Windows.Forms.CheckBox()
        Me.chkKontRHYear = New System.Windows.Forms.CheckBox()
        Me.chkKontRH = New System.Windows.Forms.CheckBox()
        Me.numKontRHYearMax = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.numKR_KPSemCount = New System.Windows.Forms.NumericUpDown()
        Me.chkKR_KPSem = New System.Windows.Forms.CheckBox()
        Me.chkKR_KPYear = New System.Windows.Forms.CheckBox()
        Me.numKR_KPAllCount = New System.Windows.Forms.NumericUpDown()
        Me.chkKR_KPAll = New System.Windows.Forms.CheckBox()
        Me.chkCntrlKR_KP = New System.Windows.Forms.CheckBox()
        Me.numKR_KPYearMax = New System.Windows.Forms.NumericUpDown()
        Me.numCntrlZHoursMax = New System.Windows.Forms.NumericUpDown()
        Me.lblCntrlZHoursMax = New System.Windows.Forms.Label()
        Me.numCntrlZHoursMin = New System.Windows.Forms.NumericUpDown()
        Me.lblCntrlZHoursMin = New System.Windows.Forms.Label()
        Me.chkCntrlZachHours = New System.Windows.Forms.CheckBox()
        Me.chkCntrlHasHoursItogWithMod = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkCntrlEx = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.numCntrlExMin = New System.Windows.Forms.NumericUpDown()
        Me.lblCntrlExMax = New System.Windows.Forms.Label()
        Me.numCntrlExMax = New System.Windows.Forms.NumericUpDown()
        Me.chkCntrlExSem = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.numCntrlExSemMax = New System.Windows.Forms.NumericUpDown()
        Me.chkCntrlZach = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.numCntrlZachMin = New System.Windows.Forms.NumericUpDown()
        Me.lblCntrlZachMax = New System.Windows.Forms.Label()
        Me.numCntrlZachMax = New System.Windows.Forms.NumericUpDown()
        Me.chkCntrlZachSem = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.numCntrlZachSemMax = New System.Windows.Forms.NumericUpDown()
        Me.chkKontSemSelect = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.numKPSemCount = New System.Windows.Forms.NumericUpDown()
        Me.chkKPSem = New System.Windows.Forms.CheckBox()
        Me.chkKPYear = New System.Windows.Forms.CheckBox()
        Me.numKPAllCount = New System.Windows.Forms.NumericUpDown()
        Me.chkKPAll = New System.Windows.Forms.CheckBox()
        Me.chkCntrlKP = New System.Windows.Forms.CheckBox()
        Me.numKPYearMax = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.numKRSemCount = New System.Windows.Forms.NumericUpDown()
        Me.chkKRSem = New System.Windows.Forms.CheckBox()
        Me.chkKRYear = New System.Windows.Forms.CheckBox()
        Me.numKRAllCount = New System.Windows.Forms.NumericUpDown()
        Me.chkKRAll = New System.Windows.Forms.CheckBox()
        Me.chkCntrlKR = New System.Windows.Forms.CheckBox()
        Me.numKRYearMax = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.numNormHoursZ = New System.Windows.Forms.NumericUpDown()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.numNormHoursEx = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.numCntrlMaxKonR = New System.Windows.Forms.NumericUpDown()
        Me.chkCntrlKonR = New System.Windows.Forms.CheckBox()
        Me.chkCntrlHasHoursItogS = New System.Windows.Forms.CheckBox()
        Me.chkCntrlHasHours = New System.Windows.Forms.CheckBox()
        Me.numCntrlExHoursMax = New System.Windows.Forms.NumericUpDown()
        Me.lblCntrlExHoursMax = New System.Windows.Forms.Label()
        Me.numCntrlExHoursMin = New System.Windows.Forms.NumericUpDown()
        Me.lblCntrlExHoursMin = New System.Windows.Forms.Label()
        Me.chkCntrlExHours = New System.Windows.Forms.CheckBox()
        Me.tpHours = New System.Windows.Forms.TabPage()
        Me.grbHoursSemTrue = New System.Windows.Forms.GroupBox()
        Me.chkHoursKontactSemTrue = New System.Windows.Forms.CheckBox()
        Me.numHoursKSRForKPMax = New System.Windows.Forms.NumericUpDown()
        Me.lblHoursKSRForKPMax = New System.Windows.Forms.Label()
        Me.numHoursKSRForKPMin = New System.Windows.Forms.NumericUpDown()
        Me.lblHoursKSRForKPMin = New System.Windows.Forms.Label()
        Me.chkHoursKSRForKP = New System.Windows.Forms.CheckBox()
        Me.numHoursKSRForKRMax = New System.Windows.Forms.NumericUpDown()
        Me.lblHoursKSRForKRMax = New System.Windows.Forms.Label()
        Me.numHoursKSRForKRMin = New System.Windows.Forms.NumericUpDown()
        Me.lblHoursKSRForKRMin = New System.Windows.Forms.Label()
        Me.chkHoursKSRForKR = New System.Windows.Forms.CheckBox()
        Me.chkHoursSRSSemTrue = New System.Windows.Forms.CheckBox()
        Me.chkHoursAudSemTrue = New System.Windows.Forms.CheckBox()
        Me.grbHoursKratNed = New System.Windows.Forms.GroupBox()
        Me.chkHoursKratNed = New System.Windows.Forms.CheckBox()
        Me.rbtHoursKratNedSum = New System.Windows.Forms.RadioButton()
        Me.rbtHoursKratNedVZ = New System.Windows.Forms.RadioButton()
        Me.GridWeekTO = New FlexCell.Grid()
        Me.chkHoursCouple = New System.Windows.Forms.CheckBox()
        Me.tpPractAndKanik = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkIsSessionIntersect = New System.Windows.Forms.CheckBox()
        Me.chkPrInSessionCorrect = New System.Windows.Forms.CheckBox()
        Me.grbGYPSymbInSession = New System.Windows.Forms.GroupBox()
        Me.chkIncludeDiffPr = New System.Windows.Forms.CheckBox()
        Me.CcbSymGYPinSession = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkGYPSymInSession = New System.Windows.Forms.CheckBox()
        Me.chkItogoDaysOnCourse = New System.Windows.Forms.CheckBox()
        Me.chkPracticsWeeksCorrrect = New System.Windows.Forms.CheckBox()
        Me.chkNPDCorrect = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkHolidaysWeeks = New System.Windows.Forms.CheckBox()
        Me.lblHolidayWeeksMin = New System.Windows.Forms.Label()
        Me.numHolidaysWeeksMin = New System.Windows.Forms.NumericUpDown()
        Me.lblHolidayWeeksMax = New System.Windows.Forms.Label()
        Me.numHolidaysWeeksMax = New System.Windows.Forms.NumericUpDown()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkHolidaysWinterWeeks = New System.Windows.Forms.CheckBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.numHolidaysWinterWeeksMin = New System.Windows.Forms.NumericUpDown()
        Me.lblHolidaysWinterWeeksMax = New System.Windows.Forms.Label()
        Me.numHolidaysWinterWeeksMax = New System.Windows.Forms.NumericUpDown()
        Me.chkAssistKanik = New System.Windows.Forms.CheckBox()
        Me.grbPereatt = New System.Windows.Forms.GroupBox()
        Me.chkZETPereatt = New System.Windows.Forms.CheckBox()
        Me.numZETPereatt = New System.Windows.Forms.NumericUpDown()
        Me.grbGYPLastAtt = New System.Windows.Forms.GroupBox()
        Me.numGYPLastAttMax = New System.Windows.Forms.NumericUpDown()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkMaxDayGYPLastAtt = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.CcbSymGYP = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.numGYPLastAttMin = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.chkGYPLastAtt = New System.Windows.Forms.CheckBox()
        Me.tpDisciplines = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkRusHistory = New System.Windows.Forms.CheckBox()
        Me.gcDiscSPO = New DevExpress.XtraGrid.GridControl()
        Me.gvDiscSPO = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.gridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.GridColumn2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.GridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BandedGridColumn1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picHideFilter = New System.Windows.Forms.PictureBox()
        Me.chkDiscsFromFGOS = New System.Windows.Forms.CheckBox()
        Me.chkDiscsFromFGOS_NoInd = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkCountFacult = New System.Windows.Forms.CheckBox()
        Me.chkHasFacult = New System.Windows.Forms.CheckBox()
        Me.chkDiscMust = New System.Windows.Forms.CheckBox()
        Me.chkDiscAltTrue = New System.Windows.Forms.CheckBox()
        Me.grbPE = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.numElectPhysHours = New System.Windows.Forms.NumericUpDown()
        Me.chkElectPhysHours = New System.Windows.Forms.CheckBox()
        Me.numPhysHoursPract = New System.Windows.Forms.NumericUpDown()
        Me.chkPhysHoursPract = New System.Windows.Forms.CheckBox()
        Me.numPhysHours = New System.Windows.Forms.NumericUpDown()
        Me.chkPhysHours = New System.Windows.Forms.CheckBox()
        Me.numPhysZET = New System.Windows.Forms.NumericUpDown()
        Me.chkPhysZET = New System.Windows.Forms.CheckBox()
        Me.chkKontactGIA = New System.Windows.Forms.CheckBox()
        Me.chkDublicateName = New System.Windows.Forms.CheckBox()
        Me.chkKontactPract = New System.Windows.Forms.CheckBox()
        Me.chkDiscKafTrue = New System.Windows.Forms.CheckBox()
        Me.tpCmpt = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkPKProfMod = New System.Windows.Forms.CheckBox()
        Me.chkPKSumProfMod = New System.Windows.Forms.CheckBox()
        Me.chkCmptDublicate = New System.Windows.Forms.CheckBox()
        Me.chkDiscCompTrue = New System.Windows.Forms.CheckBox()
        Me.chkValidPS = New System.Windows.Forms.CheckBox()
        Me.chkTypeCmpt = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        Me.lblCmpt = New System.Windows.Forms.Label()
        Me.chkBaseDiscs = New System.Windows.Forms.CheckBox()
        Me.chkOnlyOKinBasePart = New System.Windows.Forms.CheckBox()
        Me.chkCmptGIA = New System.Windows.Forms.CheckBox()
        Me.chkPKDBVar = New System.Windows.Forms.CheckBox()
        Me.chkCmptPractices = New System.Windows.Forms.CheckBox()
        Me.chkEveryPrCmptTrue = New System.Windows.Forms.CheckBox()
        Me.grbPKDB = New System.Windows.Forms.GroupBox()
        Me.rbPkAndPsk = New System.Windows.Forms.RadioButton()
        Me.rbPkOrPsk = New System.Windows.Forms.RadioButton()
        Me.chkMinOneCmptTrue = New System.Windows.Forms.CheckBox()
        Me.chkMinOneDiscTrue = New System.Windows.Forms.CheckBox()
        Me.chkOPKinVarPart = New System.Windows.Forms.CheckBox()
        Me.chkPKOrgInBasePart = New System.Windows.Forms.CheckBox()
        Me.chkPKO = New System.Windows.Forms.CheckBox()
        Me.grbGexCmpt = New System.Windows.Forms.GroupBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.chkGExCmpt = New System.Windows.Forms.CheckBox()
        Me.chkPKR = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkOneVDOneProfMod = New System.Windows.Forms.CheckBox()
        Me.chkVDProfMod = New System.Windows.Forms.CheckBox()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.tpGeneralOneSPO = New System.Windows.Forms.TabPage()
        Me.numKanikItogo = New System.Windows.Forms.NumericUpDown()
        Me.numPVKR = New System.Windows.Forms.NumericUpDown()
        Me.numVKR = New System.Windows.Forms.NumericUpDown()
        Me.lblKanikItogo = New System.Windows.Forms.Label()
        Me.lblPVKR = New System.Windows.Forms.Label()
        Me.lblVKR = New System.Windows.Forms.Label()
        Me.lblPAtt = New System.Windows.Forms.Label()
        Me.chkKanikItogo = New System.Windows.Forms.CheckBox()
        Me.chkPVKR = New System.Windows.Forms.CheckBox()
        Me.chkVKR = New System.Windows.Forms.CheckBox()
        Me.numPAtt = New System.Windows.Forms.NumericUpDown()
        Me.chkPAtt = New System.Windows.Forms.CheckBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.numPr = New System.Windows.Forms.NumericUpDown()
        Me.numDPr = New System.Windows.Forms.NumericUpDown()
        Me.chkPr = New System.Windows.Forms.CheckBox()
        Me.chkDPr = New System.Windows.Forms.CheckBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.numYPr = New System.Windows.Forms.NumericUpDown()
        Me.lblDPr = New System.Windows.Forms.Label()
        Me.lblYPr = New System.Windows.Forms.Label()
        Me.chkYPrWithPr = New System.Windows.Forms.CheckBox()
        Me.chkYPr = New System.Windows.Forms.CheckBox()
        Me.chkSrokEduCycleWithYPr = New System.Windows.Forms.CheckBox()
        Me.numSrokOP_Weeks = New System.Windows.Forms.NumericUpDown()
        Me.lblSrokOP_Weeks = New System.Windows.Forms.Label()
        Me.numSrokEduCycle = New System.Windows.Forms.NumericUpDown()
        Me.lblSrokEduCycle = New System.Windows.Forms.Label()
        Me.chkSrokOP_Weeks = New System.Windows.Forms.CheckBox()
        Me.chkSrokEduCycle = New System.Windows.Forms.CheckBox()
        Me.tpGeneralTwoSPO = New System.Windows.Forms.TabPage()
        Me.chkPercentMaxBaseG = New System.Windows.Forms.CheckBox()
        Me.lblPercentMaxBaseG = New System.Windows.Forms.Label()
        Me.numPercentMaxBaseG = New System.Windows.Forms.NumericUpDown()
        Me.chkPercentPractInProfC = New System.Windows.Forms.CheckBox()
        Me.chkPercentEduAndPract = New System.Windows.Forms.CheckBox()
        Me.chkPercentVar = New System.Windows.Forms.CheckBox()
        Me.chkPercentAud = New System.Windows.Forms.CheckBox()
        Me.lblPercentPrProfInC = New System.Windows.Forms.Label()
        Me.numPercentPractInProfC = New System.Windows.Forms.NumericUpDown()
        Me.lblPercentEduAndPr = New System.Windows.Forms.Label()
        Me.numPercentEduAndPract = New System.Windows.Forms.NumericUpDown()
        Me.lblPercentVar = New System.Windows.Forms.Label()
        Me.numPercentVar = New System.Windows.Forms.NumericUpDown()
        Me.lblPercentAud = New System.Windows.Forms.Label()
        Me.numPercentAud = New System.Windows.Forms.NumericUpDown()
        Me.gbCycle = New System.Windows.Forms.GroupBox()
        Me.tlBlocks = New DevExpress.XtraTreeList.TreeList()
        Me.colКод = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colКодРодителя = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colКодПлана = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colКодООП = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colТипБлока = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemLookUpEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colТипОбъекта = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemLookUpEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colФизкультура = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colФакультативы = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colНомер = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colИдентификатор = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colЦикл = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.colЗЕТмин = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.colЗЕТмакс = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colAudMin = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colAudMax = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gbTotalNagr = New System.Windows.Forms.GroupBox()
        Me.numAudItogoMin = New System.Windows.Forms.NumericUpDown()
        Me.numMaxItogoMin = New System.Windows.Forms.NumericUpDown()
        Me.numAudItogoMax = New System.Windows.Forms.NumericUpDown()
        Me.numMaxItogoMax = New System.Windows.Forms.NumericUpDown()
        Me.chkAudItogo = New System.Windows.Forms.CheckBox()
        Me.chkMaxItogo = New System.Windows.Forms.CheckBox()
        Me.lblMaxItogo = New System.Windows.Forms.Label()
        Me.lblAudItogo = New System.Windows.Forms.Label()
        Me.tpSPO3 = New System.Windows.Forms.TabPage()
        Me.chkDiscSPO = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsddbOp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ОтметитьВсеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СнятьВсеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bLoadFromLocalDB = New System.Windows.Forms.Button()
        Me.TabControlGlCheck.SuspendLayout()
        Me.tpGeneralOne.SuspendLayout()
        Me.grbDV.SuspendLayout()
        CType(Me.NumericUpDown45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown44, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbSrokO.SuspendLayout()
        CType(Me.numSrokOWeeks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSrokOYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSrokOMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGeneralTwo.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.numKontB1PercentMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKontB1PercentMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaxSemOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaxLecOP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHinWEx54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinKontact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numEqZET36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numInterMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numInterMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLectMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLectMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHinAuditSrMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHinAuditSrMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHinWAuditMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHinWAuditMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHinW54, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpControl.SuspendLayout()
        Me.GroupBoxKontRH.SuspendLayout()
        CType(Me.numKontRHObjMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKontRHYearMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numKR_KPSemCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKR_KPAllCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKR_KPYearMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlZHoursMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlZHoursMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.numCntrlExMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlExMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlExSemMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlZachMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlZachMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlZachSemMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.numKPSemCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKPAllCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKPYearMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.numKRSemCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKRAllCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKRYearMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNormHoursZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNormHoursEx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlMaxKonR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlExHoursMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCntrlExHoursMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHours.SuspendLayout()
        Me.grbHoursSemTrue.SuspendLayout()
        CType(Me.numHoursKSRForKPMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHoursKSRForKPMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHoursKSRForKRMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHoursKSRForKRMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbHoursKratNed.SuspendLayout()
        Me.tpPractAndKanik.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.grbGYPSymbInSession.SuspendLayout()
        CType(Me.CcbSymGYPinSession.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.numHolidaysWeeksMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHolidaysWeeksMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.numHolidaysWinterWeeksMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHolidaysWinterWeeksMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbPereatt.SuspendLayout()
        CType(Me.numZETPereatt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbGYPLastAtt.SuspendLayout()
        CType(Me.numGYPLastAttMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CcbSymGYP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGYPLastAttMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDisciplines.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.gcDiscSPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvDiscSPO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.picHideFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.grbPE.SuspendLayout()
        CType(Me.numElectPhysHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPhysHoursPract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPhysHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPhysZET, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCmpt.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.chkTypeCmpt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbPKDB.SuspendLayout()
        Me.grbGexCmpt.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tpGeneralOneSPO.SuspendLayout()
        CType(Me.numKanikItogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPVKR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numVKR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPAtt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        CType(Me.numPr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDPr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numYPr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSrokOP_Weeks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSrokEduCycle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGeneralTwoSPO.SuspendLayout()
        CType(Me.numPercentMaxBaseG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPercentPractInProfC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPercentEduAndPract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPercentVar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPercentAud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCycle.SuspendLayout()
        CType(Me.tlBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTotalNagr.SuspendLayout()
        CType(Me.numAudItogoMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaxItogoMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAudItogoMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaxItogoMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSPO3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlGlCheck
        '
        Me.TabControlGlCheck.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControlGlCheck.Controls.Add(Me.tpGeneralOne)
        Me.TabControlGlCheck.Controls.Add(Me.tpGeneralTwo)
        Me.TabControlGlCheck.Controls.Add(Me.tpControl)
        Me.TabControlGlCheck.Controls.Add(Me.tpHours)
        Me.TabControlGlCheck.Controls.Add(Me.tpPractAndKanik)
        Me.TabControlGlCheck.Controls.Add(Me.tpDisciplines)
        Me.TabControlGlCheck.Controls.Add(Me.tpCmpt)
        Me.TabControlGlCheck.Controls.Add(Me.tpGeneralOneSPO)
        Me.TabControlGlCheck.Controls.Add(Me.tpGeneralTwoSPO)
        Me.TabControlGlCheck.Controls.Add(Me.tpSPO3)
        Me.TabControlGlCheck.Location = New System.Drawing.Point(12, 8)
        Me.TabControlGlCheck.Name = "TabControlGlCheck"
        Me.TabControlGlCheck.SelectedIndex = 0
        Me.TabControlGlCheck.Size = New System.Drawing.Size(604, 521)
        Me.TabControlGlCheck.TabIndex = 0
        '
        'tpGeneralOne
        '
        Me.tpGeneralOne.BackColor = System.Drawing.Color.White
        Me.tpGeneralOne.Controls.Add(Me.grbDV)
        Me.tpGeneralOne.Controls.Add(Me.grbSrokO)
        Me.tpGeneralOne.Controls.Add(Me.Label4)
        Me.tpGeneralOne.Controls.Add(Me.NumericUpDown38)
        Me.tpGeneralOne.Controls.Add(Me.chkOOPYearNew)
        Me.tpGeneralOne.Controls.Add(Me.lblMinBase)
        Me.tpGeneralOne.Controls.Add(Me.numMinBase)
        Me.tpGeneralOne.Controls.Add(Me.chkMinBase)
        Me.tpGeneralOne.Controls.Add(Me.GroupBox7)
        Me.tpGeneralOne.Controls.Add(Me.GroupBox6)
        Me.tpGeneralOne.Controls.Add(Me.chkFillTitle)
        Me.tpGeneralOne.Controls.Add(Me.chkZETExpertTrue)
        Me.tpGeneralOne.Controls.Add(Me.chkDiscZETIsInt)
        Me.tpGeneralOne.Controls.Add(Me.chkZETdelta)
        Me.tpGeneralOne.Controls.Add(Me.Label2)
        Me.tpGeneralOne.Controls.Add(Me.NumericUpDown2)
        Me.tpGeneralOne.Controls.Add(Me.chkOOPyear)
        Me.tpGeneralOne.Controls.Add(Me.Label1)
        Me.tpGeneralOne.Controls.Add(Me.NumericUpDown1)
        Me.tpGeneralOne.Controls.Add(Me.chkOOPItog)
        Me.tpGeneralOne.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneralOne.Name = "tpGeneralOne"
        Me.tpGeneralOne.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneralOne.Size = New System.Drawing.Size(596, 495)
        Me.tpGeneralOne.TabIndex = 0
        Me.tpGeneralOne.Text = "Общее I"
        '
        'grbDV
        '
        Me.grbDV.Controls.Add(Me.chkDVVpersent)
        Me.grbDV.Controls.Add(Me.chkDVVpersent1p3)
        Me.grbDV.Controls.Add(Me.NumericUpDown45)
        Me.grbDV.Controls.Add(Me.Label45)
        Me.grbDV.Controls.Add(Me.NumericUpDown44)
        Me.grbDV.Controls.Add(Me.Label42)
        Me.grbDV.Controls.Add(Me.chkDVVpersent30)
        Me.grbDV.Controls.Add(Me.Label44)
        Me.grbDV.Location = New System.Drawing.Point(12, 158)
        Me.grbDV.Name = "grbDV"
        Me.grbDV.Size = New System.Drawing.Size(554, 55)
        Me.grbDV.TabIndex = 67
        Me.grbDV.TabStop = False
        '
        'chkDVVpersent
        '
        Me.chkDVVpersent.Checked = True
        Me.chkDVVpersent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDVVpersent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDVVpersent.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDVVpersent.Location = New System.Drawing.Point(4, 10)
        Me.chkDVVpersent.Name = "chkDVVpersent"
        Me.chkDVVpersent.Size = New System.Drawing.Size(342, 35)
        Me.chkDVVpersent.TabIndex = 7
        Me.chkDVVpersent.Text = "Доля дисциплин по выбору студента в общем объеме з.е. вариативной части"
        Me.chkDVVpersent.UseVisualStyleBackColor = True
        '
        'chkDVVpersent1p3
        '
        Me.chkDVVpersent1p3.BackColor = System.Drawing.Color.Transparent
        Me.chkDVVpersent1p3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDVVpersent1p3.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDVVpersent1p3.Location = New System.Drawing.Point(360, 5)
        Me.chkDVVpersent1p3.Name = "chkDVVpersent1p3"
        Me.chkDVVpersent1p3.Size = New System.Drawing.Size(105, 20)
        Me.chkDVVpersent1p3.TabIndex = 39
        Me.chkDVVpersent1p3.Text = "не менее 1/3"
        Me.chkDVVpersent1p3.UseVisualStyleBackColor = False
        '
        'NumericUpDown45
        '
        Me.NumericUpDown45.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown45.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumericUpDown45.Enabled = False
        Me.NumericUpDown45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown45.Location = New System.Drawing.Point(403, 28)
        Me.NumericUpDown45.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown45.Name = "NumericUpDown45"
        Me.NumericUpDown45.ReadOnly = True
        Me.NumericUpDown45.Size = New System.Drawing.Size(44, 21)
        Me.NumericUpDown45.TabIndex = 41
        Me.NumericUpDown45.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Tai Le", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label45.Location = New System.Drawing.Point(462, 30)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(25, 20)
        Me.Label45.TabIndex = 42
        Me.Label45.Text = "до"
        '
        'NumericUpDown44
        '
        Me.NumericUpDown44.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown44.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumericUpDown44.Enabled = False
        Me.NumericUpDown44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown44.Location = New System.Drawing.Point(489, 28)
        Me.NumericUpDown44.Name = "NumericUpDown44"
        Me.NumericUpDown44.ReadOnly = True
        Me.NumericUpDown44.Size = New System.Drawing.Size(43, 21)
        Me.NumericUpDown44.TabIndex = 43
        Me.NumericUpDown44.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label42.Location = New System.Drawing.Point(445, 30)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(18, 20)
        Me.Label42.TabIndex = 45
        Me.Label42.Text = "%"
        '
        'chkDVVpersent30
        '
        Me.chkDVVpersent30.BackColor = System.Drawing.Color.Transparent
        Me.chkDVVpersent30.Checked = True
        Me.chkDVVpersent30.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDVVpersent30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkDVVpersent30.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkDVVpersent30.Location = New System.Drawing.Point(360, 29)
        Me.chkDVVpersent30.Name = "chkDVVpersent30"
        Me.chkDVVpersent30.Size = New System.Drawing.Size(43, 20)
        Me.chkDVVpersent30.TabIndex = 46
        Me.chkDVVpersent30.Text = "от"
        Me.chkDVVpersent30.UseVisualStyleBackColor = False
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label44.Location = New System.Drawing.Point(529, 30)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(18, 20)
        Me.Label44.TabIndex = 44
        Me.Label44.Text = "%"
        '
        'grbSrokO
        '
        Me.grbSrokO.Controls.Add(Me.lblSrokOAnd2)
        Me.grbSrokO.Controls.Add(Me.numSrokOWeeks)
        Me.grbSrokO.Controls.Add(Me.lblSrokOWeeks)
        Me.grbSrokO.Controls.Add(Me.rbtAccurateToWeek)
        Me.grbSrokO.Controls.Add(Me.rbtAccurateToDay)
        Me.grbSrokO.Controls.Add(Me.Label46)
        Me.grbSrokO.Controls.Add(Me.chkSrokO)
        Me.grbSrokO.Controls.Add(Me.numSrokOYear)
        Me.grbSrokO.Controls.Add(Me.numSrokOMonth)
        Me.grbSrokO.Controls.Add(Me.lblSrokOMonth)
        Me.grbSrokO.Controls.Add(Me.lblSrokOYear)
        Me.grbSrokO.Controls.Add(Me.lblSrokOAnd)
        Me.grbSrokO.Location = New System.Drawing.Point(12, 29)
        Me.grbSrokO.Name = "grbSrokO"
        Me.grbSrokO.Size = New System.Drawing.Size(553, 56)
        Me.grbSrokO.TabIndex = 66
        Me.grbSrokO.TabStop = False
        '
        'lblSrokOAnd2
        '
        Me.lblSrokOAnd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokOAnd2.Location = New System.Drawing.Point(313, 11)
        Me.lblSrokOAnd2.Name = "lblSrokOAnd2"
        Me.lblSrokOAnd2.Size = New System.Drawing.Size(20, 20)
        Me.lblSrokOAnd2.TabIndex = 35
        Me.lblSrokOAnd2.Text = " и"
        '
        'numSrokOWeeks
        '
        Me.numSrokOWeeks.BackColor = System.Drawing.SystemColors.Window
        Me.numSrokOWeeks.Cursor = System.Windows.Forms.Cursors.Default
        Me.numSrokOWeeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numSrokOWeeks.Location = New System.Drawing.Point(339, 10)
        Me.numSrokOWeeks.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.numSrokOWeeks.Name = "numSrokOWeeks"
        Me.numSrokOWeeks.ReadOnly = True
        Me.numSrokOWeeks.Size = New System.Drawing.Size(38, 21)
        Me.numSrokOWeeks.TabIndex = 33
        '
        'lblSrokOWeeks
        '
        Me.lblSrokOWeeks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokOWeeks.Location = New System.Drawing.Point(381, 11)
        Me.lblSrokOWeeks.Name = "lblSrokOWeeks"
        Me.lblSrokOWeeks.Size = New System.Drawing.Size(50, 20)
        Me.lblSrokOWeeks.TabIndex = 34
        Me.lblSrokOWeeks.Text = "недель"
        '
        'rbtAccurateToWeek
        '
        Me.rbtAccurateToWeek.AutoSize = True
        Me.rbtAccurateToWeek.Enabled = False
        Me.rbtAccurateToWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtAccurateToWeek.Location = New System.Drawing.Point(207, 32)
        Me.rbtAccurateToWeek.Name = "rbtAccurateToWeek"
        Me.rbtAccurateToWeek.Size = New System.Drawing.Size(84, 19)
        Me.rbtAccurateToWeek.TabIndex = 32
        Me.rbtAccurateToWeek.Text = "до недели"
        Me.rbtAccurateToWeek.UseVisualStyleBackColor = True
        '
        'rbtAccurateToDay
        '
        Me.rbtAccurateToDay.AutoSize = True
        Me.rbtAccurateToDay.Checked = True
        Me.rbtAccurateToDay.Enabled = False
        Me.rbtAccurateToDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbtAccurateToDay.Location = New System.Drawing.Point(119, 33)
        Me.rbtAccurateToDay.Name = "rbtAccurateToDay"
        Me.rbtAccurateToDay.Size = New System.Drawing.Size(63, 19)
        Me.rbtAccurateToDay.TabIndex = 31
        Me.rbtAccurateToDay.TabStop = True
        Me.rbtAccurateToDay.Text = "до дня"
        Me.rbtAccurateToDay.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.Location = New System.Drawing.Point(32, 34)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(82, 20)
        Me.Label46.TabIndex = 30
        Me.Label46.Text = "с точностью"
        '
        'chkSrokO
        '
        Me.chkSrokO.Checked = True
        Me.chkSrokO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSrokO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkSrokO.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkSrokO.Location = New System.Drawing.Point(4, 10)
        Me.chkSrokO.Name = "chkSrokO"
        Me.chkSrokO.Size = New System.Drawing.Size(110, 20)
        Me.chkSrokO.TabIndex = 26
        Me.chkSrokO.Text = "Срок обучения"
        Me.chkSrokO.UseVisualStyleBackColor = True
        '
        'numSrokOYear
        '
        Me.numSrokOYear.BackColor = System.Drawing.SystemColors.Window
        Me.numSrokOYear.Cursor = System.Windows.Forms.Cursors.Default
        Me.numSrokOYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numSrokOYear.Location = New System.Drawing.Point(118, 10)
        Me.numSrokOYear.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.numSrokOYear.Name = "numSrokOYear"
        Me.numSrokOYear.ReadOnly = True
        Me.numSrokOYear.Size = New System.Drawing.Size(38, 21)
        Me.numSrokOYear.TabIndex = 27
        Me.numSrokOYear.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'numSrokOMonth
        '
        Me.numSrokOMonth.BackColor = System.Drawing.SystemColors.Window
        Me.numSrokOMonth.Cursor = System.Windows.Forms.Cursors.Default
        Me.numSrokOMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numSrokOMonth.Location = New System.Drawing.Point(217, 10)
        Me.numSrokOMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.numSrokOMonth.Name = "numSrokOMonth"
        Me.numSrokOMonth.ReadOnly = True
        Me.numSrokOMonth.Size = New System.Drawing.Size(38, 21)
        Me.numSrokOMonth.TabIndex = 28
        '
        'lblSrokOMonth
        '
        Me.lblSrokOMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokOMonth.Location = New System.Drawing.Point(257, 11)
        Me.lblSrokOMonth.Name = "lblSrokOMonth"
        Me.lblSrokOMonth.Size = New System.Drawing.Size(57, 20)
        Me.lblSrokOMonth.TabIndex = 29
        Me.lblSrokOMonth.Text = "месяцев"
        '
        'lblSrokOYear
        '
        Me.lblSrokOYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokOYear.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblSrokOYear.Location = New System.Drawing.Point(159, 11)
        Me.lblSrokOYear.Name = "lblSrokOYear"
        Me.lblSrokOYear.Size = New System.Drawing.Size(35, 20)
        Me.lblSrokOYear.TabIndex = 30
        Me.lblSrokOYear.Text = "года"
        '
        'lblSrokOAnd
        '
        Me.lblSrokOAnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblSrokOAnd.Location = New System.Drawing.Point(191, 11)
        Me.lblSrokOAnd.Name = "lblSrokOAnd"
        Me.lblSrokOAnd.Size = New System.Drawing.Size(20, 20)
        Me.lblSrokOAnd.TabIndex = 31
        Me.lblSrokOAnd.Text = " и"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(339, 388)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(36, 20)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "з.е."
        Me.Label4.Visible = False
        '
        'NumericUpDown38
        '
        Me.NumericUpDown38.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown38.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumericUpDown38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown38.ForeColor = System.Drawing.Color.MediumBlue
        Me.NumericUpDown38.Location = New System.Drawing.Point(300, 387)
        Me.NumericUpDown38.Name = "NumericUpDown38"
        Me.NumericUpDown38.ReadOnly = True
        Me.NumericUpDown38.Size = New System.Drawing.Size(37, 21)
        Me.NumericUpDown38.TabIndex = 64
        Me.NumericUpDown38.Value = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NumericUpDown38.Visible = False
        '
        'chkOOPYearNew
        '
        Me.chkOOPYearNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkOOPYearNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOOPYearNew.Location = New System.Drawing.Point(15, 387)
        Me.chkOOPYearNew.Name = "chkOOPYearNew"
        Me.chkOOPYearNew.Size = New System.Drawing.Size(285, 20)
        Me.chkOOPYearNew.TabIndex = 63
        Me.chkOOPYearNew.Text = "Трудоемкость ОПОП за учебный год равна"
        Me.chkOOPYearNew.UseVisualStyleBackColor = True
        Me.chkOOPYearNew.Visible = False
        '
        'lblMinBase
        '
        Me.lblMinBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblMinBase.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblMinBase.Location = New System.Drawing.Point(432, 365)
        Me.lblMinBase.Name = "lblMinBase"
        Me.lblMinBase.Size = New System.Drawing.Size(18, 20)
        Me.lblMinBase.TabIndex = 62
        Me.lblMinBase.Text = "%"
        Me.lblMinBase.Visible = False
        '
        'numMinBase
        '
        Me.numMinBase.BackColor = System.Drawing.SystemColors.Window
        Me.numMinBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.numMinBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.numMinBase.ForeColor = System.Drawing.Color.MediumBlue
        Me.numMinBase.Location = New System.Drawing.Point(388, 364)
        Me.numMinBase.Name = "numMinBase"
        Me.numMinBase.ReadOnly = True
        Me.numMinBase.Size = New System.Drawing.Size(40, 21)
        Me.numMinBase.TabIndex = 61
        Me.numMinBase.Value = New Decimal(New Integer() {40, 0, 0, 0})
        Me.numMinBase.Visible = False
        '
        'chkMinBase
        '
        Me.chkMinBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkMinBase.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkMinBase.Location = New System.Drawing.Point(15, 364)
        Me.chkMinBase.Name = "chkMinBase"
        Me.chkMinBase.Size = New System.Drawing.Size(372, 20)
        Me.chkMinBase.TabIndex = 60
        Me.chkMinBase.Text = "Объем обязательной части (без ГИА) составляет не менее"
        Me.chkMinBase.UseVisualStyleBackColor = True
        Me.chkMinBase.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkZETDiscMin)
        Me.GroupBox7.Controls.Add(Me.chkZETDiscMinNotRazdel)
        Me.GroupBox7.Controls.Add(Me.NumericUpDown5)
        Me.GroupBox7.Controls.Add(Me.chkZETDiscMinNotDB)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 207)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(554, 55)
        Me.GroupBox7.TabIndex = 59
        Me.GroupBox7.TabStop = False
        '
        'chkZETDiscMin
        '
        Me.chkZETDiscMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETDiscMin.ForeColor = System.Drawing.Color.Black
        Me.chkZETDiscMin.Location = New System.Drawing.Point(3, 19)
        Me.chkZETDiscMin.Name = "chkZETDiscMin"
        Me.chkZETDiscMin.Size = New System.Drawing.Size(269, 20)
        Me.chkZETDiscMin.TabIndex = 16
        Me.chkZETDiscMin.Text = "Минимальный объем з.е. на дисциплину"
        Me.chkZETDiscMin.UseVisualStyleBackColor = True
        '
        'chkZETDiscMinNotRazdel
        '
        Me.chkZETDiscMinNotRazdel.Enabled = False
        Me.chkZETDiscMinNotRazdel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETDiscMinNotRazdel.Location = New System.Drawing.Point(318, 33)
        Me.chkZETDiscMinNotRazdel.Name = "chkZETDiscMinNotRazdel"
        Me.chkZETDiscMinNotRazdel.Size = New System.Drawing.Size(223, 20)
        Me.chkZETDiscMinNotRazdel.TabIndex = 58
        Me.chkZETDiscMinNotRazdel.Text = "за исключение разделов модуля"
        Me.chkZETDiscMinNotRazdel.UseVisualStyleBackColor = True
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown5.Cursor = System.Windows.Forms.Cursors.Default
        Me.NumericUpDown5.Enabled = False
        Me.NumericUpDown5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.NumericUpDown5.ForeColor = System.Drawing.Color.MediumBlue
        Me.NumericUpDown5.Location = New System.Drawing.Point(272, 19)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.ReadOnly = True
        Me.NumericUpDown5.Size = New System.Drawing.Size(38, 21)
        Me.NumericUpDown5.TabIndex = 17
        Me.NumericUpDown5.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'chkZETDiscMinNotDB
        '
        Me.chkZETDiscMinNotDB.Enabled = False
        Me.chkZETDiscMinNotDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkZETDiscMinNotDB.Location = New System.Drawing.Point(318, 10)
        Me.chkZETDiscMinNotDB.Name = "chkZETDiscMinNotDB"
        Me.chkZETDiscMinNotDB.Size = New System.Drawing.Size(231, 20)
        Me.chkZETDiscMinNotDB.TabIndex = 57
        Me.chkZETDiscMinNotDB.Text = "за исключением дисцип. по выбору"
        Me.chkZETDiscMinNotDB.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbtIntImestrZET)
        Me.GroupBox6.Controls.Add(Me.rbtIntCourseZET)
        Me.GroupBox6.Controls.Add(Me.chkZETisInt)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
