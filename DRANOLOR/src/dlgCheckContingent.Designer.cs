namespace DRANOLOR {
    using System;
    using System.Windows.Forms;
    using System.ComponentModel;
    using System.Collections.Generic;
    using DevExpress.XtraEditors;
    using DevExpress.XtraEditors.Controls;
    using DevExpress.XtraSplashScreen;
    using DevExpress.Data;


    public partial class dlgCheckContingent : DevExpress.XtraEditors.XtraForm {
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgCheckContingent));
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tGeneral = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.pMaxStInGr = new System.Windows.Forms.Panel();
            this.chkCountInGroup = new System.Windows.Forms.CheckBox();
            this.numMaxStudInGr = new System.Windows.Forms.NumericUpDown();
            this.chkEqualsCtg_Plan_Dek = new System.Windows.Forms.CheckBox();
            this.chkContingent_Plan = new System.Windows.Forms.CheckBox();
            this.chkContingent_Dek = new System.Windows.Forms.CheckBox();
            this.gbContEquals = new System.Windows.Forms.GroupBox();
            this.rbContNoRealStud = new System.Windows.Forms.RadioButton();
            this.rbContRealStud = new System.Windows.Forms.RadioButton();
            this.tPractice = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.chkContingentPract = new System.Windows.Forms.CheckBox();
            this.chkEqualsWeekPract = new System.Windows.Forms.CheckBox();
            this.chkShowDiffPract = new System.Windows.Forms.CheckBox();
            this.chkEqualsKafPract = new System.Windows.Forms.CheckBox();
            this.chkNotDistrPract = new System.Windows.Forms.CheckBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.chkNormPractice = new System.Windows.Forms.CheckBox();
            this.bUnSelAllPr = new System.Windows.Forms.Button();
            this.chkOnlyWithCont = new System.Windows.Forms.CheckBox();
            this.gcPractices = new DevExpress.XtraGrid.GridControl();
            this.gvPractices = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.gridBandHours = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBandName = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn1 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.clNamePr = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnStud = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn3 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnStudInW = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn4 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnGroup = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn5 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnGroupInW = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn6 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandT = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandPrDate = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandPrBegin = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandPrEnd = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.RepositoryItemLookUpEditDays = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.rimeName = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.RepositoryItemLookUpEditVidPr = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.RepositoryItemPictureEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit();
            this.RepositoryItemLookUpEditKafNum = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.rimeDName = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.gridView2 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.tGIA = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
            this.chkGIAKafFromPlan = new System.Windows.Forms.CheckBox();
            this.chkNotDistrComisVEx = new System.Windows.Forms.CheckBox();
            this.chkNotDistrComisGos = new System.Windows.Forms.CheckBox();
            this.chkNotDistrComisVKR = new System.Windows.Forms.CheckBox();
            this.chkContingentGIA = new System.Windows.Forms.CheckBox();
            this.chkNotDistrGIAComis = new System.Windows.Forms.CheckBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.bUnSelAllGIA = new System.Windows.Forms.Button();
            this.chkNormGIAWork = new System.Windows.Forms.CheckBox();
            this.chkCountGIAWork = new System.Windows.Forms.CheckBox();
            this.gcGIA = new DevExpress.XtraGrid.GridControl();
            this.gvGIA = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.gridBandHoursGIA = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand2 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn2 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.bandedGridColumn7 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand3 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn8 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand4 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn9 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand5 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn10 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand11 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand10 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn14 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand12 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn15 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.repositoryItemSpinEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit();
            this.gridBand13 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn16 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand6 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn11 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand7 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand8 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand9 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn13 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.bandedGridColumn12 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.pGIA_KafRule = new System.Windows.Forms.Panel();
            this.rbGIAKafFromPlan = new System.Windows.Forms.RadioButton();
            this.rbGIAKafFromTitle = new System.Windows.Forms.RadioButton();
            this.label2 = new System.Windows.Forms.Label();
            this.tKP = new System.Windows.Forms.TabPage();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.gbKPMove = new System.Windows.Forms.GroupBox();
            this.rbKPIgnoreIfExist = new System.Windows.Forms.RadioButton();
            this.rbKPDelIfExist = new System.Windows.Forms.RadioButton();
            this.label1 = new System.Windows.Forms.Label();
            this.chkMoveKafAndCont = new System.Windows.Forms.CheckBox();
            this.chkNoDataKP = new System.Windows.Forms.CheckBox();
            this.gbKP = new System.Windows.Forms.GroupBox();
            this.chkContingentKP = new System.Windows.Forms.CheckBox();
            this.chkMaxStudKafKP = new System.Windows.Forms.CheckBox();
            this.numMaxStudKafKP = new System.Windows.Forms.NumericUpDown();
            this.chkEqualsKafKP = new System.Windows.Forms.CheckBox();
            this.chkNotDistrKP = new System.Windows.Forms.CheckBox();
            this.chkContingentSpec = new System.Windows.Forms.CheckBox();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.bbiStart = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSaveSett = new DevExpress.XtraBars.BarButtonItem();
            this.bbiLoadSett = new DevExpress.XtraBars.BarButtonItem();
            this.barProgress = new DevExpress.XtraBars.BarEditItem();
            this.progressBar = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.tabControl1.SuspendLayout();
            this.tGeneral.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.pMaxStInGr.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numMaxStudInGr)).BeginInit();
            this.gbContEquals.SuspendLayout();
            this.tPractice.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcPractices)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPractices)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditDays)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditVidPr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemPictureEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKafNum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeDName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView2)).BeginInit();
            this.tGIA.SuspendLayout();
            this.tableLayoutPanel4.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcGIA)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvGIA)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSpinEdit1)).BeginInit();
            this.pGIA_KafRule.SuspendLayout();
            this.tKP.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.gbKPMove.SuspendLayout();
            this.gbKP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numMaxStudKafKP)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.progressBar)).BeginInit();
            this.SuspendLayout();
            // 
            // tabControl1
            // 
            this.tabControl1.Controls.Add(this.tGeneral);
            this.tabControl1.Controls.Add(this.tPractice);
            this.tabControl1.Controls.Add(this.tGIA);
            this.tabControl1.Controls.Add(this.tKP);
            this.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabControl1.Location = new System.Drawing.Point(0, 31);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(541, 426);
            this.tabControl1.TabIndex = 36;
            // 
            // tGeneral
            // 
            this.tGeneral.Controls.Add(this.tableLayoutPanel2);
            this.tGeneral.Location = new System.Drawing.Point(4, 22);
            this.tGeneral.Name = "tGeneral";
            this.tGeneral.Padding = new System.Windows.Forms.Padding(3);
            this.tGeneral.Size = new System.Drawing.Size(533, 400);
            this.tGeneral.TabIndex = 0;
            this.tGeneral.Text = "Контингент";
            this.tGeneral.UseVisualStyleBackColor = true;
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.ColumnCount = 1;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Controls.Add(this.pMaxStInGr, 0, 3);
            this.tableLayoutPanel2.Controls.Add(this.chkEqualsCtg_Plan_Dek, 0, 2);
            this.tableLayoutPanel2.Controls.Add(this.chkContingent_Plan, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.chkContingent_Dek, 0, 1);
            this.tableLayoutPanel2.Controls.Add(this.gbContEquals, 0, 4);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 6;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(527, 394);
            this.tableLayoutPanel2.TabIndex = 0;
            // 
            // pMaxStInGr
            // 
            this.pMaxStInGr.Controls.Add(this.chkCountInGroup);
            this.pMaxStInGr.Controls.Add(this.numMaxStudInGr);
            this.pMaxStInGr.Location = new System.Drawing.Point(3, 72);
            this.pMaxStInGr.Name = "pMaxStInGr";
            this.pMaxStInGr.Size = new System.Drawing.Size(319, 23);
            this.pMaxStInGr.TabIndex = 0;
            // 
            // chkCountInGroup
            // 
            this.chkCountInGroup.AutoSize = true;
            this.chkCountInGroup.Location = new System.Drawing.Point(0, 1);
            this.chkCountInGroup.Name = "chkCountInGroup";
            this.chkCountInGroup.Size = new System.Drawing.Size(252, 17);
            this.chkCountInGroup.TabIndex = 3;
            this.chkCountInGroup.Text = "Максимальное число обучающихся в группе";
            this.chkCountInGroup.UseVisualStyleBackColor = true;
            // 
            // numMaxStudInGr
            // 
            this.numMaxStudInGr.Location = new System.Drawing.Point(258, 0);
            this.numMaxStudInGr.Maximum = new decimal(new int[] {
            50,
            0,
            0,
            0});
            this.numMaxStudInGr.Name = "numMaxStudInGr";
            this.numMaxStudInGr.Size = new System.Drawing.Size(36, 21);
            this.numMaxStudInGr.TabIndex = 5;
            this.numMaxStudInGr.Value = new decimal(new int[] {
            30,
            0,
            0,
            0});
            // 
            // chkEqualsCtg_Plan_Dek
            // 
            this.chkEqualsCtg_Plan_Dek.AutoSize = true;
            this.chkEqualsCtg_Plan_Dek.Location = new System.Drawing.Point(3, 49);
            this.chkEqualsCtg_Plan_Dek.Name = "chkEqualsCtg_Plan_Dek";
            this.chkEqualsCtg_Plan_Dek.Size = new System.Drawing.Size(270, 17);
            this.chkEqualsCtg_Plan_Dek.TabIndex = 1;
            this.chkEqualsCtg_Plan_Dek.Text = "Соответствие контингента в плане и Деканате";
            this.chkEqualsCtg_Plan_Dek.UseVisualStyleBackColor = true;
            this.chkEqualsCtg_Plan_Dek.CheckedChanged += new System.EventHandler(this.chkEqualsCtg_Plan_Dek_CheckedChanged);
            // 
            // chkContingent_Plan
            // 
            this.chkContingent_Plan.AutoSize = true;
            this.chkContingent_Plan.Location = new System.Drawing.Point(3, 3);
            this.chkContingent_Plan.Name = "chkContingent_Plan";
            this.chkContingent_Plan.Size = new System.Drawing.Size(179, 17);
            this.chkContingent_Plan.TabIndex = 0;
            this.chkContingent_Plan.Text = "Наличие контингента в плане";
            this.chkContingent_Plan.UseVisualStyleBackColor = true;
            // 
            // chkContingent_Dek
            // 
            this.chkContingent_Dek.AutoSize = true;
            this.chkContingent_Dek.Location = new System.Drawing.Point(3, 26);
            this.chkContingent_Dek.Name = "chkContingent_Dek";
            this.chkContingent_Dek.Size = new System.Drawing.Size(199, 17);
            this.chkContingent_Dek.TabIndex = 2;
            this.chkContingent_Dek.Text = "Наличие контингента в Деканате";
            this.chkContingent_Dek.UseVisualStyleBackColor = true;
            // 
            // gbContEquals
            // 
            this.gbContEquals.Controls.Add(this.rbContNoRealStud);
            this.gbContEquals.Controls.Add(this.rbContRealStud);
            this.gbContEquals.Location = new System.Drawing.Point(3, 101);
            this.gbContEquals.Name = "gbContEquals";
            this.gbContEquals.Size = new System.Drawing.Size(521, 68);
            this.gbContEquals.TabIndex = 3;
            this.gbContEquals.TabStop = false;
            this.gbContEquals.Text = "Правило обновления контингента";
            // 
            // rbContNoRealStud
            // 
            this.rbContNoRealStud.AutoSize = true;
            this.rbContNoRealStud.Location = new System.Drawing.Point(6, 43);
            this.rbContNoRealStud.Name = "rbContNoRealStud";
            this.rbContNoRealStud.Size = new System.Drawing.Size(349, 17);
            this.rbContNoRealStud.TabIndex = 8;
            this.rbContNoRealStud.Text = "Обновлять контингент в плане, используя только план набора";
            this.rbContNoRealStud.UseVisualStyleBackColor = true;
            // 
            // rbContRealStud
            // 
            this.rbContRealStud.AutoSize = true;
            this.rbContRealStud.Checked = true;
            this.rbContRealStud.Location = new System.Drawing.Point(6, 20);
            this.rbContRealStud.Name = "rbContRealStud";
            this.rbContRealStud.Size = new System.Drawing.Size(512, 17);
            this.rbContRealStud.TabIndex = 7;
            this.rbContRealStud.TabStop = true;
            this.rbContRealStud.Text = "Корректировать план набора и контингент в плане, используя фактический контингент " +
    "групп\r\n";
            this.rbContRealStud.UseVisualStyleBackColor = true;
            // 
            // tPractice
            // 
            this.tPractice.Controls.Add(this.tableLayoutPanel1);
            this.tPractice.Location = new System.Drawing.Point(4, 22);
            this.tPractice.Name = "tPractice";
            this.tPractice.Padding = new System.Windows.Forms.Padding(3);
            this.tPractice.Size = new System.Drawing.Size(533, 400);
            this.tPractice.TabIndex = 1;
            this.tPractice.Text = "Практики";
            this.tPractice.UseVisualStyleBackColor = true;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.chkContingentPract, 0, 4);
            this.tableLayoutPanel1.Controls.Add(this.chkEqualsWeekPract, 0, 3);
            this.tableLayoutPanel1.Controls.Add(this.chkShowDiffPract, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.chkEqualsKafPract, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.chkNotDistrPract, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 5);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(3, 3);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 7;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 177F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.Size = new System.Drawing.Size(527, 394);
            this.tableLayoutPanel1.TabIndex = 56;
            // 
            // chkContingentPract
            // 
            this.chkContingentPract.AutoSize = true;
            this.chkContingentPract.Location = new System.Drawing.Point(3, 95);
            this.chkContingentPract.Name = "chkContingentPract";
            this.chkContingentPract.Size = new System.Drawing.Size(388, 17);
            this.chkContingentPract.TabIndex = 2;
            this.chkContingentPract.Text = "Соответствие \"общего\" контингента по практикам контингенту плана";
            this.chkContingentPract.UseVisualStyleBackColor = true;
            // 
            // chkEqualsWeekPract
            // 
            this.chkEqualsWeekPract.AutoSize = true;
            this.chkEqualsWeekPract.Location = new System.Drawing.Point(3, 72);
            this.chkEqualsWeekPract.Name = "chkEqualsWeekPract";
            this.chkEqualsWeekPract.Size = new System.Drawing.Size(257, 17);
            this.chkEqualsWeekPract.TabIndex = 51;
            this.chkEqualsWeekPract.Text = "Соответствие недель в Плане и в Практиках";
            this.chkEqualsWeekPract.UseVisualStyleBackColor = true;
            // 
            // chkShowDiffPract
            // 
            this.chkShowDiffPract.AutoSize = true;
            this.chkShowDiffPract.Location = new System.Drawing.Point(3, 3);
            this.chkShowDiffPract.Name = "chkShowDiffPract";
            this.chkShowDiffPract.Size = new System.Drawing.Size(297, 17);
            this.chkShowDiffPract.TabIndex = 53;
            this.chkShowDiffPract.Text = "Проверять отображение рассредоточенных практик";
            this.chkShowDiffPract.UseVisualStyleBackColor = true;
            this.chkShowDiffPract.Visible = false;
            // 
            // chkEqualsKafPract
            // 
            this.chkEqualsKafPract.AutoSize = true;
            this.chkEqualsKafPract.Location = new System.Drawing.Point(3, 49);
            this.chkEqualsKafPract.Name = "chkEqualsKafPract";
            this.chkEqualsKafPract.Size = new System.Drawing.Size(434, 17);
            this.chkEqualsKafPract.TabIndex = 54;
            this.chkEqualsKafPract.Text = "Соответствие закрепленной за практикой кафедры в плане и в распределении";
            this.chkEqualsKafPract.UseVisualStyleBackColor = true;
            // 
            // chkNotDistrPract
            // 
            this.chkNotDistrPract.AutoSize = true;
            this.chkNotDistrPract.Location = new System.Drawing.Point(3, 26);
            this.chkNotDistrPract.Name = "chkNotDistrPract";
            this.chkNotDistrPract.Size = new System.Drawing.Size(352, 17);
            this.chkNotDistrPract.TabIndex = 52;
            this.chkNotDistrPract.Text = "Не допускать деление обучающихся по кафедрам для практик";
            this.chkNotDistrPract.UseVisualStyleBackColor = true;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.chkNormPractice);
            this.panel1.Controls.Add(this.bUnSelAllPr);
            this.panel1.Controls.Add(this.chkOnlyWithCont);
            this.panel1.Controls.Add(this.gcPractices);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 118);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(521, 171);
            this.panel1.TabIndex = 55;
            // 
            // chkNormPractice
            // 
            this.chkNormPractice.AutoSize = true;
            this.chkNormPractice.BackColor = System.Drawing.Color.WhiteSmoke;
            this.chkNormPractice.ForeColor = System.Drawing.SystemColors.WindowText;
            this.chkNormPractice.Location = new System.Drawing.Point(19, 2);
            this.chkNormPractice.Name = "chkNormPractice";
            this.chkNormPractice.Size = new System.Drawing.Size(247, 17);
            this.chkNormPractice.TabIndex = 58;
            this.chkNormPractice.Text = "Проверить соответствие норм на практики";
            this.chkNormPractice.UseVisualStyleBackColor = false;
            this.chkNormPractice.CheckedChanged += new System.EventHandler(this.chkNormPractice_CheckedChanged);
            // 
            // bUnSelAllPr
            // 
            this.bUnSelAllPr.BackColor = System.Drawing.Color.WhiteSmoke;
            this.bUnSelAllPr.BackgroundImage = global::DRANOLOR.Properties.Resources.hide;
            this.bUnSelAllPr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.bUnSelAllPr.FlatAppearance.BorderSize = 0;
            this.bUnSelAllPr.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.bUnSelAllPr.Location = new System.Drawing.Point(19, 40);
            this.bUnSelAllPr.Name = "bUnSelAllPr";
            this.bUnSelAllPr.Size = new System.Drawing.Size(18, 18);
            this.bUnSelAllPr.TabIndex = 59;
            this.toolTip1.SetToolTip(this.bUnSelAllPr, "Снять все флажки");
            this.bUnSelAllPr.UseVisualStyleBackColor = false;
            this.bUnSelAllPr.Click += new System.EventHandler(this.bUnSelAllPr_Click);
            // 
            // chkOnlyWithCont
            // 
            this.chkOnlyWithCont.AutoSize = true;
            this.chkOnlyWithCont.BackColor = System.Drawing.Color.WhiteSmoke;
            this.chkOnlyWithCont.Location = new System.Drawing.Point(277, 2);
            this.chkOnlyWithCont.Name = "chkOnlyWithCont";
            this.chkOnlyWithCont.Size = new System.Drawing.Size(200, 17);
            this.chkOnlyWithCont.TabIndex = 55;
            this.chkOnlyWithCont.Text = " только на курсах с контингентом";
            this.chkOnlyWithCont.UseVisualStyleBackColor = false;
            // 
            // gcPractices
            // 
            this.gcPractices.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcPractices.EmbeddedNavigator.MaximumSize = new System.Drawing.Size(1051, 100);
            this.gcPractices.Location = new System.Drawing.Point(0, 0);
            this.gcPractices.LookAndFeel.UseDefaultLookAndFeel = false;
            this.gcPractices.MainView = this.gvPractices;
            this.gcPractices.Name = "gcPractices";
            this.gcPractices.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemLookUpEditDays,
            this.rimeName,
            this.RepositoryItemCheckEdit1,
            this.RepositoryItemLookUpEditVidPr,
            this.RepositoryItemPictureEdit1,
            this.RepositoryItemLookUpEditKafNum,
            this.rimeDName});
            this.gcPractices.Size = new System.Drawing.Size(521, 171);
            this.gcPractices.TabIndex = 50;
            this.gcPractices.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvPractices,
            this.gridView2});
            // 
            // gvPractices
            // 
            this.gvPractices.Appearance.BandPanel.Image = ((System.Drawing.Image)(resources.GetObject("gvPractices.Appearance.BandPanel.Image")));
            this.gvPractices.Appearance.BandPanel.Options.UseImage = true;
            this.gvPractices.Appearance.FixedLine.BackColor = System.Drawing.Color.DarkGray;
            this.gvPractices.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvPractices.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvPractices.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvPractices.Appearance.FooterPanel.BackColor = System.Drawing.Color.LightGray;
            this.gvPractices.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvPractices.Appearance.FooterPanel.Options.UseTextOptions = true;
            this.gvPractices.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvPractices.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.gvPractices.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvPractices.Appearance.GroupFooter.Options.UseTextOptions = true;
            this.gvPractices.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvPractices.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(169)))), ((int)(((byte)(240)))), ((int)(((byte)(250)))));
            this.gvPractices.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(244)))), ((int)(((byte)(254)))), ((int)(((byte)(255)))));
            this.gvPractices.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvPractices.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvPractices.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvPractices.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvPractices.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Linen;
            this.gvPractices.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvPractices.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.gvPractices.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvPractices.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvPractices.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvPractices.Appearance.HorzLine.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gvPractices.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvPractices.Appearance.HorzLine.Options.UseFont = true;
            this.gvPractices.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(248)))), ((int)(((byte)(252)))));
            this.gvPractices.Appearance.Row.Options.UseBackColor = true;
            this.gvPractices.Appearance.Row.Options.UseTextOptions = true;
            this.gvPractices.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvPractices.Appearance.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvPractices.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvPractices.Appearance.VertLine.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.BandPanel.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.BandPanel.Options.UseTextOptions = true;
            this.gvPractices.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gvPractices.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.FooterPanel.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.GroupFooter.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.GroupFooter.Options.UseTextOptions = true;
            this.gvPractices.AppearancePrint.GroupFooter.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gvPractices.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gvPractices.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvPractices.AppearancePrint.Row.Font = new System.Drawing.Font("Tahoma", 9F);
            this.gvPractices.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvPractices.AppearancePrint.Row.Options.UseFont = true;
            this.gvPractices.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBandHours,
            this.gridBandT,
            this.bandPrDate});
            this.gvPractices.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.bandedGridColumn1,
            this.clNamePr,
            this.BandedGridColumn3,
            this.BandedGridColumn4,
            this.BandedGridColumn5,
            this.BandedGridColumn6});
            this.gvPractices.GridControl = this.gcPractices;
            this.gvPractices.GroupRowHeight = 16;
            this.gvPractices.GroupSummary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", this.clNamePr, "")});
            this.gvPractices.Name = "gvPractices";
            this.gvPractices.OptionsBehavior.AutoExpandAllGroups = true;
            this.gvPractices.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvPractices.OptionsDetail.ShowDetailTabs = false;
            this.gvPractices.OptionsNavigation.EnterMoveNextColumn = true;
            this.gvPractices.OptionsPrint.AutoWidth = false;
            this.gvPractices.OptionsPrint.ExpandAllDetails = true;
            this.gvPractices.OptionsPrint.PrintDetails = true;
            this.gvPractices.OptionsPrint.PrintGroupFooter = false;
            this.gvPractices.OptionsPrint.PrintHeader = false;
            this.gvPractices.OptionsPrint.ShowPrintExportProgress = false;
            this.gvPractices.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gvPractices.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvPractices.OptionsSelection.MultiSelect = true;
            this.gvPractices.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvPractices.OptionsView.ColumnAutoWidth = false;
            this.gvPractices.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden;
            this.gvPractices.OptionsView.ShowColumnHeaders = false;
            this.gvPractices.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvPractices.OptionsView.ShowGroupPanel = false;
            this.gvPractices.RowHeight = 16;
            this.gvPractices.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always;
            this.gvPractices.RowCellStyle += new DevExpress.XtraGrid.Views.Grid.RowCellStyleEventHandler(this.gvPractices_RowCellStyle);
            this.gvPractices.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvPractices_ShowingEditor);
            this.gvPractices.ShownEditor += new System.EventHandler(this.gvPractices_ShownEditor);
            this.gvPractices.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvPractices_CellValueChanging);
            this.gvPractices.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvPractices_CustomColumnDisplayText);
            this.gvPractices.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvPractices_ValidatingEditor);
            // 
            // gridBandHours
            // 
            this.gridBandHours.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandHours.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandHours.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBandName,
            this.gridBandOnStud,
            this.gridBandOnStudInW,
            this.gridBandOnGroup,
            this.gridBandOnGroupInW});
            this.gridBandHours.Name = "gridBandHours";
            this.gridBandHours.VisibleIndex = 0;
            this.gridBandHours.Width = 480;
            // 
            // gridBandName
            // 
            this.gridBandName.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandName.Caption = "Вид практики";
            this.gridBandName.Columns.Add(this.bandedGridColumn1);
            this.gridBandName.Columns.Add(this.clNamePr);
            this.gridBandName.Name = "gridBandName";
            this.gridBandName.OptionsBand.FixedWidth = true;
            this.gridBandName.VisibleIndex = 0;
            this.gridBandName.Width = 220;
            // 
            // bandedGridColumn1
            // 
            this.bandedGridColumn1.Caption = "Select";
            this.bandedGridColumn1.FieldName = "Sel";
            this.bandedGridColumn1.Name = "bandedGridColumn1";
            this.bandedGridColumn1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.bandedGridColumn1.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn1.Visible = true;
            this.bandedGridColumn1.Width = 20;
            // 
            // clNamePr
            // 
            this.clNamePr.AppearanceCell.Options.UseTextOptions = true;
            this.clNamePr.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.clNamePr.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.clNamePr.Caption = "Вид практики";
            this.clNamePr.FieldName = "Наименование";
            this.clNamePr.Name = "clNamePr";
            this.clNamePr.OptionsColumn.AllowEdit = false;
            this.clNamePr.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.clNamePr.OptionsColumn.FixedWidth = true;
            this.clNamePr.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", ""),
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "План", "")});
            this.clNamePr.Visible = true;
            this.clNamePr.Width = 200;
            // 
            // gridBandOnStud
            // 
            this.gridBandOnStud.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandOnStud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandOnStud.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandOnStud.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandOnStud.Caption = "на студента";
            this.gridBandOnStud.Columns.Add(this.BandedGridColumn3);
            this.gridBandOnStud.Name = "gridBandOnStud";
            this.gridBandOnStud.OptionsBand.FixedWidth = true;
            this.gridBandOnStud.VisibleIndex = 1;
            this.gridBandOnStud.Width = 65;
            // 
            // BandedGridColumn3
            // 
            this.BandedGridColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn3.Caption = "НаСтудента";
            this.BandedGridColumn3.FieldName = "НаСтудента";
            this.BandedGridColumn3.Name = "BandedGridColumn3";
            this.BandedGridColumn3.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn3.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn3.Visible = true;
            this.BandedGridColumn3.Width = 65;
            // 
            // gridBandOnStudInW
            // 
            this.gridBandOnStudInW.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandOnStudInW.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandOnStudInW.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandOnStudInW.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandOnStudInW.Caption = "на студента в неделю";
            this.gridBandOnStudInW.Columns.Add(this.BandedGridColumn4);
            this.gridBandOnStudInW.Name = "gridBandOnStudInW";
            this.gridBandOnStudInW.OptionsBand.FixedWidth = true;
            this.gridBandOnStudInW.RowCount = 2;
            this.gridBandOnStudInW.VisibleIndex = 2;
            this.gridBandOnStudInW.Width = 65;
            // 
            // BandedGridColumn4
            // 
            this.BandedGridColumn4.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn4.Caption = "НаСтудентаВНед";
            this.BandedGridColumn4.FieldName = "НаСтудентаВНед";
            this.BandedGridColumn4.Name = "BandedGridColumn4";
            this.BandedGridColumn4.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn4.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn4.Visible = true;
            this.BandedGridColumn4.Width = 65;
            // 
            // gridBandOnGroup
            // 
            this.gridBandOnGroup.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandOnGroup.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandOnGroup.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandOnGroup.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandOnGroup.Caption = "на подгруппу";
            this.gridBandOnGroup.Columns.Add(this.BandedGridColumn5);
            this.gridBandOnGroup.Name = "gridBandOnGroup";
            this.gridBandOnGroup.OptionsBand.FixedWidth = true;
            this.gridBandOnGroup.VisibleIndex = 3;
            this.gridBandOnGroup.Width = 65;
            // 
            // BandedGridColumn5
            // 
            this.BandedGridColumn5.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn5.Caption = "НаПодгруппу";
            this.BandedGridColumn5.FieldName = "НаПодгруппу";
            this.BandedGridColumn5.Name = "BandedGridColumn5";
            this.BandedGridColumn5.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn5.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn5.Visible = true;
            this.BandedGridColumn5.Width = 65;
            // 
            // gridBandOnGroupInW
            // 
            this.gridBandOnGroupInW.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandOnGroupInW.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandOnGroupInW.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandOnGroupInW.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandOnGroupInW.Caption = "на подгруппу в неделю";
            this.gridBandOnGroupInW.Columns.Add(this.BandedGridColumn6);
            this.gridBandOnGroupInW.Name = "gridBandOnGroupInW";
            this.gridBandOnGroupInW.OptionsBand.FixedWidth = true;
            this.gridBandOnGroupInW.RowCount = 3;
            this.gridBandOnGroupInW.VisibleIndex = 4;
            this.gridBandOnGroupInW.Width = 65;
            // 
            // BandedGridColumn6
            // 
            this.BandedGridColumn6.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn6.Caption = "НаПодгруппуВНед";
            this.BandedGridColumn6.FieldName = "НаПодгруппуВНед";
            this.BandedGridColumn6.Name = "BandedGridColumn6";
            this.BandedGridColumn6.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn6.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn6.Visible = true;
            this.BandedGridColumn6.Width = 65;
            // 
            // gridBandT
            // 
            this.gridBandT.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gridBandT.AppearanceHeader.Options.UseFont = true;
            this.gridBandT.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandT.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandT.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.gridBandT.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandT.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandT.Caption = "Трудоемкость";
            this.gridBandT.Name = "gridBandT";
            this.gridBandT.OptionsBand.FixedWidth = true;
            this.gridBandT.Visible = false;
            this.gridBandT.VisibleIndex = -1;
            this.gridBandT.Width = 50;
            // 
            // bandPrDate
            // 
            this.bandPrDate.AppearanceHeader.Options.UseTextOptions = true;
            this.bandPrDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandPrDate.Caption = "Период практики";
            this.bandPrDate.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.bandPrBegin,
            this.bandPrEnd});
            this.bandPrDate.Name = "bandPrDate";
            this.bandPrDate.Visible = false;
            this.bandPrDate.VisibleIndex = -1;
            this.bandPrDate.Width = 170;
            // 
            // bandPrBegin
            // 
            this.bandPrBegin.AppearanceHeader.Options.UseTextOptions = true;
            this.bandPrBegin.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandPrBegin.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.bandPrBegin.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.bandPrBegin.Caption = "Дата начала";
            this.bandPrBegin.Name = "bandPrBegin";
            this.bandPrBegin.OptionsBand.FixedWidth = true;
            this.bandPrBegin.VisibleIndex = 0;
            this.bandPrBegin.Width = 85;
            // 
            // bandPrEnd
            // 
            this.bandPrEnd.AppearanceHeader.Options.UseTextOptions = true;
            this.bandPrEnd.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandPrEnd.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.bandPrEnd.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.bandPrEnd.Caption = "Дата окончания";
            this.bandPrEnd.Name = "bandPrEnd";
            this.bandPrEnd.OptionsBand.FixedWidth = true;
            this.bandPrEnd.VisibleIndex = 1;
            this.bandPrEnd.Width = 85;
            // 
            // RepositoryItemLookUpEditDays
            // 
            this.RepositoryItemLookUpEditDays.AutoHeight = false;
            this.RepositoryItemLookUpEditDays.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditDays.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value", "Name1")});
            this.RepositoryItemLookUpEditDays.Name = "RepositoryItemLookUpEditDays";
            this.RepositoryItemLookUpEditDays.NullText = "";
            this.RepositoryItemLookUpEditDays.ShowFooter = false;
            this.RepositoryItemLookUpEditDays.ShowHeader = false;
            // 
            // rimeName
            // 
            this.rimeName.Name = "rimeName";
            // 
            // RepositoryItemCheckEdit1
            // 
            this.RepositoryItemCheckEdit1.AutoHeight = false;
            this.RepositoryItemCheckEdit1.DisplayValueChecked = "+";
            this.RepositoryItemCheckEdit1.DisplayValueUnchecked = "-";
            this.RepositoryItemCheckEdit1.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText;
            this.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1";
            // 
            // RepositoryItemLookUpEditVidPr
            // 
            this.RepositoryItemLookUpEditVidPr.AutoHeight = false;
            this.RepositoryItemLookUpEditVidPr.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditVidPr.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Value", "Name1")});
            this.RepositoryItemLookUpEditVidPr.Name = "RepositoryItemLookUpEditVidPr";
            this.RepositoryItemLookUpEditVidPr.NullText = "-";
            this.RepositoryItemLookUpEditVidPr.ShowFooter = false;
            this.RepositoryItemLookUpEditVidPr.ShowHeader = false;
            // 
            // RepositoryItemPictureEdit1
            // 
            this.RepositoryItemPictureEdit1.InitialImageOptions.Image = ((System.Drawing.Image)(resources.GetObject("RepositoryItemPictureEdit1.InitialImageOptions.Image")));
            this.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1";
            // 
            // RepositoryItemLookUpEditKafNum
            // 
            this.RepositoryItemLookUpEditKafNum.AutoHeight = false;
            this.RepositoryItemLookUpEditKafNum.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditKafNum.Name = "RepositoryItemLookUpEditKafNum";
            // 
            // rimeDName
            // 
            this.rimeDName.Name = "rimeDName";
            // 
            // gridView2
            // 
            this.gridView2.GridControl = this.gcPractices;
            this.gridView2.Name = "gridView2";
            // 
            // tGIA
            // 
            this.tGIA.Controls.Add(this.tableLayoutPanel4);
            this.tGIA.Location = new System.Drawing.Point(4, 22);
            this.tGIA.Name = "tGIA";
            this.tGIA.Size = new System.Drawing.Size(533, 400);
            this.tGIA.TabIndex = 2;
            this.tGIA.Text = "ГИА";
            this.tGIA.UseVisualStyleBackColor = true;
            // 
            // tableLayoutPanel4
            // 
            this.tableLayoutPanel4.ColumnCount = 1;
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel4.Controls.Add(this.chkGIAKafFromPlan, 0, 5);
            this.tableLayoutPanel4.Controls.Add(this.chkNotDistrComisVEx, 0, 1);
            this.tableLayoutPanel4.Controls.Add(this.chkNotDistrComisGos, 0, 3);
            this.tableLayoutPanel4.Controls.Add(this.chkNotDistrComisVKR, 0, 2);
            this.tableLayoutPanel4.Controls.Add(this.chkContingentGIA, 0, 4);
            this.tableLayoutPanel4.Controls.Add(this.chkNotDistrGIAComis, 0, 0);
            this.tableLayoutPanel4.Controls.Add(this.panel3, 0, 6);
            this.tableLayoutPanel4.Controls.Add(this.pGIA_KafRule, 0, 7);
            this.tableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel4.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel4.Name = "tableLayoutPanel4";
            this.tableLayoutPanel4.Padding = new System.Windows.Forms.Padding(3);
            this.tableLayoutPanel4.RowCount = 8;
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel4.Size = new System.Drawing.Size(533, 400);
            this.tableLayoutPanel4.TabIndex = 57;
            // 
            // chkGIAKafFromPlan
            // 
            this.chkGIAKafFromPlan.AutoSize = true;
            this.chkGIAKafFromPlan.Location = new System.Drawing.Point(6, 121);
            this.chkGIAKafFromPlan.Name = "chkGIAKafFromPlan";
            this.chkGIAKafFromPlan.Size = new System.Drawing.Size(265, 17);
            this.chkGIAKafFromPlan.TabIndex = 59;
            this.chkGIAKafFromPlan.Text = "Перенести кафедру из плана в распределения";
            this.chkGIAKafFromPlan.UseVisualStyleBackColor = true;
            // 
            // chkNotDistrComisVEx
            // 
            this.chkNotDistrComisVEx.AutoSize = true;
            this.chkNotDistrComisVEx.Location = new System.Drawing.Point(6, 29);
            this.chkNotDistrComisVEx.Name = "chkNotDistrComisVEx";
            this.chkNotDistrComisVEx.Size = new System.Drawing.Size(254, 17);
            this.chkNotDistrComisVEx.TabIndex = 57;
            this.chkNotDistrComisVEx.Text = "Удалять все комиссии выпускных экзаменов";
            this.chkNotDistrComisVEx.UseVisualStyleBackColor = true;
            // 
            // chkNotDistrComisGos
            // 
            this.chkNotDistrComisGos.AutoSize = true;
            this.chkNotDistrComisGos.Location = new System.Drawing.Point(6, 75);
            this.chkNotDistrComisGos.Name = "chkNotDistrComisGos";
            this.chkNotDistrComisGos.Size = new System.Drawing.Size(336, 17);
            this.chkNotDistrComisGos.TabIndex = 56;
            this.chkNotDistrComisGos.Text = "Удалять деление на несколько комиссий для гос. экзаменов";
            this.chkNotDistrComisGos.UseVisualStyleBackColor = true;
            // 
            // chkNotDistrComisVKR
            // 
            this.chkNotDistrComisVKR.AutoSize = true;
            this.chkNotDistrComisVKR.Location = new System.Drawing.Point(6, 52);
            this.chkNotDistrComisVKR.Name = "chkNotDistrComisVKR";
            this.chkNotDistrComisVKR.Size = new System.Drawing.Size(280, 17);
            this.chkNotDistrComisVKR.TabIndex = 55;
            this.chkNotDistrComisVKR.Text = "Удалять деление на несколько комиссий для ВКР";
            this.chkNotDistrComisVKR.UseVisualStyleBackColor = true;
            // 
            // chkContingentGIA
            // 
            this.chkContingentGIA.AutoSize = true;
            this.chkContingentGIA.Location = new System.Drawing.Point(6, 98);
            this.chkContingentGIA.Name = "chkContingentGIA";
            this.chkContingentGIA.Size = new System.Drawing.Size(357, 17);
            this.chkContingentGIA.TabIndex = 3;
            this.chkContingentGIA.Text = "Соответствие \"общего\" контингента в ГИА контингенту в плане";
            this.chkContingentGIA.UseVisualStyleBackColor = true;
            // 
            // chkNotDistrGIAComis
            // 
            this.chkNotDistrGIAComis.AutoSize = true;
            this.chkNotDistrGIAComis.Checked = true;
            this.chkNotDistrGIAComis.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkNotDistrGIAComis.Location = new System.Drawing.Point(6, 6);
            this.chkNotDistrGIAComis.Name = "chkNotDistrGIAComis";
            this.chkNotDistrGIAComis.Size = new System.Drawing.Size(206, 17);
            this.chkNotDistrGIAComis.TabIndex = 53;
            this.chkNotDistrGIAComis.Text = "Не допускать деление на комиссии";
            this.chkNotDistrGIAComis.UseVisualStyleBackColor = true;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.bUnSelAllGIA);
            this.panel3.Controls.Add(this.chkNormGIAWork);
            this.panel3.Controls.Add(this.chkCountGIAWork);
            this.panel3.Controls.Add(this.gcGIA);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(6, 144);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(521, 200);
            this.panel3.TabIndex = 54;
            // 
            // bUnSelAllGIA
            // 
            this.bUnSelAllGIA.BackColor = System.Drawing.Color.WhiteSmoke;
            this.bUnSelAllGIA.BackgroundImage = global::DRANOLOR.Properties.Resources.hide;
            this.bUnSelAllGIA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.bUnSelAllGIA.FlatAppearance.BorderSize = 0;
            this.bUnSelAllGIA.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.bUnSelAllGIA.Location = new System.Drawing.Point(19, 31);
            this.bUnSelAllGIA.Name = "bUnSelAllGIA";
            this.bUnSelAllGIA.Size = new System.Drawing.Size(18, 18);
            this.bUnSelAllGIA.TabIndex = 58;
            this.toolTip1.SetToolTip(this.bUnSelAllGIA, "Снять все флажки");
            this.bUnSelAllGIA.UseVisualStyleBackColor = false;
            this.bUnSelAllGIA.Click += new System.EventHandler(this.bUnSelAllGIA_Click);
            // 
            // chkNormGIAWork
            // 
            this.chkNormGIAWork.AutoSize = true;
            this.chkNormGIAWork.BackColor = System.Drawing.Color.WhiteSmoke;
            this.chkNormGIAWork.ForeColor = System.Drawing.SystemColors.WindowText;
            this.chkNormGIAWork.Location = new System.Drawing.Point(20, 3);
            this.chkNormGIAWork.Name = "chkNormGIAWork";
            this.chkNormGIAWork.Size = new System.Drawing.Size(219, 17);
            this.chkNormGIAWork.TabIndex = 57;
            this.chkNormGIAWork.Text = "Проверить соответствие норм на ГИА";
            this.chkNormGIAWork.UseVisualStyleBackColor = false;
            this.chkNormGIAWork.CheckedChanged += new System.EventHandler(this.chkNormGIAWork_CheckedChanged);
            // 
            // chkCountGIAWork
            // 
            this.chkCountGIAWork.AutoSize = true;
            this.chkCountGIAWork.BackColor = System.Drawing.Color.WhiteSmoke;
            this.chkCountGIAWork.ForeColor = System.Drawing.SystemColors.WindowText;
            this.chkCountGIAWork.Location = new System.Drawing.Point(245, 3);
            this.chkCountGIAWork.Name = "chkCountGIAWork";
            this.chkCountGIAWork.Size = new System.Drawing.Size(143, 17);
            this.chkCountGIAWork.TabIndex = 56;
            this.chkCountGIAWork.Text = "Проверять количество";
            this.chkCountGIAWork.UseVisualStyleBackColor = false;
            this.chkCountGIAWork.CheckedChanged += new System.EventHandler(this.chkCountGIAWork_CheckedChanged);
            // 
            // gcGIA
            // 
            this.gcGIA.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcGIA.EmbeddedNavigator.MaximumSize = new System.Drawing.Size(1051, 100);
            this.gcGIA.Enabled = false;
            this.gcGIA.Location = new System.Drawing.Point(0, 0);
            this.gcGIA.LookAndFeel.UseDefaultLookAndFeel = false;
            this.gcGIA.MainView = this.gvGIA;
            this.gcGIA.Name = "gcGIA";
            this.gcGIA.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemSpinEdit1});
            this.gcGIA.Size = new System.Drawing.Size(521, 200);
            this.gcGIA.TabIndex = 51;
            this.gcGIA.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvGIA});
            // 
            // gvGIA
            // 
            this.gvGIA.Appearance.BandPanel.Image = ((System.Drawing.Image)(resources.GetObject("gvGIA.Appearance.BandPanel.Image")));
            this.gvGIA.Appearance.BandPanel.Options.UseImage = true;
            this.gvGIA.Appearance.FixedLine.BackColor = System.Drawing.Color.DarkGray;
            this.gvGIA.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvGIA.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvGIA.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvGIA.Appearance.FooterPanel.BackColor = System.Drawing.Color.LightGray;
            this.gvGIA.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvGIA.Appearance.FooterPanel.Options.UseTextOptions = true;
            this.gvGIA.Appearance.FooterPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvGIA.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.gvGIA.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvGIA.Appearance.GroupFooter.Options.UseTextOptions = true;
            this.gvGIA.Appearance.GroupFooter.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvGIA.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(169)))), ((int)(((byte)(240)))), ((int)(((byte)(250)))));
            this.gvGIA.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(244)))), ((int)(((byte)(254)))), ((int)(((byte)(255)))));
            this.gvGIA.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvGIA.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvGIA.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvGIA.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvGIA.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Linen;
            this.gvGIA.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvGIA.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.gvGIA.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvGIA.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvGIA.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvGIA.Appearance.HorzLine.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gvGIA.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvGIA.Appearance.HorzLine.Options.UseFont = true;
            this.gvGIA.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(248)))), ((int)(((byte)(252)))));
            this.gvGIA.Appearance.Row.Options.UseBackColor = true;
            this.gvGIA.Appearance.Row.Options.UseTextOptions = true;
            this.gvGIA.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvGIA.Appearance.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvGIA.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvGIA.Appearance.VertLine.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.BandPanel.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.BandPanel.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.BandPanel.Options.UseTextOptions = true;
            this.gvGIA.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gvGIA.AppearancePrint.FooterPanel.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.FooterPanel.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.GroupFooter.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.GroupFooter.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.GroupFooter.Options.UseTextOptions = true;
            this.gvGIA.AppearancePrint.GroupFooter.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gvGIA.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gvGIA.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvGIA.AppearancePrint.Row.Font = new System.Drawing.Font("Tahoma", 9F);
            this.gvGIA.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvGIA.AppearancePrint.Row.Options.UseFont = true;
            this.gvGIA.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBandHoursGIA,
            this.gridBand7,
            this.gridBand8});
            this.gvGIA.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.bandedGridColumn13,
            this.bandedGridColumn2,
            this.bandedGridColumn12,
            this.bandedGridColumn7,
            this.bandedGridColumn8,
            this.bandedGridColumn9,
            this.bandedGridColumn10,
            this.bandedGridColumn11,
            this.bandedGridColumn14,
            this.bandedGridColumn15,
            this.bandedGridColumn16});
            this.gvGIA.GridControl = this.gcGIA;
            this.gvGIA.GroupCount = 1;
            this.gvGIA.GroupFormat = "[#image]{1} {2}";
            this.gvGIA.GroupRowHeight = 16;
            this.gvGIA.GroupSummary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", this.bandedGridColumn7, "")});
            this.gvGIA.Name = "gvGIA";
            this.gvGIA.OptionsBehavior.AutoExpandAllGroups = true;
            this.gvGIA.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvGIA.OptionsDetail.ShowDetailTabs = false;
            this.gvGIA.OptionsNavigation.EnterMoveNextColumn = true;
            this.gvGIA.OptionsPrint.AutoWidth = false;
            this.gvGIA.OptionsPrint.ExpandAllDetails = true;
            this.gvGIA.OptionsPrint.PrintDetails = true;
            this.gvGIA.OptionsPrint.PrintGroupFooter = false;
            this.gvGIA.OptionsPrint.PrintHeader = false;
            this.gvGIA.OptionsPrint.ShowPrintExportProgress = false;
            this.gvGIA.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gvGIA.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvGIA.OptionsSelection.MultiSelect = true;
            this.gvGIA.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvGIA.OptionsView.ColumnAutoWidth = false;
            this.gvGIA.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden;
            this.gvGIA.OptionsView.ShowColumnHeaders = false;
            this.gvGIA.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvGIA.OptionsView.ShowGroupPanel = false;
            this.gvGIA.RowHeight = 16;
            this.gvGIA.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.bandedGridColumn12, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvGIA.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always;
            this.gvGIA.RowCellStyle += new DevExpress.XtraGrid.Views.Grid.RowCellStyleEventHandler(this.gvGIA_RowCellStyle);
            this.gvGIA.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvGIA_ShowingEditor);
            this.gvGIA.ShownEditor += new System.EventHandler(this.gvPractices_ShownEditor);
            this.gvGIA.CellValueChanged += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvGIA_CellValueChanged);
            this.gvGIA.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvGIA_CellValueChanging);
            this.gvGIA.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvPractices_CustomColumnDisplayText);
            this.gvGIA.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvPractices_ValidatingEditor);
            // 
            // gridBandHoursGIA
            // 
            this.gridBandHoursGIA.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand2,
            this.gridBand3,
            this.gridBand4,
            this.gridBand5,
            this.gridBand11,
            this.gridBand6});
            this.gridBandHoursGIA.Name = "gridBandHoursGIA";
            this.gridBandHoursGIA.VisibleIndex = 0;
            this.gridBandHoursGIA.Width = 476;
            // 
            // gridBand2
            // 
            this.gridBand2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand2.Caption = "Вид";
            this.gridBand2.Columns.Add(this.bandedGridColumn2);
            this.gridBand2.Columns.Add(this.bandedGridColumn7);
            this.gridBand2.Name = "gridBand2";
            this.gridBand2.OptionsBand.FixedWidth = true;
            this.gridBand2.VisibleIndex = 0;
            this.gridBand2.Width = 331;
            // 
            // bandedGridColumn2
            // 
            this.bandedGridColumn2.Caption = "Select";
            this.bandedGridColumn2.FieldName = "Sel";
            this.bandedGridColumn2.Name = "bandedGridColumn2";
            this.bandedGridColumn2.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.bandedGridColumn2.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn2.Visible = true;
            this.bandedGridColumn2.Width = 20;
            // 
            // bandedGridColumn7
            // 
            this.bandedGridColumn7.AppearanceCell.Options.UseTextOptions = true;
            this.bandedGridColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.bandedGridColumn7.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.bandedGridColumn7.Caption = "Вид";
            this.bandedGridColumn7.FieldName = "Наименование";
            this.bandedGridColumn7.Name = "bandedGridColumn7";
            this.bandedGridColumn7.OptionsColumn.AllowEdit = false;
            this.bandedGridColumn7.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.bandedGridColumn7.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn7.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", ""),
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "План", "")});
            this.bandedGridColumn7.Visible = true;
            this.bandedGridColumn7.Width = 290;
            // 
            // gridBand3
            // 
            this.gridBand3.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand3.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBand3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBand3.Caption = "Норматив";
            this.gridBand3.Columns.Add(this.bandedGridColumn8);
            this.gridBand3.Name = "gridBand3";
            this.gridBand3.OptionsBand.FixedWidth = true;
            this.gridBand3.VisibleIndex = 1;
            this.gridBand3.Width = 65;
            // 
            // bandedGridColumn8
            // 
            this.bandedGridColumn8.AppearanceCell.Options.UseTextOptions = true;
            this.bandedGridColumn8.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandedGridColumn8.Caption = "НаСтудента";
            this.bandedGridColumn8.FieldName = "НаСтудента";
            this.bandedGridColumn8.Name = "bandedGridColumn8";
            this.bandedGridColumn8.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.bandedGridColumn8.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn8.Visible = true;
            this.bandedGridColumn8.Width = 65;
            // 
            // gridBand4
            // 
            this.gridBand4.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand4.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBand4.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBand4.Caption = "на студента в неделю";
            this.gridBand4.Columns.Add(this.bandedGridColumn9);
            this.gridBand4.Name = "gridBand4";
            this.gridBand4.OptionsBand.FixedWidth = true;
            this.gridBand4.RowCount = 2;
            this.gridBand4.Visible = false;
            this.gridBand4.VisibleIndex = -1;
            this.gridBand4.Width = 65;
            // 
            // bandedGridColumn9
            // 
            this.bandedGridColumn9.AppearanceCell.Options.UseTextOptions = true;
            this.bandedGridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandedGridColumn9.Caption = "НаСтудентаВНед";
            this.bandedGridColumn9.FieldName = "НаСтудентаВНед";
            this.bandedGridColumn9.Name = "bandedGridColumn9";
            this.bandedGridColumn9.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.bandedGridColumn9.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn9.Visible = true;
            this.bandedGridColumn9.Width = 65;
            // 
            // gridBand5
            // 
            this.gridBand5.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand5.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBand5.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBand5.Caption = "на подгруппу";
            this.gridBand5.Columns.Add(this.bandedGridColumn10);
            this.gridBand5.Name = "gridBand5";
            this.gridBand5.OptionsBand.FixedWidth = true;
            this.gridBand5.RowCount = 2;
            this.gridBand5.Visible = false;
            this.gridBand5.VisibleIndex = -1;
            this.gridBand5.Width = 65;
            // 
            // bandedGridColumn10
            // 
            this.bandedGridColumn10.AppearanceCell.Options.UseTextOptions = true;
            this.bandedGridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandedGridColumn10.Caption = "НаПодгруппу";
            this.bandedGridColumn10.FieldName = "НаПодгруппу";
            this.bandedGridColumn10.Name = "bandedGridColumn10";
            this.bandedGridColumn10.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.bandedGridColumn10.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn10.Visible = true;
            this.bandedGridColumn10.Width = 65;
            // 
            // gridBand11
            // 
            this.gridBand11.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand11.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand11.Caption = "Количество";
            this.gridBand11.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand10,
            this.gridBand12,
            this.gridBand13});
            this.gridBand11.Name = "gridBand11";
            this.gridBand11.VisibleIndex = 2;
            this.gridBand11.Width = 80;
            // 
            // gridBand10
            // 
            this.gridBand10.Columns.Add(this.bandedGridColumn14);
            this.gridBand10.Name = "gridBand10";
            this.gridBand10.Visible = false;
            this.gridBand10.VisibleIndex = -1;
            this.gridBand10.Width = 30;
            // 
            // bandedGridColumn14
            // 
            this.bandedGridColumn14.Caption = "CntSel";
            this.bandedGridColumn14.FieldName = "CntSel";
            this.bandedGridColumn14.Name = "bandedGridColumn14";
            this.bandedGridColumn14.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.bandedGridColumn14.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn14.Visible = true;
            this.bandedGridColumn14.Width = 30;
            // 
            // gridBand12
            // 
            this.gridBand12.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand12.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand12.Caption = "Min";
            this.gridBand12.Columns.Add(this.bandedGridColumn15);
            this.gridBand12.Name = "gridBand12";
            this.gridBand12.VisibleIndex = 0;
            this.gridBand12.Width = 40;
            // 
            // bandedGridColumn15
            // 
            this.bandedGridColumn15.Caption = "Min";
            this.bandedGridColumn15.ColumnEdit = this.repositoryItemSpinEdit1;
            this.bandedGridColumn15.FieldName = "Min";
            this.bandedGridColumn15.Name = "bandedGridColumn15";
            this.bandedGridColumn15.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn15.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow;
            this.bandedGridColumn15.Visible = true;
            this.bandedGridColumn15.Width = 40;
            // 
            // repositoryItemSpinEdit1
            // 
            this.repositoryItemSpinEdit1.AutoHeight = false;
            this.repositoryItemSpinEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemSpinEdit1.IsFloatValue = false;
            this.repositoryItemSpinEdit1.Mask.EditMask = "N00";
            this.repositoryItemSpinEdit1.MaxValue = new decimal(new int[] {
            10,
            0,
            0,
            0});
            this.repositoryItemSpinEdit1.Name = "repositoryItemSpinEdit1";
            // 
            // gridBand13
            // 
            this.gridBand13.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand13.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand13.Caption = "Max";
            this.gridBand13.Columns.Add(this.bandedGridColumn16);
            this.gridBand13.Name = "gridBand13";
            this.gridBand13.VisibleIndex = 1;
            this.gridBand13.Width = 40;
            // 
            // bandedGridColumn16
            // 
            this.bandedGridColumn16.Caption = "Max";
            this.bandedGridColumn16.ColumnEdit = this.repositoryItemSpinEdit1;
            this.bandedGridColumn16.FieldName = "Max";
            this.bandedGridColumn16.Name = "bandedGridColumn16";
            this.bandedGridColumn16.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn16.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow;
            this.bandedGridColumn16.Visible = true;
            this.bandedGridColumn16.Width = 40;
            // 
            // gridBand6
            // 
            this.gridBand6.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand6.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBand6.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBand6.Caption = "на подгруппу в неделю";
            this.gridBand6.Columns.Add(this.bandedGridColumn11);
            this.gridBand6.Name = "gridBand6";
            this.gridBand6.OptionsBand.FixedWidth = true;
            this.gridBand6.RowCount = 3;
            this.gridBand6.Visible = false;
            this.gridBand6.VisibleIndex = -1;
            this.gridBand6.Width = 65;
            // 
            // bandedGridColumn11
            // 
            this.bandedGridColumn11.AppearanceCell.Options.UseTextOptions = true;
            this.bandedGridColumn11.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandedGridColumn11.Caption = "НаПодгруппуВНед";
            this.bandedGridColumn11.FieldName = "НаПодгруппуВНед";
            this.bandedGridColumn11.Name = "bandedGridColumn11";
            this.bandedGridColumn11.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.bandedGridColumn11.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn11.Visible = true;
            this.bandedGridColumn11.Width = 65;
            // 
            // gridBand7
            // 
            this.gridBand7.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gridBand7.AppearanceHeader.Options.UseFont = true;
            this.gridBand7.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand7.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.gridBand7.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBand7.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBand7.Caption = "Трудоемкость";
            this.gridBand7.Name = "gridBand7";
            this.gridBand7.OptionsBand.FixedWidth = true;
            this.gridBand7.Visible = false;
            this.gridBand7.VisibleIndex = -1;
            this.gridBand7.Width = 50;
            // 
            // gridBand8
            // 
            this.gridBand8.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand8.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand8.Caption = "Период практики";
            this.gridBand8.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand9});
            this.gridBand8.Name = "gridBand8";
            this.gridBand8.Visible = false;
            this.gridBand8.VisibleIndex = -1;
            this.gridBand8.Width = 170;
            // 
            // gridBand9
            // 
            this.gridBand9.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand9.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBand9.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBand9.Caption = "Дата начала";
            this.gridBand9.Name = "gridBand9";
            this.gridBand9.OptionsBand.FixedWidth = true;
            this.gridBand9.VisibleIndex = 0;
            this.gridBand9.Width = 85;
            // 
            // bandedGridColumn13
            // 
            this.bandedGridColumn13.Caption = "ID";
            this.bandedGridColumn13.FieldName = "ID";
            this.bandedGridColumn13.Name = "bandedGridColumn13";
            this.bandedGridColumn13.Visible = true;
            // 
            // bandedGridColumn12
            // 
            this.bandedGridColumn12.Caption = "Тип";
            this.bandedGridColumn12.FieldName = "Тип";
            this.bandedGridColumn12.Name = "bandedGridColumn12";
            this.bandedGridColumn12.Visible = true;
            // 
            // pGIA_KafRule
            // 
            this.pGIA_KafRule.Controls.Add(this.rbGIAKafFromPlan);
            this.pGIA_KafRule.Controls.Add(this.rbGIAKafFromTitle);
            this.pGIA_KafRule.Controls.Add(this.label2);
            this.pGIA_KafRule.Location = new System.Drawing.Point(6, 350);
            this.pGIA_KafRule.Name = "pGIA_KafRule";
            this.pGIA_KafRule.Size = new System.Drawing.Size(521, 44);
            this.pGIA_KafRule.TabIndex = 60;
            // 
            // rbGIAKafFromPlan
            // 
            this.rbGIAKafFromPlan.AutoSize = true;
            this.rbGIAKafFromPlan.Location = new System.Drawing.Point(353, 22);
            this.rbGIAKafFromPlan.Name = "rbGIAKafFromPlan";
            this.rbGIAKafFromPlan.Size = new System.Drawing.Size(118, 17);
            this.rbGIAKafFromPlan.TabIndex = 61;
            this.rbGIAKafFromPlan.Text = "кафедру из Плана";
            this.toolTip1.SetToolTip(this.rbGIAKafFromPlan, "использовать кафедру, за которой закреплен объект ГИА");
            this.rbGIAKafFromPlan.UseVisualStyleBackColor = true;
            // 
            // rbGIAKafFromTitle
            // 
            this.rbGIAKafFromTitle.AutoSize = true;
            this.rbGIAKafFromTitle.Checked = true;
            this.rbGIAKafFromTitle.Location = new System.Drawing.Point(353, 3);
            this.rbGIAKafFromTitle.Name = "rbGIAKafFromTitle";
            this.rbGIAKafFromTitle.Size = new System.Drawing.Size(123, 17);
            this.rbGIAKafFromTitle.TabIndex = 60;
            this.rbGIAKafFromTitle.TabStop = true;
            this.rbGIAKafFromTitle.Text = "кафедру из Титула";
            this.rbGIAKafFromTitle.UseVisualStyleBackColor = true;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(3, 13);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(331, 13);
            this.label2.TabIndex = 59;
            this.label2.Text = "При переносе кафедры или добавлении записей использовать:";
            // 
            // tKP
            // 
            this.tKP.Controls.Add(this.tableLayoutPanel3);
            this.tKP.Location = new System.Drawing.Point(4, 22);
            this.tKP.Name = "tKP";
            this.tKP.Size = new System.Drawing.Size(533, 400);
            this.tKP.TabIndex = 3;
            this.tKP.Text = "Курсовые и Спец";
            this.tKP.UseVisualStyleBackColor = true;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.ColumnCount = 1;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.Controls.Add(this.gbKPMove, 0, 2);
            this.tableLayoutPanel3.Controls.Add(this.chkNoDataKP, 0, 0);
            this.tableLayoutPanel3.Controls.Add(this.gbKP, 0, 1);
            this.tableLayoutPanel3.Controls.Add(this.chkContingentSpec, 0, 3);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.Padding = new System.Windows.Forms.Padding(3);
            this.tableLayoutPanel3.RowCount = 5;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 2F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(533, 400);
            this.tableLayoutPanel3.TabIndex = 0;
            // 
            // gbKPMove
            // 
            this.gbKPMove.Controls.Add(this.rbKPIgnoreIfExist);
            this.gbKPMove.Controls.Add(this.rbKPDelIfExist);
            this.gbKPMove.Controls.Add(this.label1);
            this.gbKPMove.Controls.Add(this.chkMoveKafAndCont);
            this.gbKPMove.Location = new System.Drawing.Point(6, 130);
            this.gbKPMove.Name = "gbKPMove";
            this.gbKPMove.Size = new System.Drawing.Size(516, 63);
            this.gbKPMove.TabIndex = 12;
            this.gbKPMove.TabStop = false;
            // 
            // rbKPIgnoreIfExist
            // 
            this.rbKPIgnoreIfExist.AutoSize = true;
            this.rbKPIgnoreIfExist.Location = new System.Drawing.Point(386, 36);
            this.rbKPIgnoreIfExist.Name = "rbKPIgnoreIfExist";
            this.rbKPIgnoreIfExist.Size = new System.Drawing.Size(127, 17);
            this.rbKPIgnoreIfExist.TabIndex = 7;
            this.rbKPIgnoreIfExist.Text = "Оставлять как есть";
            this.rbKPIgnoreIfExist.UseVisualStyleBackColor = true;
            // 
            // rbKPDelIfExist
            // 
            this.rbKPDelIfExist.AutoSize = true;
            this.rbKPDelIfExist.Checked = true;
            this.rbKPDelIfExist.Location = new System.Drawing.Point(308, 36);
            this.rbKPDelIfExist.Name = "rbKPDelIfExist";
            this.rbKPDelIfExist.Size = new System.Drawing.Size(69, 17);
            this.rbKPDelIfExist.TabIndex = 6;
            this.rbKPDelIfExist.TabStop = true;
            this.rbKPDelIfExist.Text = "Удалять";
            this.rbKPDelIfExist.UseVisualStyleBackColor = true;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(5, 38);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(297, 13);
            this.label1.TabIndex = 5;
            this.label1.Text = "Существующие данные по распределению контингента";
            // 
            // chkMoveKafAndCont
            // 
            this.chkMoveKafAndCont.AutoSize = true;
            this.chkMoveKafAndCont.Location = new System.Drawing.Point(6, 14);
            this.chkMoveKafAndCont.Name = "chkMoveKafAndCont";
            this.chkMoveKafAndCont.Size = new System.Drawing.Size(358, 17);
            this.chkMoveKafAndCont.TabIndex = 4;
            this.chkMoveKafAndCont.Text = "Переносить кафедру и \"общий\" контингент из плана в Курсовые";
            this.chkMoveKafAndCont.UseVisualStyleBackColor = true;
            // 
            // chkNoDataKP
            // 
            this.chkNoDataKP.AutoSize = true;
            this.chkNoDataKP.Location = new System.Drawing.Point(6, 6);
            this.chkNoDataKP.Name = "chkNoDataKP";
            this.chkNoDataKP.Size = new System.Drawing.Size(297, 17);
            this.chkNoDataKP.TabIndex = 9;
            this.chkNoDataKP.Text = "Не допускать заполнение информации для курсовых";
            this.chkNoDataKP.UseVisualStyleBackColor = true;
            this.chkNoDataKP.CheckedChanged += new System.EventHandler(this.chkNoDataKP_CheckedChanged);
            // 
            // gbKP
            // 
            this.gbKP.Controls.Add(this.chkContingentKP);
            this.gbKP.Controls.Add(this.chkMaxStudKafKP);
            this.gbKP.Controls.Add(this.numMaxStudKafKP);
            this.gbKP.Controls.Add(this.chkEqualsKafKP);
            this.gbKP.Controls.Add(this.chkNotDistrKP);
            this.gbKP.Location = new System.Drawing.Point(6, 29);
            this.gbKP.Name = "gbKP";
            this.gbKP.Size = new System.Drawing.Size(516, 95);
            this.gbKP.TabIndex = 10;
            this.gbKP.TabStop = false;
            this.gbKP.Text = "Проверять";
            // 
            // chkContingentKP
            // 
            this.chkContingentKP.AutoSize = true;
            this.chkContingentKP.Location = new System.Drawing.Point(6, 20);
            this.chkContingentKP.Name = "chkContingentKP";
            this.chkContingentKP.Size = new System.Drawing.Size(386, 17);
            this.chkContingentKP.TabIndex = 4;
            this.chkContingentKP.Text = "Соответствие \"общего\" контингента в курсовых контингенту в плане";
            this.chkContingentKP.UseVisualStyleBackColor = true;
            // 
            // chkMaxStudKafKP
            // 
            this.chkMaxStudKafKP.AutoSize = true;
            this.chkMaxStudKafKP.Location = new System.Drawing.Point(6, 43);
            this.chkMaxStudKafKP.Name = "chkMaxStudKafKP";
            this.chkMaxStudKafKP.Size = new System.Drawing.Size(296, 17);
            this.chkMaxStudKafKP.TabIndex = 5;
            this.chkMaxStudKafKP.Text = "Максимальное число обучающихся на одну кафедру";
            this.chkMaxStudKafKP.UseVisualStyleBackColor = true;
            // 
            // numMaxStudKafKP
            // 
            this.numMaxStudKafKP.Location = new System.Drawing.Point(308, 42);
            this.numMaxStudKafKP.Maximum = new decimal(new int[] {
            50,
            0,
            0,
            0});
            this.numMaxStudKafKP.Name = "numMaxStudKafKP";
            this.numMaxStudKafKP.Size = new System.Drawing.Size(36, 21);
            this.numMaxStudKafKP.TabIndex = 6;
            this.numMaxStudKafKP.Value = new decimal(new int[] {
            25,
            0,
            0,
            0});
            // 
            // chkEqualsKafKP
            // 
            this.chkEqualsKafKP.AutoSize = true;
            this.chkEqualsKafKP.Location = new System.Drawing.Point(6, 66);
            this.chkEqualsKafKP.Name = "chkEqualsKafKP";
            this.chkEqualsKafKP.Size = new System.Drawing.Size(289, 17);
            this.chkEqualsKafKP.TabIndex = 8;
            this.chkEqualsKafKP.Text = "Соответствие кафедры в плане и в распределении";
            this.chkEqualsKafKP.UseVisualStyleBackColor = true;
            // 
            // chkNotDistrKP
            // 
            this.chkNotDistrKP.AutoSize = true;
            this.chkNotDistrKP.Location = new System.Drawing.Point(6, 82);
            this.chkNotDistrKP.Name = "chkNotDistrKP";
            this.chkNotDistrKP.Size = new System.Drawing.Size(359, 17);
            this.chkNotDistrKP.TabIndex = 7;
            this.chkNotDistrKP.Text = "Не допускать деление обучающихся по кафедрам для курсовых";
            this.chkNotDistrKP.UseVisualStyleBackColor = true;
            this.chkNotDistrKP.Visible = false;
            // 
            // chkContingentSpec
            // 
            this.chkContingentSpec.AutoSize = true;
            this.chkContingentSpec.Location = new System.Drawing.Point(6, 199);
            this.chkContingentSpec.Name = "chkContingentSpec";
            this.chkContingentSpec.Size = new System.Drawing.Size(455, 17);
            this.chkContingentSpec.TabIndex = 13;
            this.chkContingentSpec.Text = "Соответствие \"общего\" контингента на спец.формы контроля контингенту в плане";
            this.chkContingentSpec.UseVisualStyleBackColor = true;
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bbiStart,
            this.bbiSaveSett,
            this.bbiLoadSett,
            this.barProgress});
            this.barManager1.MaxItemId = 5;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.progressBar});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiStart, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiSaveSett, true),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiLoadSett),
            new DevExpress.XtraBars.LinkPersistInfo(this.barProgress)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // bbiStart
            // 
            this.bbiStart.Caption = "Проверить";
            this.bbiStart.Id = 0;
            this.bbiStart.ImageOptions.Image = global::DRANOLOR.Properties.Resources.navigate_right;
            this.bbiStart.Name = "bbiStart";
            this.bbiStart.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiStart_ItemClick);
            // 
            // bbiSaveSett
            // 
            this.bbiSaveSett.Caption = "Сохранить настройки";
            this.bbiSaveSett.Id = 1;
            this.bbiSaveSett.ImageOptions.Image = global::DRANOLOR.Properties.Resources.disk;
            this.bbiSaveSett.Name = "bbiSaveSett";
            this.bbiSaveSett.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSaveSett_ItemClick);
            // 
            // bbiLoadSett
            // 
            this.bbiLoadSett.Caption = "Загрузить настройки";
            this.bbiLoadSett.Id = 2;
            this.bbiLoadSett.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.bbiLoadSett.Name = "bbiLoadSett";
            this.bbiLoadSett.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiLoadSett_ItemClick);
            // 
            // barProgress
            // 
            this.barProgress.Caption = "barEditItem1";
            this.barProgress.Edit = this.progressBar;
            this.barProgress.EditWidth = 380;
            this.barProgress.Id = 4;
            this.barProgress.Name = "barProgress";
            // 
            // progressBar
            // 
            this.progressBar.Name = "progressBar";
            this.progressBar.PercentView = false;
            this.progressBar.ShowTitle = true;
            this.progressBar.Step = 1;
            this.progressBar.CustomDisplayText += new DevExpress.XtraEditors.Controls.CustomDisplayTextEventHandler(this.progressBar_CustomDisplayText);
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(541, 31);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 457);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(541, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 31);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 426);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(541, 31);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 426);
            // 
            // dlgCheckContingent
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(541, 457);
            this.Controls.Add(this.tabControl1);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(557, 5000);
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(557, 496);
            this.Name = "dlgCheckContingent";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Параметры проверки";
            this.tabControl1.ResumeLayout(false);
            this.tGeneral.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.pMaxStInGr.ResumeLayout(false);
            this.pMaxStInGr.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numMaxStudInGr)).EndInit();
            this.gbContEquals.ResumeLayout(false);
            this.gbContEquals.PerformLayout();
            this.tPractice.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcPractices)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPractices)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditDays)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditVidPr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemPictureEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKafNum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeDName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView2)).EndInit();
            this.tGIA.ResumeLayout(false);
            this.tableLayoutPanel4.ResumeLayout(false);
            this.tableLayoutPanel4.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcGIA)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvGIA)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSpinEdit1)).EndInit();
            this.pGIA_KafRule.ResumeLayout(false);
            this.pGIA_KafRule.PerformLayout();
            this.tKP.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.tableLayoutPanel3.PerformLayout();
            this.gbKPMove.ResumeLayout(false);
            this.gbKPMove.PerformLayout();
            this.gbKP.ResumeLayout(false);
            this.gbKP.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numMaxStudKafKP)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.progressBar)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
