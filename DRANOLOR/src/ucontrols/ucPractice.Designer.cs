namespace DRANOLOR.ucontrols
{
    partial class ucPractice
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucPractice));
            DevExpress.XtraGrid.GridLevelNode gridLevelNode1 = new DevExpress.XtraGrid.GridLevelNode();
            DevExpress.XtraGrid.GridGroupSummaryItem gridGroupSummaryItem1 = new DevExpress.XtraGrid.GridGroupSummaryItem();
            DevExpress.XtraGrid.GridGroupSummaryItem gridGroupSummaryItem2 = new DevExpress.XtraGrid.GridGroupSummaryItem();
            DevExpress.XtraGrid.GridGroupSummaryItem gridGroupSummaryItem3 = new DevExpress.XtraGrid.GridGroupSummaryItem();
            DevExpress.XtraGrid.GridGroupSummaryItem gridGroupSummaryItem4 = new DevExpress.XtraGrid.GridGroupSummaryItem();
            this.gvPrDistr = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn28 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn74 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn29 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn6 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn30 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn31 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.rimeDName = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.GridColumn32 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditKafNum = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.GridColumn33 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.GridColumn34 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn35 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEditDays = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.GridColumn36 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn37 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn38 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn39 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn40 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn41 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn42 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemPictureEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit();
            this.gcPractices = new DevExpress.XtraGrid.GridControl();
            this.gvPractices = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.gridBandName = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clNamePr = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.rimeName = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.gridBandC = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridColumn10 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandIm = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridColumn11 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandKaf = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridColumn12 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandIsSum = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn1 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridColumn9 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.RepositoryItemLookUpEditVidPr = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.gridBandP = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridColumn14 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn2 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandStud = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridColumn13 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandHours = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBandOnStud = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn3 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnStudInW = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn4 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnGroup = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn5 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandOnGroupInW = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn6 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandT = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn7 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.bandPrDate = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandPrBegin = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn10 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.bandPrEnd = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn9 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBandDel = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.DeleteCol = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridColumn5 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.ClPrIndex = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn8 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridColumn7 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
            this.MainBars = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.barStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            this.subView = new DevExpress.XtraBars.BarSubItem();
            this.editDiffPr = new DevExpress.XtraBars.BarEditItem();
            this.chkShowDiffPr = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.editShowDatePr = new DevExpress.XtraBars.BarEditItem();
            this.chkShowDatePr = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.editShowTrud = new DevExpress.XtraBars.BarEditItem();
            this.chkShowTrudoem = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.ucLockScreen1 = new DRANOLOR.ucontrols.ucLockScreen();
            ((System.ComponentModel.ISupportInitialize)(this.gvPrDistr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeDName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKafNum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditDays)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemPictureEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcPractices)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPractices)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditVidPr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainBars)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkShowDiffPr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkShowDatePr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkShowTrudoem)).BeginInit();
            this.SuspendLayout();
            // 
            // gvPrDistr
            // 
            this.gvPrDistr.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvPrDistr.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvPrDistr.Appearance.Row.Options.UseTextOptions = true;
            this.gvPrDistr.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvPrDistr.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvPrDistr.Appearance.VertLine.Options.UseBackColor = true;
            this.gvPrDistr.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gvPrDistr.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gvPrDistr.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvPrDistr.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvPrDistr.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvPrDistr.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvPrDistr.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn28,
            this.GridColumn74,
            this.GridColumn29,
            this.GridColumn6,
            this.GridColumn30,
            this.GridColumn31,
            this.GridColumn32,
            this.GridColumn33,
            this.GridColumn34,
            this.GridColumn35,
            this.GridColumn36,
            this.GridColumn37,
            this.GridColumn38,
            this.GridColumn39,
            this.GridColumn40,
            this.GridColumn41,
            this.gridColumn2,
            this.gridColumn1,
            this.GridColumn42});
            this.gvPrDistr.GridControl = this.gcPractices;
            this.gvPrDistr.Images = this.ImageList1;
            this.gvPrDistr.Name = "gvPrDistr";
            this.gvPrDistr.OptionsPrint.AutoWidth = false;
            this.gvPrDistr.OptionsPrint.PrintFooter = false;
            this.gvPrDistr.OptionsPrint.PrintGroupFooter = false;
            this.gvPrDistr.OptionsPrint.PrintHeader = false;
            this.gvPrDistr.OptionsView.ColumnAutoWidth = false;
            this.gvPrDistr.OptionsView.RowAutoHeight = true;
            this.gvPrDistr.OptionsView.ShowColumnHeaders = false;
            this.gvPrDistr.OptionsView.ShowGroupPanel = false;
            this.gvPrDistr.OptionsView.ShowIndicator = false;
            this.gvPrDistr.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn29, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvPrDistr.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvPrDistr_CustomDrawCell);
            this.gvPrDistr.RowCellStyle += new DevExpress.XtraGrid.Views.Grid.RowCellStyleEventHandler(this.gvPrDistr_RowCellStyle);
            this.gvPrDistr.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvPrDistr_ShowingEditor);
            this.gvPrDistr.ShownEditor += new System.EventHandler(this.gvPrDistr_ShownEditor);
            this.gvPrDistr.CellValueChanged += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvPrDistr_CellValueChanged);
            this.gvPrDistr.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvPrDistr_CellValueChanging);
            this.gvPrDistr.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvPrDistr_CustomColumnDisplayText);
            this.gvPrDistr.Click += new System.EventHandler(this.gvPrDistr_Click);
            this.gvPrDistr.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvPractices_ValidatingEditor);
            // 
            // GridColumn28
            // 
            this.GridColumn28.Caption = "Код";
            this.GridColumn28.FieldName = "Код";
            this.GridColumn28.Name = "GridColumn28";
            // 
            // GridColumn74
            // 
            this.GridColumn74.Caption = "Индекс";
            this.GridColumn74.Name = "GridColumn74";
            this.GridColumn74.Width = 30;
            // 
            // GridColumn29
            // 
            this.GridColumn29.Caption = "GridColumn29";
            this.GridColumn29.Name = "GridColumn29";
            this.GridColumn29.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.GridColumn29.UnboundExpression = "Abs([Код])";
            // 
            // GridColumn6
            // 
            this.GridColumn6.Caption = "GridColumn6";
            this.GridColumn6.FieldName = "КодПланыНовыеЧасы";
            this.GridColumn6.Name = "GridColumn6";
            // 
            // GridColumn30
            // 
            this.GridColumn30.Caption = "GridColumn30";
            this.GridColumn30.FieldName = "КодОбъекта";
            this.GridColumn30.Name = "GridColumn30";
            // 
            // GridColumn31
            // 
            this.GridColumn31.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn31.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.GridColumn31.Caption = "Наименование";
            this.GridColumn31.ColumnEdit = this.rimeDName;
            this.GridColumn31.FieldName = "Наименование";
            this.GridColumn31.Name = "GridColumn31";
            this.GridColumn31.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.GridColumn31.OptionsColumn.FixedWidth = true;
            this.GridColumn31.Visible = true;
            this.GridColumn31.VisibleIndex = 0;
            // 
            // rimeDName
            // 
            this.rimeDName.Name = "rimeDName";
            // 
            // GridColumn32
            // 
            this.GridColumn32.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn32.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn32.Caption = "GridColumn32";
            this.GridColumn32.ColumnEdit = this.RepositoryItemLookUpEditKafNum;
            this.GridColumn32.FieldName = "КодКафедры";
            this.GridColumn32.Name = "GridColumn32";
            this.GridColumn32.OptionsColumn.FixedWidth = true;
            this.GridColumn32.Visible = true;
            this.GridColumn32.VisibleIndex = 1;
            this.GridColumn32.Width = 60;
            // 
            // RepositoryItemLookUpEditKafNum
            // 
            this.RepositoryItemLookUpEditKafNum.AutoHeight = false;
            this.RepositoryItemLookUpEditKafNum.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEditKafNum.Name = "RepositoryItemLookUpEditKafNum";
            // 
            // GridColumn33
            // 
            this.GridColumn33.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn33.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn33.Caption = "GridColumn33";
            this.GridColumn33.ColumnEdit = this.RepositoryItemCheckEdit1;
            this.GridColumn33.FieldName = "Суммировать";
            this.GridColumn33.Name = "GridColumn33";
            this.GridColumn33.OptionsColumn.FixedWidth = true;
            this.GridColumn33.Visible = true;
            this.GridColumn33.VisibleIndex = 2;
            // 
            // RepositoryItemCheckEdit1
            // 
            this.RepositoryItemCheckEdit1.AutoHeight = false;
            this.RepositoryItemCheckEdit1.DisplayValueChecked = "+";
            this.RepositoryItemCheckEdit1.DisplayValueUnchecked = "-";
            this.RepositoryItemCheckEdit1.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value;
            this.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1";
            // 
            // GridColumn34
            // 
            this.GridColumn34.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn34.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn34.Caption = "GridColumn34";
            this.GridColumn34.FieldName = "Недель";
            this.GridColumn34.Name = "GridColumn34";
            this.GridColumn34.OptionsColumn.FixedWidth = true;
            this.GridColumn34.Visible = true;
            this.GridColumn34.VisibleIndex = 3;
            // 
            // GridColumn35
            // 
            this.GridColumn35.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn35.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn35.Caption = "GridColumn35";
            this.GridColumn35.ColumnEdit = this.RepositoryItemLookUpEditDays;
            this.GridColumn35.FieldName = "Дней";
            this.GridColumn35.Name = "GridColumn35";
            this.GridColumn35.OptionsColumn.FixedWidth = true;
            this.GridColumn35.Visible = true;
            this.GridColumn35.VisibleIndex = 4;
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
            // GridColumn36
            // 
            this.GridColumn36.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn36.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn36.Caption = "GridColumn36";
            this.GridColumn36.FieldName = "КоличествоСтудентов";
            this.GridColumn36.Name = "GridColumn36";
            this.GridColumn36.OptionsColumn.FixedWidth = true;
            this.GridColumn36.Visible = true;
            this.GridColumn36.VisibleIndex = 5;
            // 
            // GridColumn37
            // 
            this.GridColumn37.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn37.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn37.Caption = "GridColumn37";
            this.GridColumn37.FieldName = "НормативНаСтуд";
            this.GridColumn37.Name = "GridColumn37";
            this.GridColumn37.OptionsColumn.FixedWidth = true;
            this.GridColumn37.Visible = true;
            this.GridColumn37.VisibleIndex = 6;
            // 
            // GridColumn38
            // 
            this.GridColumn38.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn38.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn38.Caption = "GridColumn38";
            this.GridColumn38.FieldName = "НормативНаСтудВНед";
            this.GridColumn38.Name = "GridColumn38";
            this.GridColumn38.OptionsColumn.FixedWidth = true;
            this.GridColumn38.Visible = true;
            this.GridColumn38.VisibleIndex = 7;
            // 
            // GridColumn39
            // 
            this.GridColumn39.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn39.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn39.Caption = "GridColumn39";
            this.GridColumn39.FieldName = "НормативНаПодгр";
            this.GridColumn39.Name = "GridColumn39";
            this.GridColumn39.OptionsColumn.FixedWidth = true;
            this.GridColumn39.Visible = true;
            this.GridColumn39.VisibleIndex = 8;
            // 
            // GridColumn40
            // 
            this.GridColumn40.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn40.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn40.Caption = "GridColumn40";
            this.GridColumn40.FieldName = "НормативНаПодгрВНед";
            this.GridColumn40.Name = "GridColumn40";
            this.GridColumn40.OptionsColumn.FixedWidth = true;
            this.GridColumn40.Visible = true;
            this.GridColumn40.VisibleIndex = 9;
            // 
            // GridColumn41
            // 
            this.GridColumn41.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn41.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn41.Caption = "GridColumn41";
            this.GridColumn41.FieldName = "Трудоемкость";
            this.GridColumn41.Name = "GridColumn41";
            this.GridColumn41.OptionsColumn.AllowEdit = false;
            this.GridColumn41.OptionsColumn.FixedWidth = true;
            this.GridColumn41.Width = 60;
            // 
            // gridColumn2
            // 
            this.gridColumn2.Caption = "gridColumn2";
            this.gridColumn2.FieldName = "ДатаНачалаПрактики";
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.OptionsColumn.FixedWidth = true;
            // 
            // gridColumn1
            // 
            this.gridColumn1.Caption = "gridColumn1";
            this.gridColumn1.FieldName = "ДатаОкончанияПрактики";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.OptionsColumn.FixedWidth = true;
            // 
            // GridColumn42
            // 
            this.GridColumn42.Caption = "GridColumn42";
            this.GridColumn42.ColumnEdit = this.RepositoryItemPictureEdit1;
            this.GridColumn42.FieldName = "Delete";
            this.GridColumn42.Name = "GridColumn42";
            this.GridColumn42.OptionsColumn.AllowEdit = false;
            this.GridColumn42.Visible = true;
            this.GridColumn42.VisibleIndex = 10;
            this.GridColumn42.Width = 22;
            // 
            // RepositoryItemPictureEdit1
            // 
            this.RepositoryItemPictureEdit1.InitialImageOptions.Image = ((System.Drawing.Image)(resources.GetObject("RepositoryItemPictureEdit1.InitialImageOptions.Image")));
            this.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1";
            // 
            // gcPractices
            // 
            this.gcPractices.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcPractices.EmbeddedNavigator.MaximumSize = new System.Drawing.Size(1051, 100);
            gridLevelNode1.LevelTemplate = this.gvPrDistr;
            gridLevelNode1.RelationName = "FK_ПланыРазбиения_ПланыНовыеЧасы";
            this.gcPractices.LevelTree.Nodes.AddRange(new DevExpress.XtraGrid.GridLevelNode[] {
            gridLevelNode1});
            this.gcPractices.Location = new System.Drawing.Point(0, 0);
            this.gcPractices.LookAndFeel.UseDefaultLookAndFeel = false;
            this.gcPractices.MainView = this.gvPractices;
            this.gcPractices.MinimumSize = new System.Drawing.Size(950, 200);
            this.gcPractices.Name = "gcPractices";
            this.gcPractices.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemLookUpEditDays,
            this.rimeName,
            this.RepositoryItemCheckEdit1,
            this.RepositoryItemLookUpEditVidPr,
            this.RepositoryItemPictureEdit1,
            this.RepositoryItemLookUpEditKafNum,
            this.rimeDName});
            this.gcPractices.Size = new System.Drawing.Size(950, 384);
            this.gcPractices.TabIndex = 49;
            this.gcPractices.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvPractices,
            this.gvPrDistr});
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
            this.gridBandName,
            this.gridBandC,
            this.gridBandIm,
            this.gridBandKaf,
            this.gridBandIsSum,
            this.gridBandP,
            this.gridBandStud,
            this.gridBandHours,
            this.gridBandT,
            this.bandPrDate,
            this.gridBandDel});
            this.gvPractices.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.GridColumn5,
            this.ClPrIndex,
            this.BandedGridColumn8,
            this.GridColumn7,
            this.GridColumn9,
            this.clNamePr,
            this.GridColumn10,
            this.GridColumn11,
            this.GridColumn12,
            this.BandedGridColumn1,
            this.GridColumn14,
            this.BandedGridColumn2,
            this.GridColumn13,
            this.BandedGridColumn3,
            this.BandedGridColumn4,
            this.BandedGridColumn5,
            this.BandedGridColumn6,
            this.BandedGridColumn7,
            this.bandedGridColumn10,
            this.bandedGridColumn9,
            this.DeleteCol});
            this.gvPractices.GridControl = this.gcPractices;
            this.gvPractices.GroupCount = 1;
            this.gvPractices.GroupRowHeight = 16;
            gridGroupSummaryItem1.FieldName = "Факт";
            gridGroupSummaryItem1.ShowInGroupColumnFooter = this.clNamePr;
            gridGroupSummaryItem1.SummaryType = DevExpress.Data.SummaryItemType.Custom;
            gridGroupSummaryItem2.FieldName = "Недель";
            gridGroupSummaryItem2.ShowInGroupColumnFooter = this.GridColumn14;
            gridGroupSummaryItem2.SummaryType = DevExpress.Data.SummaryItemType.Custom;
            gridGroupSummaryItem3.FieldName = "Дней";
            gridGroupSummaryItem3.ShowInGroupColumnFooter = this.BandedGridColumn2;
            gridGroupSummaryItem3.SummaryType = DevExpress.Data.SummaryItemType.Custom;
            gridGroupSummaryItem4.FieldName = "Трудоемкость";
            gridGroupSummaryItem4.ShowInGroupColumnFooter = this.BandedGridColumn7;
            gridGroupSummaryItem4.SummaryType = DevExpress.Data.SummaryItemType.Custom;
            this.gvPractices.GroupSummary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            gridGroupSummaryItem1,
            gridGroupSummaryItem2,
            gridGroupSummaryItem3,
            gridGroupSummaryItem4});
            this.gvPractices.Images = this.ImageList1;
            this.gvPractices.Name = "gvPractices";
            this.gvPractices.OptionsBehavior.AutoExpandAllGroups = true;
            this.gvPractices.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvPractices.OptionsCustomization.AllowBandMoving = false;
            this.gvPractices.OptionsCustomization.AllowBandResizing = false;
            this.gvPractices.OptionsCustomization.AllowColumnMoving = false;
            this.gvPractices.OptionsCustomization.AllowColumnResizing = false;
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
            this.gvPractices.OptionsView.ShowFooter = true;
            this.gvPractices.OptionsView.ShowGroupPanel = false;
            this.gvPractices.RowHeight = 16;
            this.gvPractices.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn9, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn10, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn11, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.ClPrIndex, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvPractices.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always;
            this.gvPractices.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvPractices_CustomDrawCell);
            this.gvPractices.CustomDrawRowFooterCell += new DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventHandler(this.gvPractices_CustomDrawRowFooterCell);
            this.gvPractices.CustomDrawFooterCell += new DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventHandler(this.gvPractices_CustomDrawFooterCell);
            this.gvPractices.CustomDrawGroupRow += new DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventHandler(this.gvPractices_CustomDrawGroupRow);
            this.gvPractices.CustomDrawRowFooter += new DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventHandler(this.gvPractices_CustomDrawRowFooter);
            this.gvPractices.CalcRowHeight += new DevExpress.XtraGrid.Views.Grid.RowHeightEventHandler(this.gvPractices_CalcRowHeight);
            this.gvPractices.CustomSummaryCalculate += new DevExpress.Data.CustomSummaryEventHandler(this.gvPractices_CustomSummaryCalculate);
            this.gvPractices.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gvPractices_KeyDown);
            this.gvPractices.MouseDown += new System.Windows.Forms.MouseEventHandler(this.gvPractices_MouseDown);
            this.gvPractices.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvPractices_ValidatingEditor);
            // 
            // gridBandName
            // 
            this.gridBandName.Caption = "Название практики";
            this.gridBandName.Columns.Add(this.clNamePr);
            this.gridBandName.Name = "gridBandName";
            this.gridBandName.OptionsBand.FixedWidth = true;
            this.gridBandName.VisibleIndex = 0;
            this.gridBandName.Width = 300;
            // 
            // clNamePr
            // 
            this.clNamePr.AppearanceCell.Options.UseTextOptions = true;
            this.clNamePr.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.clNamePr.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.clNamePr.Caption = "Название";
            this.clNamePr.ColumnEdit = this.rimeName;
            this.clNamePr.FieldName = "Название";
            this.clNamePr.Name = "clNamePr";
            this.clNamePr.OptionsColumn.AllowEdit = false;
            this.clNamePr.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            this.clNamePr.OptionsColumn.FixedWidth = true;
            this.clNamePr.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "Факт", ""),
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "План", "")});
            this.clNamePr.Visible = true;
            this.clNamePr.Width = 300;
            // 
            // rimeName
            // 
            this.rimeName.Name = "rimeName";
            // 
            // gridBandC
            // 
            this.gridBandC.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandC.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandC.Caption = "Курс";
            this.gridBandC.Columns.Add(this.GridColumn10);
            this.gridBandC.Name = "gridBandC";
            this.gridBandC.OptionsBand.FixedWidth = true;
            this.gridBandC.VisibleIndex = 1;
            this.gridBandC.Width = 40;
            // 
            // GridColumn10
            // 
            this.GridColumn10.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn10.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn10.Caption = "Курс";
            this.GridColumn10.FieldName = "Курс";
            this.GridColumn10.Name = "GridColumn10";
            this.GridColumn10.OptionsColumn.AllowEdit = false;
            this.GridColumn10.OptionsColumn.FixedWidth = true;
            this.GridColumn10.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.GridColumn10.Visible = true;
            this.GridColumn10.Width = 40;
            // 
            // gridBandIm
            // 
            this.gridBandIm.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandIm.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandIm.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandIm.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandIm.Caption = "Сем. курса";
            this.gridBandIm.Columns.Add(this.GridColumn11);
            this.gridBandIm.Name = "gridBandIm";
            this.gridBandIm.OptionsBand.FixedWidth = true;
            this.gridBandIm.VisibleIndex = 2;
            this.gridBandIm.Width = 40;
            // 
            // GridColumn11
            // 
            this.GridColumn11.AppearanceCell.Font = new System.Drawing.Font("Tahoma", 9F);
            this.GridColumn11.AppearanceCell.Options.UseFont = true;
            this.GridColumn11.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn11.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn11.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn11.Caption = "Сем";
            this.GridColumn11.FieldName = "Семестр";
            this.GridColumn11.Name = "GridColumn11";
            this.GridColumn11.OptionsColumn.AllowEdit = false;
            this.GridColumn11.OptionsColumn.FixedWidth = true;
            this.GridColumn11.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.GridColumn11.Visible = true;
            this.GridColumn11.Width = 40;
            // 
            // gridBandKaf
            // 
            this.gridBandKaf.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandKaf.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandKaf.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandKaf.Caption = "Каф.";
            this.gridBandKaf.Columns.Add(this.GridColumn12);
            this.gridBandKaf.Name = "gridBandKaf";
            this.gridBandKaf.OptionsBand.FixedWidth = true;
            this.gridBandKaf.VisibleIndex = 3;
            this.gridBandKaf.Width = 40;
            // 
            // GridColumn12
            // 
            this.GridColumn12.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn12.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn12.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn12.Caption = "Каф.";
            this.GridColumn12.FieldName = "КодКафедры";
            this.GridColumn12.Name = "GridColumn12";
            this.GridColumn12.OptionsColumn.AllowEdit = false;
            this.GridColumn12.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.GridColumn12.OptionsColumn.FixedWidth = true;
            this.GridColumn12.Visible = true;
            this.GridColumn12.Width = 40;
            // 
            // gridBandIsSum
            // 
            this.gridBandIsSum.AppearanceHeader.Options.UseImage = true;
            this.gridBandIsSum.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandIsSum.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandIsSum.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandIsSum.Caption = "+";
            this.gridBandIsSum.Columns.Add(this.BandedGridColumn1);
            this.gridBandIsSum.Columns.Add(this.GridColumn9);
            this.gridBandIsSum.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.gridBandIsSum.ImageOptions.ImageIndex = 0;
            this.gridBandIsSum.Name = "gridBandIsSum";
            this.gridBandIsSum.OptionsBand.FixedWidth = true;
            this.gridBandIsSum.RowCount = 2;
            this.gridBandIsSum.VisibleIndex = 4;
            this.gridBandIsSum.Width = 30;
            // 
            // BandedGridColumn1
            // 
            this.BandedGridColumn1.AppearanceHeader.Image = ((System.Drawing.Image)(resources.GetObject("BandedGridColumn1.AppearanceHeader.Image")));
            this.BandedGridColumn1.AppearanceHeader.Options.UseImage = true;
            this.BandedGridColumn1.Caption = "+";
            this.BandedGridColumn1.FieldName = "Суммировать";
            this.BandedGridColumn1.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.BandedGridColumn1.ImageOptions.ImageIndex = 0;
            this.BandedGridColumn1.Name = "BandedGridColumn1";
            this.BandedGridColumn1.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn1.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn1.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn1.Visible = true;
            this.BandedGridColumn1.Width = 30;
            // 
            // GridColumn9
            // 
            this.GridColumn9.AppearanceCell.BackColor = System.Drawing.Color.WhiteSmoke;
            this.GridColumn9.AppearanceCell.Options.UseBackColor = true;
            this.GridColumn9.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn9.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.GridColumn9.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn9.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.GridColumn9.Caption = "Вид практики";
            this.GridColumn9.ColumnEdit = this.RepositoryItemLookUpEditVidPr;
            this.GridColumn9.FieldName = "ВидПрактики";
            this.GridColumn9.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value;
            this.GridColumn9.Name = "GridColumn9";
            this.GridColumn9.OptionsColumn.AllowEdit = false;
            this.GridColumn9.OptionsColumn.FixedWidth = true;
            this.GridColumn9.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.GridColumn9.Width = 80;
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
            // gridBandP
            // 
            this.gridBandP.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandP.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandP.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.gridBandP.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandP.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandP.Caption = "Продолжи- тельность (недель)";
            this.gridBandP.Columns.Add(this.GridColumn14);
            this.gridBandP.Columns.Add(this.BandedGridColumn2);
            this.gridBandP.Name = "gridBandP";
            this.gridBandP.OptionsBand.FixedWidth = true;
            this.gridBandP.VisibleIndex = 5;
            this.gridBandP.Width = 80;
            // 
            // GridColumn14
            // 
            this.GridColumn14.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn14.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn14.Caption = "Нед";
            this.GridColumn14.FieldName = "Недель";
            this.GridColumn14.Name = "GridColumn14";
            this.GridColumn14.OptionsColumn.AllowEdit = false;
            this.GridColumn14.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.GridColumn14.OptionsColumn.FixedWidth = true;
            this.GridColumn14.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom),
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "НедельПлан", "")});
            this.GridColumn14.Visible = true;
            this.GridColumn14.Width = 40;
            // 
            // BandedGridColumn2
            // 
            this.BandedGridColumn2.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn2.Caption = "Дней";
            this.BandedGridColumn2.ColumnEdit = this.RepositoryItemLookUpEditDays;
            this.BandedGridColumn2.FieldName = "Дней";
            this.BandedGridColumn2.Name = "BandedGridColumn2";
            this.BandedGridColumn2.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn2.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn2.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn2.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom),
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom, "ДнейПлан", "")});
            this.BandedGridColumn2.Visible = true;
            this.BandedGridColumn2.Width = 40;
            // 
            // gridBandStud
            // 
            this.gridBandStud.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandStud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandStud.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandStud.Caption = "Студ.";
            this.gridBandStud.Columns.Add(this.GridColumn13);
            this.gridBandStud.Name = "gridBandStud";
            this.gridBandStud.OptionsBand.FixedWidth = true;
            this.gridBandStud.VisibleIndex = 6;
            this.gridBandStud.Width = 40;
            // 
            // GridColumn13
            // 
            this.GridColumn13.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn13.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn13.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn13.Caption = "Студ.";
            this.GridColumn13.FieldName = "КоличествоСтудентов";
            this.GridColumn13.Name = "GridColumn13";
            this.GridColumn13.OptionsColumn.AllowEdit = false;
            this.GridColumn13.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.GridColumn13.OptionsColumn.FixedWidth = true;
            this.GridColumn13.Visible = true;
            this.GridColumn13.Width = 40;
            // 
            // gridBandHours
            // 
            this.gridBandHours.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandHours.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandHours.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridBandHours.Caption = "Часов";
            this.gridBandHours.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBandOnStud,
            this.gridBandOnStudInW,
            this.gridBandOnGroup,
            this.gridBandOnGroupInW});
            this.gridBandHours.Name = "gridBandHours";
            this.gridBandHours.VisibleIndex = 7;
            this.gridBandHours.Width = 260;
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
            this.gridBandOnStud.VisibleIndex = 0;
            this.gridBandOnStud.Width = 65;
            // 
            // BandedGridColumn3
            // 
            this.BandedGridColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn3.Caption = "НаСтудента";
            this.BandedGridColumn3.FieldName = "НормативНаСтуд";
            this.BandedGridColumn3.Name = "BandedGridColumn3";
            this.BandedGridColumn3.OptionsColumn.AllowEdit = false;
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
            this.gridBandOnStudInW.VisibleIndex = 1;
            this.gridBandOnStudInW.Width = 65;
            // 
            // BandedGridColumn4
            // 
            this.BandedGridColumn4.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn4.Caption = "НаСтудентаВНед";
            this.BandedGridColumn4.FieldName = "НормативНаСтудВНед";
            this.BandedGridColumn4.Name = "BandedGridColumn4";
            this.BandedGridColumn4.OptionsColumn.AllowEdit = false;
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
            this.gridBandOnGroup.VisibleIndex = 2;
            this.gridBandOnGroup.Width = 65;
            // 
            // BandedGridColumn5
            // 
            this.BandedGridColumn5.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn5.Caption = "НаПодгруппу";
            this.BandedGridColumn5.FieldName = "НормативНаПодгр";
            this.BandedGridColumn5.Name = "BandedGridColumn5";
            this.BandedGridColumn5.OptionsColumn.AllowEdit = false;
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
            this.gridBandOnGroupInW.VisibleIndex = 3;
            this.gridBandOnGroupInW.Width = 65;
            // 
            // BandedGridColumn6
            // 
            this.BandedGridColumn6.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn6.Caption = "НаПодгруппуВНед";
            this.BandedGridColumn6.FieldName = "НормативНаПодгрВНед";
            this.BandedGridColumn6.Name = "BandedGridColumn6";
            this.BandedGridColumn6.OptionsColumn.AllowEdit = false;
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
            this.gridBandT.Columns.Add(this.BandedGridColumn7);
            this.gridBandT.Name = "gridBandT";
            this.gridBandT.OptionsBand.FixedWidth = true;
            this.gridBandT.Visible = false;
            this.gridBandT.VisibleIndex = -1;
            this.gridBandT.Width = 50;
            // 
            // BandedGridColumn7
            // 
            this.BandedGridColumn7.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn7.Caption = "Трудоемкость";
            this.BandedGridColumn7.FieldName = "Трудоемкость";
            this.BandedGridColumn7.Name = "BandedGridColumn7";
            this.BandedGridColumn7.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn7.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn7.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn7.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Custom)});
            this.BandedGridColumn7.Visible = true;
            this.BandedGridColumn7.Width = 50;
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
            this.bandPrBegin.Columns.Add(this.bandedGridColumn10);
            this.bandPrBegin.Name = "bandPrBegin";
            this.bandPrBegin.OptionsBand.FixedWidth = true;
            this.bandPrBegin.VisibleIndex = 0;
            this.bandPrBegin.Width = 85;
            // 
            // bandedGridColumn10
            // 
            this.bandedGridColumn10.Caption = "Дата начала";
            this.bandedGridColumn10.FieldName = "ДатаНачалаПрактики";
            this.bandedGridColumn10.Name = "bandedGridColumn10";
            this.bandedGridColumn10.OptionsColumn.AllowEdit = false;
            this.bandedGridColumn10.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn10.Visible = true;
            this.bandedGridColumn10.Width = 85;
            // 
            // bandPrEnd
            // 
            this.bandPrEnd.AppearanceHeader.Options.UseTextOptions = true;
            this.bandPrEnd.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandPrEnd.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.bandPrEnd.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.bandPrEnd.Caption = "Дата окончания";
            this.bandPrEnd.Columns.Add(this.bandedGridColumn9);
            this.bandPrEnd.Name = "bandPrEnd";
            this.bandPrEnd.OptionsBand.FixedWidth = true;
            this.bandPrEnd.VisibleIndex = 1;
            this.bandPrEnd.Width = 85;
            // 
            // bandedGridColumn9
            // 
            this.bandedGridColumn9.Caption = "Дата окончания";
            this.bandedGridColumn9.FieldName = "ДатаОкончанияПрактики";
            this.bandedGridColumn9.Name = "bandedGridColumn9";
            this.bandedGridColumn9.OptionsColumn.AllowEdit = false;
            this.bandedGridColumn9.OptionsColumn.FixedWidth = true;
            this.bandedGridColumn9.Visible = true;
            this.bandedGridColumn9.Width = 85;
            // 
            // gridBandDel
            // 
            this.gridBandDel.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gridBandDel.AppearanceHeader.Options.UseFont = true;
            this.gridBandDel.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBandDel.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBandDel.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridBandDel.Columns.Add(this.DeleteCol);
            this.gridBandDel.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.gridBandDel.ImageOptions.ImageIndex = 2;
            this.gridBandDel.Name = "gridBandDel";
            this.gridBandDel.OptionsBand.FixedWidth = true;
            this.gridBandDel.VisibleIndex = 8;
            this.gridBandDel.Width = 22;
            // 
            // DeleteCol
            // 
            this.DeleteCol.Caption = "Delete";
            this.DeleteCol.FieldName = "Delete";
            this.DeleteCol.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.DeleteCol.ImageOptions.ImageIndex = 2;
            this.DeleteCol.Name = "DeleteCol";
            this.DeleteCol.OptionsColumn.AllowEdit = false;
            this.DeleteCol.OptionsColumn.FixedWidth = true;
            this.DeleteCol.OptionsColumn.ShowCaption = false;
            this.DeleteCol.Visible = true;
            this.DeleteCol.Width = 22;
            // 
            // GridColumn5
            // 
            this.GridColumn5.Caption = "Код";
            this.GridColumn5.FieldName = "Код";
            this.GridColumn5.Name = "GridColumn5";
            this.GridColumn5.OptionsColumn.FixedWidth = true;
            // 
            // ClPrIndex
            // 
            this.ClPrIndex.Caption = "Индекс";
            this.ClPrIndex.FieldName = "ДисциплинаКод";
            this.ClPrIndex.Name = "ClPrIndex";
            this.ClPrIndex.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.ClPrIndex.Width = 30;
            // 
            // BandedGridColumn8
            // 
            this.BandedGridColumn8.Caption = "-";
            this.BandedGridColumn8.FieldName = "BandedGridColumn8";
            this.BandedGridColumn8.Name = "BandedGridColumn8";
            this.BandedGridColumn8.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn8.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.BandedGridColumn8.UnboundExpression = "Abs([Код])";
            this.BandedGridColumn8.UnboundType = DevExpress.Data.UnboundColumnType.Integer;
            // 
            // GridColumn7
            // 
            this.GridColumn7.Caption = "Итого";
            this.GridColumn7.FieldName = "КодОбъекта";
            this.GridColumn7.Name = "GridColumn7";
            this.GridColumn7.OptionsColumn.FixedWidth = true;
            // 
            // ImageList1
            // 
            this.ImageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ImageList1.ImageStream")));
            this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.ImageList1.Images.SetKeyName(0, "Sum.png");
            this.ImageList1.Images.SetKeyName(1, "SumNo.png");
            this.ImageList1.Images.SetKeyName(2, "cross.png");
            // 
            // MainBars
            // 
            this.MainBars.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1});
            this.MainBars.DockControls.Add(this.barDockControlTop);
            this.MainBars.DockControls.Add(this.barDockControlBottom);
            this.MainBars.DockControls.Add(this.barDockControlLeft);
            this.MainBars.DockControls.Add(this.barDockControlRight);
            this.MainBars.Form = this;
            this.MainBars.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.subView,
            this.barStaticItem1,
            this.editDiffPr,
            this.editShowDatePr,
            this.editShowTrud});
            this.MainBars.MaxItemId = 60;
            this.MainBars.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.chkShowDatePr,
            this.chkShowTrudoem,
            this.chkShowDiffPr});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barStaticItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.subView, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // barStaticItem1
            // 
            this.barStaticItem1.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.barStaticItem1.Caption = " - Включать недели практики текущей строки в общую сумму";
            this.barStaticItem1.Id = 49;
            this.barStaticItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Sum;
            this.barStaticItem1.Name = "barStaticItem1";
            // 
            // subView
            // 
            this.subView.Caption = "Вид";
            this.subView.Id = 46;
            this.subView.ImageOptions.Image = global::DRANOLOR.Properties.Resources.grayR;
            this.subView.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.editDiffPr, DevExpress.XtraBars.BarItemPaintStyle.Standard),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.editShowDatePr, DevExpress.XtraBars.BarItemPaintStyle.Standard),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.editShowTrud, DevExpress.XtraBars.BarItemPaintStyle.Standard)});
            this.subView.Name = "subView";
            this.subView.PopupMinWidth = 250;
            // 
            // editDiffPr
            // 
            this.editDiffPr.Edit = this.chkShowDiffPr;
            this.editDiffPr.EditValue = "False";
            this.editDiffPr.EditWidth = 250;
            this.editDiffPr.Id = 53;
            this.editDiffPr.Name = "editDiffPr";
            this.editDiffPr.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // chkShowDiffPr
            // 
            this.chkShowDiffPr.Appearance.BackColor = System.Drawing.Color.Transparent;
            this.chkShowDiffPr.Appearance.Options.UseBackColor = true;
            this.chkShowDiffPr.AutoHeight = false;
            this.chkShowDiffPr.AutoWidth = true;
            this.chkShowDiffPr.Caption = "Отображать рассредоточенные практики";
            this.chkShowDiffPr.GlyphAlignment = DevExpress.Utils.HorzAlignment.Default;
            this.chkShowDiffPr.Name = "chkShowDiffPr";
            this.chkShowDiffPr.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Gray;
            this.chkShowDiffPr.CheckedChanged += new System.EventHandler(this.chkShowDiffPr_CheckedChanged);
            // 
            // editShowDatePr
            // 
            this.editShowDatePr.Edit = this.chkShowDatePr;
            this.editShowDatePr.Id = 54;
            this.editShowDatePr.Name = "editShowDatePr";
            // 
            // chkShowDatePr
            // 
            this.chkShowDatePr.Appearance.BackColor = System.Drawing.Color.Transparent;
            this.chkShowDatePr.Appearance.Options.UseBackColor = true;
            this.chkShowDatePr.AutoHeight = false;
            this.chkShowDatePr.Caption = "Отображать даты практик";
            this.chkShowDatePr.GlyphAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.chkShowDatePr.Name = "chkShowDatePr";
            this.chkShowDatePr.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Gray;
            this.chkShowDatePr.CheckedChanged += new System.EventHandler(this.chkShowDatePr_CheckedChanged);
            // 
            // editShowTrud
            // 
            this.editShowTrud.Edit = this.chkShowTrudoem;
            this.editShowTrud.Id = 56;
            this.editShowTrud.Name = "editShowTrud";
            // 
            // chkShowTrudoem
            // 
            this.chkShowTrudoem.Appearance.BackColor = System.Drawing.Color.Transparent;
            this.chkShowTrudoem.Appearance.Options.UseBackColor = true;
            this.chkShowTrudoem.AutoHeight = false;
            this.chkShowTrudoem.Caption = "Отображать \"Трудоемкость\"";
            this.chkShowTrudoem.GlyphAlignment = DevExpress.Utils.HorzAlignment.Default;
            this.chkShowTrudoem.Name = "chkShowTrudoem";
            this.chkShowTrudoem.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Gray;
            this.chkShowTrudoem.CheckedChanged += new System.EventHandler(this.chkShowTrudoem_CheckedChanged);
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.MainBars;
            this.barDockControlTop.Size = new System.Drawing.Size(888, 0);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 384);
            this.barDockControlBottom.Manager = this.MainBars;
            this.barDockControlBottom.Size = new System.Drawing.Size(888, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 0);
            this.barDockControlLeft.Manager = this.MainBars;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 384);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(888, 0);
            this.barDockControlRight.Manager = this.MainBars;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 384);
            // 
            // ucLockScreen1
            // 
            this.ucLockScreen1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucLockScreen1.Location = new System.Drawing.Point(0, 0);
            this.ucLockScreen1.Name = "ucLockScreen1";
            this.ucLockScreen1.Size = new System.Drawing.Size(888, 384);
            this.ucLockScreen1.TabIndex = 59;
            // 
            // ucPractice
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.gcPractices);
            this.Controls.Add(this.ucLockScreen1);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucPractice";
            this.Size = new System.Drawing.Size(888, 384);
            ((System.ComponentModel.ISupportInitialize)(this.gvPrDistr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeDName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditKafNum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditDays)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemPictureEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcPractices)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPractices)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.rimeName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEditVidPr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainBars)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkShowDiffPr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkShowDatePr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkShowTrudoem)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal DevExpress.XtraGrid.GridControl gcPractices;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvPrDistr;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn28;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn74;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn29;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn6;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn30;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn31;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit rimeDName;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn32;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditKafNum;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn33;
        internal DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit1;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn34;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn35;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditDays;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn36;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn37;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn38;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn39;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn40;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn41;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn42;
        internal DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit RepositoryItemPictureEdit1;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvPractices;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clNamePr;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit rimeName;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn10;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn11;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn12;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn1;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn9;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditVidPr;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn14;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn2;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn13;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn3;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn4;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn5;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn6;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn7;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn DeleteCol;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn5;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn ClPrIndex;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn8;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn GridColumn7;
        internal System.Windows.Forms.ImageList ImageList1;
        private DevExpress.XtraBars.BarManager MainBars;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarStaticItem barStaticItem1;
        private DevExpress.XtraBars.BarSubItem subView;
        private DevExpress.XtraBars.BarEditItem editDiffPr;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit chkShowDiffPr;
        private DevExpress.XtraBars.BarEditItem editShowDatePr;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit chkShowDatePr;
        private DevExpress.XtraBars.BarEditItem editShowTrud;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit chkShowTrudoem;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn10;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn9;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandName;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandC;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandIm;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandKaf;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandIsSum;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandP;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandStud;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandHours;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnStud;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnStudInW;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnGroup;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnGroupInW;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandT;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand bandPrDate;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand bandPrBegin;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand bandPrEnd;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandDel;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private ucLockScreen ucLockScreen1;
    }
}
