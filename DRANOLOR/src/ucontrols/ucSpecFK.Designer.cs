namespace DRANOLOR.ucontrols
{
    partial class ucSpecFK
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
            components = new System.ComponentModel.Container();
            DevExpress.XtraGrid.GridLevelNode GridLevelNode1 = new DevExpress.XtraGrid.GridLevelNode();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucSpecFK));
            this.gvSpecDisc = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn51 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn48 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn49 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.memoSpecFKName = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.GridColumn79 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn76 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn75 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn47 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gcSpec = new DevExpress.XtraGrid.GridControl();
            this.gvSpec = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.BandedGridColumn33 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.BandedGridColumn38 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.BandedGridColumn39 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.BandedGridColumn40 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.BandedGridColumn41 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.BandedGridColumn42 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.BandedGridColumn43 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
            this.RepositoryItemLookUpEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.RepositoryItemCheckEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.RepositoryItemImageEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemImageEdit();
            this.GridView9 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridView5 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn52 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn53 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn54 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn57 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn56 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn50 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn67 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.tsSpec = new System.Windows.Forms.ToolStrip();
            this.tsbAddComplexFK = new System.Windows.Forms.ToolStripButton();
            this.tsbEditSpecCtrl = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator16 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbShowComis = new System.Windows.Forms.ToolStripButton();
            this.ucLockScreen1 = new ucLockScreen();
            ((System.ComponentModel.ISupportInitialize)(this.gvSpecDisc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.memoSpecFKName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcSpec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvSpec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView5)).BeginInit();
            this.tsSpec.SuspendLayout();
            this.SuspendLayout();
            // 
            // gvSpecDisc
            // 
            this.gvSpecDisc.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvSpecDisc.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvSpecDisc.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvSpecDisc.Appearance.Row.BorderColor = System.Drawing.Color.Black;
            this.gvSpecDisc.Appearance.Row.Options.UseBackColor = true;
            this.gvSpecDisc.Appearance.Row.Options.UseBorderColor = true;
            this.gvSpecDisc.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvSpecDisc.Appearance.VertLine.Options.UseBackColor = true;
            this.gvSpecDisc.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gvSpecDisc.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gvSpecDisc.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvSpecDisc.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvSpecDisc.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvSpecDisc.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvSpecDisc.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn51,
            this.GridColumn48,
            this.GridColumn49,
            this.GridColumn79,
            this.GridColumn76,
            this.GridColumn75,
            this.GridColumn47});
            this.gvSpecDisc.DetailHeight = 10000;
            this.gvSpecDisc.GridControl = this.gcSpec;
            this.gvSpecDisc.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.gvSpecDisc.LevelIndent = 0;
            this.gvSpecDisc.Name = "gvSpecDisc";
            this.gvSpecDisc.OptionsBehavior.Editable = false;
            this.gvSpecDisc.OptionsDetail.ShowDetailTabs = false;
            this.gvSpecDisc.OptionsPrint.PrintFooter = false;
            this.gvSpecDisc.OptionsPrint.PrintGroupFooter = false;
            this.gvSpecDisc.OptionsPrint.PrintHeader = false;
            this.gvSpecDisc.OptionsPrint.UsePrintStyles = true;
            this.gvSpecDisc.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gvSpecDisc.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvSpecDisc.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvSpecDisc.OptionsView.ColumnAutoWidth = false;
            this.gvSpecDisc.OptionsView.ShowColumnHeaders = false;
            this.gvSpecDisc.OptionsView.ShowDetailButtons = false;
            this.gvSpecDisc.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvSpecDisc.OptionsView.ShowGroupExpandCollapseButtons = false;
            this.gvSpecDisc.OptionsView.ShowGroupPanel = false;
            this.gvSpecDisc.OptionsView.ShowIndicator = false;
            this.gvSpecDisc.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn76, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvSpecDisc.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.gvSpecDisc.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvSpec_CustomDrawCell);
            this.gvSpecDisc.CalcRowHeight += new DevExpress.XtraGrid.Views.Grid.RowHeightEventHandler(this.gvSpec_CalcRowHeight);
            this.gvSpecDisc.Click += new System.EventHandler(this.gvSpec_Click);
            // 
            // GridColumn51
            // 
            this.GridColumn51.Caption = "КодСтроки";
            this.GridColumn51.FieldName = "КодСтроки";
            this.GridColumn51.Name = "GridColumn51";
            // 
            // GridColumn48
            // 
            this.GridColumn48.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn48.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn48.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn48.Caption = "Индекс";
            this.GridColumn48.FieldName = "Индекс";
            this.GridColumn48.Name = "GridColumn48";
            this.GridColumn48.OptionsColumn.AllowEdit = false;
            this.GridColumn48.OptionsColumn.FixedWidth = true;
            this.GridColumn48.Visible = true;
            this.GridColumn48.VisibleIndex = 0;
            this.GridColumn48.Width = 100;
            // 
            // GridColumn49
            // 
            this.GridColumn49.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn49.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn49.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn49.Caption = "Наименование";
            this.GridColumn49.ColumnEdit = this.memoSpecFKName;
            this.GridColumn49.FieldName = "Наименование";
            this.GridColumn49.Name = "GridColumn49";
            this.GridColumn49.OptionsColumn.AllowEdit = false;
            this.GridColumn49.OptionsColumn.FixedWidth = true;
            this.GridColumn49.Visible = true;
            this.GridColumn49.VisibleIndex = 1;
            this.GridColumn49.Width = 439;
            // 
            // memoSpecFKName
            // 
            this.memoSpecFKName.AcceptsReturn = false;
            this.memoSpecFKName.Name = "memoSpecFKName";
            this.memoSpecFKName.ScrollBars = System.Windows.Forms.ScrollBars.None;
            // 
            // GridColumn79
            // 
            this.GridColumn79.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn79.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn79.Caption = "Курс";
            this.GridColumn79.FieldName = "Курс";
            this.GridColumn79.Name = "GridColumn79";
            this.GridColumn79.OptionsColumn.AllowEdit = false;
            this.GridColumn79.OptionsColumn.FixedWidth = true;
            this.GridColumn79.Visible = true;
            this.GridColumn79.VisibleIndex = 2;
            this.GridColumn79.Width = 60;
            // 
            // GridColumn76
            // 
            this.GridColumn76.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn76.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn76.Caption = "Семестр";
            this.GridColumn76.FieldName = "Семестр";
            this.GridColumn76.Name = "GridColumn76";
            this.GridColumn76.OptionsColumn.AllowEdit = false;
            this.GridColumn76.OptionsColumn.FixedWidth = true;
            this.GridColumn76.Visible = true;
            this.GridColumn76.VisibleIndex = 3;
            this.GridColumn76.Width = 60;
            // 
            // GridColumn75
            // 
            this.GridColumn75.Caption = "GridColumn75";
            this.GridColumn75.Name = "GridColumn75";
            this.GridColumn75.OptionsColumn.AllowEdit = false;
            this.GridColumn75.OptionsColumn.FixedWidth = true;
            this.GridColumn75.Visible = true;
            this.GridColumn75.VisibleIndex = 4;
            this.GridColumn75.Width = 20;
            // 
            // GridColumn47
            // 
            this.GridColumn47.Caption = "Delete";
            this.GridColumn47.FieldName = "Delete";
            this.GridColumn47.Name = "GridColumn47";
            this.GridColumn47.OptionsColumn.AllowEdit = false;
            this.GridColumn47.OptionsColumn.FixedWidth = true;
            this.GridColumn47.Visible = true;
            this.GridColumn47.VisibleIndex = 5;
            this.GridColumn47.Width = 20;
            // 
            // gcSpec
            // 
            this.gcSpec.Dock = System.Windows.Forms.DockStyle.Left;
            GridLevelNode1.LevelTemplate = this.gvSpecDisc;
            GridLevelNode1.RelationName = "ДисциплиныСпецКонтроля";
            this.gcSpec.LevelTree.Nodes.AddRange(new DevExpress.XtraGrid.GridLevelNode[] {
            GridLevelNode1});
            this.gcSpec.Location = new System.Drawing.Point(0, 25);
            this.gcSpec.LookAndFeel.UseDefaultLookAndFeel = false;
            this.gcSpec.MainView = this.gvSpec;
            this.gcSpec.MinimumSize = new System.Drawing.Size(760, 0);
            this.gcSpec.Name = "gcSpec";
            this.gcSpec.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.memoSpecFKName,
            this.RepositoryItemLookUpEdit3,
            this.RepositoryItemCheckEdit2,
            this.RepositoryItemImageEdit1});
            this.gcSpec.Size = new System.Drawing.Size(760, 246);
            this.gcSpec.TabIndex = 42;
            this.gcSpec.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvSpec,
            this.GridView9,
            this.GridView5,
            this.gvSpecDisc});
            // 
            // gvSpec
            // 
            this.gvSpec.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvSpec.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvSpec.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(169)))), ((int)(((byte)(240)))), ((int)(((byte)(250)))));
            this.gvSpec.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(244)))), ((int)(((byte)(254)))), ((int)(((byte)(255)))));
            this.gvSpec.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black;
            this.gvSpec.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 9F);
            this.gvSpec.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvSpec.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvSpec.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvSpec.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvSpec.Appearance.GroupRow.Options.UseFont = true;
            this.gvSpec.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvSpec.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvSpec.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvSpec.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvSpec.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvSpec.Appearance.Row.Font = new System.Drawing.Font("Tahoma", 9F);
            this.gvSpec.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvSpec.Appearance.Row.Options.UseBackColor = true;
            this.gvSpec.Appearance.Row.Options.UseFont = true;
            this.gvSpec.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvSpec.Appearance.VertLine.Options.UseBackColor = true;
            this.gvSpec.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White;
            this.gvSpec.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvSpec.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.gvSpec.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.gvSpec.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gvSpec.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gvSpec.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvSpec.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvSpec.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvSpec.AppearancePrint.Row.Font = new System.Drawing.Font("Tahoma", 9F);
            this.gvSpec.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvSpec.AppearancePrint.Row.Options.UseFont = true;
            this.gvSpec.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.BandedGridColumn33,
            this.BandedGridColumn38,
            this.BandedGridColumn39,
            this.BandedGridColumn40,
            this.BandedGridColumn41,
            this.BandedGridColumn42,
            this.BandedGridColumn43});
            this.gvSpec.DetailHeight = 500;
            this.gvSpec.GridControl = this.gcSpec;
            this.gvSpec.Images = this.ImageList1;
            this.gvSpec.LevelIndent = 10;
            this.gvSpec.Name = "gvSpec";
            this.gvSpec.OptionsCustomization.AllowGroup = false;
            this.gvSpec.OptionsDetail.ShowDetailTabs = false;
            this.gvSpec.OptionsNavigation.AutoFocusNewRow = true;
            this.gvSpec.OptionsNavigation.EnterMoveNextColumn = true;
            this.gvSpec.OptionsPrint.PrintDetails = true;
            this.gvSpec.OptionsPrint.PrintFooter = false;
            this.gvSpec.OptionsPrint.PrintGroupFooter = false;
            this.gvSpec.OptionsPrint.UsePrintStyles = true;
            this.gvSpec.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gvSpec.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvSpec.OptionsSelection.MultiSelect = true;
            this.gvSpec.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvSpec.OptionsView.ColumnAutoWidth = false;
            this.gvSpec.OptionsView.RowAutoHeight = true;
            this.gvSpec.OptionsView.ShowGroupPanel = false;
            this.gvSpec.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvSpec_CustomDrawCell);
            this.gvSpec.CalcRowHeight += new DevExpress.XtraGrid.Views.Grid.RowHeightEventHandler(this.gvSpec_CalcRowHeight);
            this.gvSpec.ShownEditor += new System.EventHandler(this.gvSpec_ShownEditor);
            this.gvSpec.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gvSpec_FocusedRowChanged);
            this.gvSpec.CellValueChanged += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvSpec_CellValueChanged);
            this.gvSpec.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvSpec_CellValueChanging);
            this.gvSpec.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvSpec_CustomColumnDisplayText);
            this.gvSpec.Click += new System.EventHandler(this.gvSpec_Click);
            this.gvSpec.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvSpec_ValidatingEditor);
            // 
            // BandedGridColumn33
            // 
            this.BandedGridColumn33.AppearanceCell.BackColor = System.Drawing.Color.White;
            this.BandedGridColumn33.AppearanceCell.Options.UseBackColor = true;
            this.BandedGridColumn33.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn33.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn33.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn33.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn33.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn33.Caption = "Код";
            this.BandedGridColumn33.MinWidth = 12;
            this.BandedGridColumn33.Name = "BandedGridColumn33";
            this.BandedGridColumn33.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn33.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn33.Width = 33;
            // 
            // BandedGridColumn38
            // 
            this.BandedGridColumn38.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn38.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn38.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn38.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.BandedGridColumn38.AppearanceHeader.Options.UseFont = true;
            this.BandedGridColumn38.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn38.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn38.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn38.Caption = "Вид";
            this.BandedGridColumn38.FieldName = "КодВидаРабот";
            this.BandedGridColumn38.Name = "BandedGridColumn38";
            this.BandedGridColumn38.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn38.Visible = true;
            this.BandedGridColumn38.VisibleIndex = 0;
            this.BandedGridColumn38.Width = 50;
            // 
            // BandedGridColumn39
            // 
            this.BandedGridColumn39.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn39.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.BandedGridColumn39.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn39.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.BandedGridColumn39.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn39.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn39.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn39.Caption = "Наименование";
            this.BandedGridColumn39.ColumnEdit = this.memoSpecFKName;
            this.BandedGridColumn39.FieldName = "Наименование";
            this.BandedGridColumn39.Name = "BandedGridColumn39";
            this.BandedGridColumn39.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn39.Visible = true;
            this.BandedGridColumn39.VisibleIndex = 1;
            this.BandedGridColumn39.Width = 500;
            // 
            // BandedGridColumn40
            // 
            this.BandedGridColumn40.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn40.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn40.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn40.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn40.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn40.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn40.Caption = "Курс";
            this.BandedGridColumn40.FieldName = "Курс";
            this.BandedGridColumn40.Name = "BandedGridColumn40";
            this.BandedGridColumn40.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn40.Visible = true;
            this.BandedGridColumn40.VisibleIndex = 2;
            this.BandedGridColumn40.Width = 60;
            // 
            // BandedGridColumn41
            // 
            this.BandedGridColumn41.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn41.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn41.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn41.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn41.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn41.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn41.Caption = "Семестр";
            this.BandedGridColumn41.FieldName = "Семестр";
            this.BandedGridColumn41.Name = "BandedGridColumn41";
            this.BandedGridColumn41.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn41.Visible = true;
            this.BandedGridColumn41.VisibleIndex = 3;
            this.BandedGridColumn41.Width = 60;
            // 
            // BandedGridColumn42
            // 
            this.BandedGridColumn42.AppearanceHeader.Options.UseImage = true;
            this.BandedGridColumn42.Caption = "+";
            this.BandedGridColumn42.FieldName = "NoUseInNagrFKinPlan";
            this.BandedGridColumn42.ImageAlignment = System.Drawing.StringAlignment.Center;
            this.BandedGridColumn42.ImageIndex = 1;
            this.BandedGridColumn42.Name = "BandedGridColumn42";
            this.BandedGridColumn42.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn42.ToolTip = "Не учитывать в нагрузке указанные в плане формы контроля данного вида по закрепле" +
                "нным дисциплинам";
            this.BandedGridColumn42.Visible = true;
            this.BandedGridColumn42.VisibleIndex = 4;
            this.BandedGridColumn42.Width = 20;
            // 
            // BandedGridColumn43
            // 
            this.BandedGridColumn43.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn43.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn43.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn43.AppearanceHeader.Options.UseImage = true;
            this.BandedGridColumn43.Caption = "х";
            this.BandedGridColumn43.FieldName = "Delete";
            this.BandedGridColumn43.ImageAlignment = System.Drawing.StringAlignment.Center;
            this.BandedGridColumn43.ImageIndex = 2;
            this.BandedGridColumn43.Name = "BandedGridColumn43";
            this.BandedGridColumn43.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn43.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn43.ToolTip = "Удалить";
            this.BandedGridColumn43.Visible = true;
            this.BandedGridColumn43.VisibleIndex = 5;
            this.BandedGridColumn43.Width = 20;
            // 
            // ImageList1
            // 
            this.ImageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ImageList1.ImageStream")));
            this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.ImageList1.Images.SetKeyName(0, "Sum.png");
            this.ImageList1.Images.SetKeyName(1, "SumNo.png");
            this.ImageList1.Images.SetKeyName(2, "cross.png");
            // 
            // RepositoryItemLookUpEdit3
            // 
            this.RepositoryItemLookUpEdit3.AutoHeight = false;
            this.RepositoryItemLookUpEdit3.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEdit3.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")});
            this.RepositoryItemLookUpEdit3.Name = "RepositoryItemLookUpEdit3";
            this.RepositoryItemLookUpEdit3.NullText = "";
            // 
            // RepositoryItemCheckEdit2
            // 
            this.RepositoryItemCheckEdit2.AutoHeight = false;
            this.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2";
            this.RepositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked;
            this.RepositoryItemCheckEdit2.ValueGrayed = "False";
            // 
            // RepositoryItemImageEdit1
            // 
            this.RepositoryItemImageEdit1.AutoHeight = false;
            this.RepositoryItemImageEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemImageEdit1.Images = this.ImageList1;
            this.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1";
            // 
            // GridView9
            // 
            this.GridView9.GridControl = this.gcSpec;
            this.GridView9.Name = "GridView9";
            // 
            // GridView5
            // 
            this.GridView5.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView5.Appearance.FocusedCell.Options.UseBackColor = true;
            this.GridView5.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(169)))), ((int)(((byte)(240)))), ((int)(((byte)(250)))));
            this.GridView5.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(244)))), ((int)(((byte)(254)))), ((int)(((byte)(255)))));
            this.GridView5.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black;
            this.GridView5.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 9F);
            this.GridView5.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.GridView5.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.GridView5.Appearance.GroupRow.Options.UseBackColor = true;
            this.GridView5.Appearance.GroupRow.Options.UseBorderColor = true;
            this.GridView5.Appearance.GroupRow.Options.UseFont = true;
            this.GridView5.Appearance.GroupRow.Options.UseForeColor = true;
            this.GridView5.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.GridView5.Appearance.HorzLine.Options.UseBackColor = true;
            this.GridView5.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView5.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView5.Appearance.Row.Font = new System.Drawing.Font("Tahoma", 9F);
            this.GridView5.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.GridView5.Appearance.Row.Options.UseBackColor = true;
            this.GridView5.Appearance.Row.Options.UseFont = true;
            this.GridView5.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.GridView5.Appearance.VertLine.Options.UseBackColor = true;
            this.GridView5.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White;
            this.GridView5.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.GridView5.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.GridView5.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.GridView5.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.GridView5.AppearancePrint.Lines.Options.UseBackColor = true;
            this.GridView5.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.GridView5.AppearancePrint.Preview.Options.UseBackColor = true;
            this.GridView5.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.GridView5.AppearancePrint.Row.Font = new System.Drawing.Font("Tahoma", 9F);
            this.GridView5.AppearancePrint.Row.Options.UseBackColor = true;
            this.GridView5.AppearancePrint.Row.Options.UseFont = true;
            this.GridView5.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn52,
            this.GridColumn53,
            this.GridColumn54,
            this.GridColumn57,
            this.GridColumn56,
            this.GridColumn50,
            this.GridColumn67});
            this.GridView5.DetailHeight = 500;
            this.GridView5.GridControl = this.gcSpec;
            this.GridView5.LevelIndent = 10;
            this.GridView5.Name = "GridView5";
            this.GridView5.OptionsCustomization.AllowGroup = false;
            this.GridView5.OptionsDetail.ShowDetailTabs = false;
            this.GridView5.OptionsNavigation.AutoFocusNewRow = true;
            this.GridView5.OptionsNavigation.EnterMoveNextColumn = true;
            this.GridView5.OptionsPrint.PrintDetails = true;
            this.GridView5.OptionsPrint.PrintFooter = false;
            this.GridView5.OptionsPrint.PrintGroupFooter = false;
            this.GridView5.OptionsPrint.UsePrintStyles = true;
            this.GridView5.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.GridView5.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.GridView5.OptionsSelection.MultiSelect = true;
            this.GridView5.OptionsView.AutoCalcPreviewLineCount = true;
            this.GridView5.OptionsView.ColumnAutoWidth = false;
            this.GridView5.OptionsView.RowAutoHeight = true;
            this.GridView5.OptionsView.ShowGroupPanel = false;
            // 
            // GridColumn52
            // 
            this.GridColumn52.AppearanceCell.BackColor = System.Drawing.Color.White;
            this.GridColumn52.AppearanceCell.Options.UseBackColor = true;
            this.GridColumn52.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn52.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn52.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9.75F);
            this.GridColumn52.AppearanceHeader.Options.UseFont = true;
            this.GridColumn52.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn52.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn52.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn52.Caption = "Код";
            this.GridColumn52.MinWidth = 12;
            this.GridColumn52.Name = "GridColumn52";
            this.GridColumn52.OptionsColumn.AllowEdit = false;
            this.GridColumn52.OptionsColumn.FixedWidth = true;
            this.GridColumn52.Visible = true;
            this.GridColumn52.VisibleIndex = 0;
            this.GridColumn52.Width = 33;
            // 
            // GridColumn53
            // 
            this.GridColumn53.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn53.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn53.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn53.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9.75F);
            this.GridColumn53.AppearanceHeader.Options.UseFont = true;
            this.GridColumn53.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn53.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn53.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn53.Caption = "Вид";
            this.GridColumn53.FieldName = "КодВидаРабот";
            this.GridColumn53.Name = "GridColumn53";
            this.GridColumn53.OptionsColumn.FixedWidth = true;
            this.GridColumn53.Visible = true;
            this.GridColumn53.VisibleIndex = 1;
            this.GridColumn53.Width = 50;
            // 
            // GridColumn54
            // 
            this.GridColumn54.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn54.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn54.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn54.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.GridColumn54.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9.75F);
            this.GridColumn54.AppearanceHeader.Options.UseFont = true;
            this.GridColumn54.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn54.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn54.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn54.Caption = "Наименование";
            this.GridColumn54.ColumnEdit = this.memoSpecFKName;
            this.GridColumn54.FieldName = "Наименование";
            this.GridColumn54.Name = "GridColumn54";
            this.GridColumn54.OptionsColumn.FixedWidth = true;
            this.GridColumn54.Visible = true;
            this.GridColumn54.VisibleIndex = 2;
            this.GridColumn54.Width = 500;
            // 
            // GridColumn57
            // 
            this.GridColumn57.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn57.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn57.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn57.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9.75F);
            this.GridColumn57.AppearanceHeader.Options.UseFont = true;
            this.GridColumn57.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn57.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn57.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn57.Caption = "Курс";
            this.GridColumn57.FieldName = "Курс";
            this.GridColumn57.Name = "GridColumn57";
            this.GridColumn57.OptionsColumn.FixedWidth = true;
            this.GridColumn57.Visible = true;
            this.GridColumn57.VisibleIndex = 3;
            this.GridColumn57.Width = 60;
            // 
            // GridColumn56
            // 
            this.GridColumn56.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn56.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn56.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn56.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9.75F);
            this.GridColumn56.AppearanceHeader.Options.UseFont = true;
            this.GridColumn56.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn56.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn56.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn56.Caption = "Семестр";
            this.GridColumn56.FieldName = "Семестр";
            this.GridColumn56.Name = "GridColumn56";
            this.GridColumn56.OptionsColumn.FixedWidth = true;
            this.GridColumn56.Visible = true;
            this.GridColumn56.VisibleIndex = 4;
            this.GridColumn56.Width = 60;
            // 
            // GridColumn50
            // 
            this.GridColumn50.AppearanceHeader.Options.UseImage = true;
            this.GridColumn50.Caption = "+";
            this.GridColumn50.ColumnEdit = this.RepositoryItemCheckEdit2;
            this.GridColumn50.ImageAlignment = System.Drawing.StringAlignment.Center;
            this.GridColumn50.ImageIndex = 1;
            this.GridColumn50.Name = "GridColumn50";
            this.GridColumn50.Visible = true;
            this.GridColumn50.VisibleIndex = 5;
            this.GridColumn50.Width = 20;
            // 
            // GridColumn67
            // 
            this.GridColumn67.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn67.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn67.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn67.AppearanceHeader.Options.UseImage = true;
            this.GridColumn67.Caption = "х";
            this.GridColumn67.FieldName = "Delete";
            this.GridColumn67.ImageAlignment = System.Drawing.StringAlignment.Center;
            this.GridColumn67.ImageIndex = 0;
            this.GridColumn67.Name = "GridColumn67";
            this.GridColumn67.OptionsColumn.AllowEdit = false;
            this.GridColumn67.OptionsColumn.FixedWidth = true;
            this.GridColumn67.ToolTip = "Удалить";
            this.GridColumn67.Visible = true;
            this.GridColumn67.VisibleIndex = 6;
            this.GridColumn67.Width = 20;
            // 
            // tsSpec
            // 
            this.tsSpec.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.tsSpec.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbAddComplexFK,
            this.tsbEditSpecCtrl,
            this.ToolStripSeparator16,
            this.tsbShowComis});
            this.tsSpec.Location = new System.Drawing.Point(0, 0);
            this.tsSpec.Name = "tsSpec";
            this.tsSpec.Size = new System.Drawing.Size(760, 25);
            this.tsSpec.TabIndex = 41;
            this.tsSpec.Text = "ToolStrip1";
            // 
            // tsbAddComplexFK
            // 
            this.tsbAddComplexFK.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsbAddComplexFK.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbAddComplexFK.Name = "tsbAddComplexFK";
            this.tsbAddComplexFK.Size = new System.Drawing.Size(79, 22);
            this.tsbAddComplexFK.Text = "Добавить";
            this.tsbAddComplexFK.Click += new System.EventHandler(this.tsbAddComplexFK_Click);
            // 
            // tsbEditSpecCtrl
            // 
            this.tsbEditSpecCtrl.Image = global::DRANOLOR.Properties.Resources.edit;
            this.tsbEditSpecCtrl.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbEditSpecCtrl.Name = "tsbEditSpecCtrl";
            this.tsbEditSpecCtrl.Size = new System.Drawing.Size(107, 22);
            this.tsbEditSpecCtrl.Text = "Редактировать";
            this.tsbEditSpecCtrl.Click += new System.EventHandler(this.tsbEditSpecCtrl_Click);
            // 
            // ToolStripSeparator16
            // 
            this.ToolStripSeparator16.Name = "ToolStripSeparator16";
            this.ToolStripSeparator16.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbShowComis
            // 
            this.tsbShowComis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbShowComis.Image = global::DRANOLOR.Properties.Resources.hideBottom;
            this.tsbShowComis.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbShowComis.Name = "tsbShowComis";
            this.tsbShowComis.Size = new System.Drawing.Size(23, 22);
            this.tsbShowComis.Text = "Скрыть/отобразить панель с комиссиями";
            this.tsbShowComis.Click += new System.EventHandler(this.tsbShowComis_Click);
            // 
            // ucLockScreen1
            // 
            this.ucLockScreen1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucLockScreen1.Location = new System.Drawing.Point(760, 25);
            this.ucLockScreen1.Name = "ucLockScreen1";
            this.ucLockScreen1.Size = new System.Drawing.Size(0, 246);
            this.ucLockScreen1.TabIndex = 43;
            // 
            // ucSpecFK
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoScroll = true;
            this.Controls.Add(this.ucLockScreen1);
            this.Controls.Add(this.gcSpec);
            this.Controls.Add(this.tsSpec);
            this.Name = "ucSpecFK";
            this.Size = new System.Drawing.Size(757, 271);
            this.Load += new System.EventHandler(this.ucSpecFK_Load);
            ((System.ComponentModel.ISupportInitialize)(this.gvSpecDisc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.memoSpecFKName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcSpec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvSpec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemImageEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView5)).EndInit();
            this.tsSpec.ResumeLayout(false);
            this.tsSpec.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
        internal System.Windows.Forms.ToolStrip tsSpec;
        internal System.Windows.Forms.ToolStripButton tsbAddComplexFK;
        internal System.Windows.Forms.ToolStripButton tsbEditSpecCtrl;
        internal System.Windows.Forms.ToolStripSeparator ToolStripSeparator16;
        internal System.Windows.Forms.ToolStripButton tsbShowComis;
        internal System.Windows.Forms.ImageList ImageList1;
        internal DevExpress.XtraGrid.GridControl gcSpec;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvSpecDisc;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn51;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn48;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn49;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit memoSpecFKName;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn79;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn76;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn75;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn47;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvSpec;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn33;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn38;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn39;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn40;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn41;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn42;
        internal DevExpress.XtraGrid.Columns.GridColumn BandedGridColumn43;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEdit3;
        internal DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit2;
        internal DevExpress.XtraEditors.Repository.RepositoryItemImageEdit RepositoryItemImageEdit1;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView9;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView5;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn52;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn53;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn54;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn57;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn56;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn50;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn67;
        private ucLockScreen ucLockScreen1;
    }
}
