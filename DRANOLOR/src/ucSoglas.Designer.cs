namespace DRANOLOR
{
    partial class ucSoglas
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraGrid.StyleFormatCondition();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            this.gcInfo = new DevExpress.XtraGrid.GridControl();
            this.gvInfo = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.GridView3 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridView9 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridView10 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.BandedGridView2 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.GridBand29 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridBand30 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn73 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn74 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn75 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridBand31 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn76 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridBand32 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn77 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn78 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn79 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn80 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridBand33 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn81 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn82 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn83 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn84 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridBand34 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn85 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn86 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn87 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn88 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.GridView11 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.dgvPlans = new System.Windows.Forms.DataGridView();
            this.clPath = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.gcUnits = new DevExpress.XtraGrid.GridControl();
            this.gvUnits = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clUnits = new DevExpress.XtraGrid.Columns.GridColumn();
            this.lblInfo = new System.Windows.Forms.Label();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tsbAdd = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiAddFolder = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAddFile = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiLoadFromDB = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsmiDelSelect = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiClear = new System.Windows.Forms.ToolStripMenuItem();
            this.tsbStart = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbImportLog = new System.Windows.Forms.ToolStripButton();
            this.GridBand7 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.grCheckBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.grControlBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridBand28 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            ((System.ComponentModel.ISupportInitialize)(this.gcInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView10)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.BandedGridView2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView11)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvPlans)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcUnits)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvUnits)).BeginInit();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // gcInfo
            // 
            this.gcInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcInfo.Location = new System.Drawing.Point(0, 25);
            this.gcInfo.MainView = this.gvInfo;
            this.gcInfo.Name = "gcInfo";
            this.gcInfo.Size = new System.Drawing.Size(653, 711);
            this.gcInfo.TabIndex = 9;
            this.gcInfo.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvInfo,
            this.GridView3,
            this.GridView9,
            this.GridView10,
            this.BandedGridView2,
            this.GridView11});
            // 
            // gvInfo
            // 
            this.gvInfo.Appearance.BandPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.BandPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.BandPanel.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvInfo.Appearance.BandPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.BandPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.BandPanel.Options.UseBorderColor = true;
            this.gvInfo.Appearance.BandPanel.Options.UseFont = true;
            this.gvInfo.Appearance.BandPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.BandPanel.Options.UseTextOptions = true;
            this.gvInfo.Appearance.BandPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.BandPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.BandPanelBackground.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.BandPanelBackground.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.BandPanelBackground.Options.UseBackColor = true;
            this.gvInfo.Appearance.BandPanelBackground.Options.UseTextOptions = true;
            this.gvInfo.Appearance.BandPanelBackground.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.BandPanelBackground.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvInfo.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvInfo.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvInfo.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvInfo.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvInfo.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvInfo.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.Empty.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.Empty.Options.UseBackColor = true;
            this.gvInfo.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            this.gvInfo.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            this.gvInfo.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.EvenRow.Options.UseBorderColor = true;
            this.gvInfo.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvInfo.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvInfo.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvInfo.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.FilterPanel.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.FilterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvInfo.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvInfo.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.gvInfo.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvInfo.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvInfo.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(129)))), ((int)(((byte)(171)))), ((int)(((byte)(177)))));
            this.gvInfo.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvInfo.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvInfo.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(209)))), ((int)(((byte)(188)))));
            this.gvInfo.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(209)))), ((int)(((byte)(188)))));
            this.gvInfo.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvInfo.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvInfo.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvInfo.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.GroupPanel.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvInfo.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvInfo.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.gvInfo.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.HeaderPanelBackground.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.HeaderPanelBackground.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.HeaderPanelBackground.Options.UseBackColor = true;
            this.gvInfo.Appearance.HeaderPanelBackground.Options.UseTextOptions = true;
            this.gvInfo.Appearance.HeaderPanelBackground.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.HeaderPanelBackground.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(186)))), ((int)(((byte)(211)))), ((int)(((byte)(215)))));
            this.gvInfo.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(130)))), ((int)(((byte)(134)))));
            this.gvInfo.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.gvInfo.Appearance.HorzLine.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvInfo.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvInfo.Appearance.HorzLine.Options.UseBorderColor = true;
            this.gvInfo.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.OddRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.OddRow.Options.UseBorderColor = true;
            this.gvInfo.Appearance.OddRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(250)))), ((int)(((byte)(250)))), ((int)(((byte)(240)))));
            this.gvInfo.Appearance.Preview.Font = new System.Drawing.Font("Verdana", 7.5F);
            this.gvInfo.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(130)))), ((int)(((byte)(134)))));
            this.gvInfo.Appearance.Preview.Options.UseBackColor = true;
            this.gvInfo.Appearance.Preview.Options.UseFont = true;
            this.gvInfo.Appearance.Preview.Options.UseForeColor = true;
            this.gvInfo.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.Row.Options.UseBackColor = true;
            this.gvInfo.Appearance.Row.Options.UseForeColor = true;
            this.gvInfo.Appearance.RowSeparator.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.RowSeparator.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvInfo.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(159)))), ((int)(((byte)(201)))), ((int)(((byte)(207)))));
            this.gvInfo.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.TopNewRow.BackColor = System.Drawing.Color.White;
            this.gvInfo.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.gvInfo.Appearance.VertLine.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvInfo.Appearance.VertLine.Options.UseBackColor = true;
            this.gvInfo.Appearance.VertLine.Options.UseBorderColor = true;
            this.gvInfo.AppearancePrint.BandPanel.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvInfo.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.Gainsboro;
            this.gvInfo.AppearancePrint.GroupRow.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.gvInfo.AppearancePrint.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseFont = true;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseForeColor = true;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvInfo.AppearancePrint.HeaderPanel.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvInfo.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvInfo.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvInfo.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvInfo.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvInfo.AppearancePrint.Row.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.GridBand7,
            this.grCheckBand,
            this.grControlBand,
            this.GridBand28});
            this.gvInfo.ColumnPanelRowHeight = 40;
            this.gvInfo.FixedLineWidth = 1;
            styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.White;
            styleFormatCondition1.Appearance.BackColor2 = System.Drawing.Color.PaleGreen;
            styleFormatCondition1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            styleFormatCondition1.Appearance.Options.UseBackColor = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "1 == 0";
            styleFormatCondition1.Tag = true;
            styleFormatCondition1.Value1 = true;
            this.gvInfo.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1});
            this.gvInfo.GridControl = this.gcInfo;
            this.gvInfo.HorzScrollStep = 1;
            this.gvInfo.Name = "gvInfo";
            this.gvInfo.OptionsBehavior.AutoExpandAllGroups = true;
            this.gvInfo.OptionsBehavior.Editable = false;
            this.gvInfo.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvInfo.OptionsCustomization.AllowBandMoving = false;
            this.gvInfo.OptionsCustomization.AllowColumnMoving = false;
            this.gvInfo.OptionsDetail.ShowDetailTabs = false;
            this.gvInfo.OptionsPrint.AutoWidth = false;
            this.gvInfo.OptionsPrint.ExpandAllDetails = true;
            this.gvInfo.OptionsPrint.PrintDetails = true;
            this.gvInfo.OptionsPrint.PrintGroupFooter = false;
            this.gvInfo.OptionsPrint.ShowPrintExportProgress = false;
            this.gvInfo.OptionsPrint.UsePrintStyles = true;
            this.gvInfo.OptionsSelection.MultiSelect = true;
            this.gvInfo.OptionsView.AllowHtmlDrawHeaders = true;
            this.gvInfo.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvInfo.OptionsView.ColumnAutoWidth = false;
            this.gvInfo.OptionsView.EnableAppearanceEvenRow = true;
            this.gvInfo.OptionsView.EnableAppearanceOddRow = true;
            this.gvInfo.OptionsView.RowAutoHeight = true;
            this.gvInfo.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvInfo.OptionsView.ShowGroupPanel = false;
            this.gvInfo.OptionsView.ShowIndicator = false;
            this.gvInfo.RowHeight = 18;
            this.gvInfo.RowSeparatorHeight = 1;
            // 
            // GridView3
            // 
            this.GridView3.Appearance.FixedLine.BackColor = System.Drawing.Color.DimGray;
            this.GridView3.Appearance.FixedLine.Options.UseBackColor = true;
            this.GridView3.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(212)))));
            this.GridView3.Appearance.FocusedCell.Options.UseBackColor = true;
            this.GridView3.Appearance.FocusedCell.Options.UseTextOptions = true;
            this.GridView3.Appearance.FocusedCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.Appearance.FocusedCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView3.Appearance.FocusedRow.BorderColor = System.Drawing.Color.Black;
            this.GridView3.Appearance.FocusedRow.Options.UseBackColor = true;
            this.GridView3.Appearance.FocusedRow.Options.UseBorderColor = true;
            this.GridView3.Appearance.FocusedRow.Options.UseTextOptions = true;
            this.GridView3.Appearance.FocusedRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.Appearance.FocusedRow.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.Appearance.FocusedRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView3.Appearance.HeaderPanel.BackColor = System.Drawing.Color.PaleTurquoise;
            this.GridView3.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.DimGray;
            this.GridView3.Appearance.HeaderPanel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.GridView3.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.GridView3.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.GridView3.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.GridView3.Appearance.HeaderPanel.Options.UseFont = true;
            this.GridView3.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.GridView3.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.Appearance.HeaderPanel.TextOptions.Trimming = DevExpress.Utils.Trimming.Word;
            this.GridView3.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.Appearance.HorzLine.BackColor = System.Drawing.Color.DimGray;
            this.GridView3.Appearance.HorzLine.Options.UseBackColor = true;
            this.GridView3.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView3.Appearance.Preview.BorderColor = System.Drawing.Color.Black;
            this.GridView3.Appearance.Preview.Options.UseBackColor = true;
            this.GridView3.Appearance.Preview.Options.UseBorderColor = true;
            this.GridView3.Appearance.Preview.Options.UseTextOptions = true;
            this.GridView3.Appearance.Preview.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.Appearance.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.Appearance.Preview.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView3.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView3.Appearance.Row.BorderColor = System.Drawing.Color.Black;
            this.GridView3.Appearance.Row.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.GridView3.Appearance.Row.Options.UseBackColor = true;
            this.GridView3.Appearance.Row.Options.UseBorderColor = true;
            this.GridView3.Appearance.Row.Options.UseFont = true;
            this.GridView3.Appearance.Row.Options.UseTextOptions = true;
            this.GridView3.Appearance.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.Appearance.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.Appearance.Row.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView3.Appearance.SelectedRow.Options.UseTextOptions = true;
            this.GridView3.Appearance.SelectedRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.Appearance.SelectedRow.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.Appearance.VertLine.BackColor = System.Drawing.Color.DimGray;
            this.GridView3.Appearance.VertLine.Options.UseBackColor = true;
            this.GridView3.AppearancePrint.HeaderPanel.BorderColor = System.Drawing.Color.DimGray;
            this.GridView3.AppearancePrint.HeaderPanel.Options.UseBorderColor = true;
            this.GridView3.AppearancePrint.Lines.BorderColor = System.Drawing.Color.DimGray;
            this.GridView3.AppearancePrint.Lines.Options.UseBorderColor = true;
            this.GridView3.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.GridView3.AppearancePrint.Preview.Options.UseBackColor = true;
            this.GridView3.AppearancePrint.Preview.Options.UseTextOptions = true;
            this.GridView3.AppearancePrint.Preview.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.AppearancePrint.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.AppearancePrint.Preview.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView3.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.GridView3.AppearancePrint.Row.Options.UseBackColor = true;
            this.GridView3.AppearancePrint.Row.Options.UseTextOptions = true;
            this.GridView3.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView3.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView3.AppearancePrint.Row.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView3.ChildGridLevelName = "Children_2";
            this.GridView3.ColumnPanelRowHeight = 55;
            this.GridView3.DetailHeight = 2000;
            this.GridView3.FixedLineWidth = 1;
            this.GridView3.GridControl = this.gcInfo;
            this.GridView3.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.GridView3.Name = "GridView3";
            this.GridView3.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.GridView3.OptionsDetail.ShowDetailTabs = false;
            this.GridView3.OptionsPrint.AutoWidth = false;
            this.GridView3.OptionsPrint.ExpandAllDetails = true;
            this.GridView3.OptionsPrint.PrintDetails = true;
            this.GridView3.OptionsPrint.PrintFooter = false;
            this.GridView3.OptionsPrint.PrintGroupFooter = false;
            this.GridView3.OptionsPrint.PrintHeader = false;
            this.GridView3.OptionsPrint.ShowPrintExportProgress = false;
            this.GridView3.OptionsPrint.UsePrintStyles = true;
            this.GridView3.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.GridView3.OptionsSelection.MultiSelect = true;
            this.GridView3.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect;
            this.GridView3.OptionsView.AutoCalcPreviewLineCount = true;
            this.GridView3.OptionsView.ColumnAutoWidth = false;
            this.GridView3.OptionsView.RowAutoHeight = true;
            this.GridView3.OptionsView.ShowColumnHeaders = false;
            this.GridView3.OptionsView.ShowGroupPanel = false;
            this.GridView3.OptionsView.ShowIndicator = false;
            this.GridView3.RowHeight = 18;
            this.GridView3.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.None;
            this.GridView3.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.GridView3.ViewCaption = "Модуль";
            // 
            // GridView9
            // 
            this.GridView9.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView9.Appearance.FocusedCell.Options.UseBackColor = true;
            this.GridView9.Appearance.FocusedCell.Options.UseTextOptions = true;
            this.GridView9.Appearance.FocusedCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView9.Appearance.FocusedCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView9.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView9.Appearance.FocusedRow.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.GridView9.Appearance.FocusedRow.Options.UseBackColor = true;
            this.GridView9.Appearance.FocusedRow.Options.UseFont = true;
            this.GridView9.Appearance.FocusedRow.Options.UseTextOptions = true;
            this.GridView9.Appearance.FocusedRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView9.Appearance.FocusedRow.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView9.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.GridView9.Appearance.HorzLine.Options.UseBackColor = true;
            this.GridView9.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView9.Appearance.Preview.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.GridView9.Appearance.Preview.Options.UseBackColor = true;
            this.GridView9.Appearance.Preview.Options.UseFont = true;
            this.GridView9.Appearance.Preview.Options.UseTextOptions = true;
            this.GridView9.Appearance.Preview.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView9.Appearance.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView9.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView9.Appearance.Row.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.GridView9.Appearance.Row.Options.UseBackColor = true;
            this.GridView9.Appearance.Row.Options.UseFont = true;
            this.GridView9.Appearance.SelectedRow.Options.UseTextOptions = true;
            this.GridView9.Appearance.SelectedRow.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView9.Appearance.SelectedRow.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView9.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.GridView9.Appearance.VertLine.Options.UseBackColor = true;
            this.GridView9.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.GridView9.AppearancePrint.Preview.Options.UseBackColor = true;
            this.GridView9.AppearancePrint.Preview.Options.UseTextOptions = true;
            this.GridView9.AppearancePrint.Preview.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView9.AppearancePrint.Preview.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView9.AppearancePrint.Preview.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView9.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.GridView9.AppearancePrint.Row.Options.UseBackColor = true;
            this.GridView9.AppearancePrint.Row.Options.UseTextOptions = true;
            this.GridView9.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridView9.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridView9.AppearancePrint.Row.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.GridView9.ChildGridLevelName = "Children_3";
            this.GridView9.FixedLineWidth = 1;
            this.GridView9.GridControl = this.gcInfo;
            this.GridView9.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.GridView9.Name = "GridView9";
            this.GridView9.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.GridView9.OptionsCustomization.AllowRowSizing = true;
            this.GridView9.OptionsDetail.ShowDetailTabs = false;
            this.GridView9.OptionsPrint.AutoWidth = false;
            this.GridView9.OptionsPrint.ExpandAllDetails = true;
            this.GridView9.OptionsPrint.PrintDetails = true;
            this.GridView9.OptionsPrint.PrintFooter = false;
            this.GridView9.OptionsPrint.PrintGroupFooter = false;
            this.GridView9.OptionsPrint.PrintHeader = false;
            this.GridView9.OptionsPrint.UsePrintStyles = true;
            this.GridView9.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.GridView9.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.GridView9.OptionsSelection.MultiSelect = true;
            this.GridView9.OptionsView.ColumnAutoWidth = false;
            this.GridView9.OptionsView.RowAutoHeight = true;
            this.GridView9.OptionsView.ShowColumnHeaders = false;
            this.GridView9.OptionsView.ShowGroupPanel = false;
            this.GridView9.OptionsView.ShowIndicator = false;
            this.GridView9.RowHeight = 18;
            this.GridView9.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            // 
            // GridView10
            // 
            this.GridView10.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(212)))));
            this.GridView10.Appearance.FocusedCell.Options.UseBackColor = true;
            this.GridView10.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView10.Appearance.FocusedRow.Options.UseBackColor = true;
            this.GridView10.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.GridView10.Appearance.HorzLine.Options.UseBackColor = true;
            this.GridView10.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView10.Appearance.Preview.Options.UseBackColor = true;
            this.GridView10.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.GridView10.Appearance.Row.Options.UseBackColor = true;
            this.GridView10.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.GridView10.Appearance.VertLine.Options.UseBackColor = true;
            this.GridView10.DetailHeight = 2000;
            this.GridView10.FixedLineWidth = 1;
            this.GridView10.GridControl = this.gcInfo;
            this.GridView10.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.GridView10.Name = "GridView10";
            this.GridView10.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.GridView10.OptionsCustomization.AllowRowSizing = true;
            this.GridView10.OptionsDetail.ShowDetailTabs = false;
            this.GridView10.OptionsPrint.AutoWidth = false;
            this.GridView10.OptionsPrint.ExpandAllDetails = true;
            this.GridView10.OptionsPrint.PrintDetails = true;
            this.GridView10.OptionsPrint.PrintFooter = false;
            this.GridView10.OptionsPrint.PrintGroupFooter = false;
            this.GridView10.OptionsPrint.PrintHeader = false;
            this.GridView10.OptionsPrint.UsePrintStyles = true;
            this.GridView10.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.GridView10.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.GridView10.OptionsView.ColumnAutoWidth = false;
            this.GridView10.OptionsView.RowAutoHeight = true;
            this.GridView10.OptionsView.ShowColumnHeaders = false;
            this.GridView10.OptionsView.ShowDetailButtons = false;
            this.GridView10.OptionsView.ShowGroupPanel = false;
            this.GridView10.OptionsView.ShowIndicator = false;
            this.GridView10.RowHeight = 18;
            this.GridView10.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            // 
            // BandedGridView2
            // 
            this.BandedGridView2.Appearance.RowSeparator.BackColor = System.Drawing.SystemColors.ControlDark;
            this.BandedGridView2.Appearance.RowSeparator.Options.UseBackColor = true;
            this.BandedGridView2.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.GridBand29,
            this.GridBand33,
            this.GridBand34});
            this.BandedGridView2.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.BandedGridColumn73,
            this.BandedGridColumn74,
            this.BandedGridColumn75,
            this.BandedGridColumn76,
            this.BandedGridColumn77,
            this.BandedGridColumn78,
            this.BandedGridColumn79,
            this.BandedGridColumn80,
            this.BandedGridColumn82,
            this.BandedGridColumn85,
            this.BandedGridColumn83,
            this.BandedGridColumn84,
            this.BandedGridColumn86,
            this.BandedGridColumn87,
            this.BandedGridColumn88,
            this.BandedGridColumn81});
            this.BandedGridView2.GridControl = this.gcInfo;
            this.BandedGridView2.Name = "BandedGridView2";
            this.BandedGridView2.RowSeparatorHeight = 1;
            // 
            // GridBand29
            // 
            this.GridBand29.Caption = "Customer";
            this.GridBand29.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.GridBand30,
            this.GridBand31,
            this.GridBand32});
            this.GridBand29.Name = "GridBand29";
            this.GridBand29.Width = 68;
            // 
            // GridBand30
            // 
            this.GridBand30.Caption = "Name";
            this.GridBand30.Columns.Add(this.BandedGridColumn73);
            this.GridBand30.Columns.Add(this.BandedGridColumn74);
            this.GridBand30.Columns.Add(this.BandedGridColumn75);
            this.GridBand30.ImageIndex = 2;
            this.GridBand30.Name = "GridBand30";
            this.GridBand30.Width = 28;
            // 
            // BandedGridColumn73
            // 
            this.BandedGridColumn73.Caption = "ID";
            this.BandedGridColumn73.FieldName = "ID";
            this.BandedGridColumn73.Name = "BandedGridColumn73";
            this.BandedGridColumn73.Width = 47;
            // 
            // BandedGridColumn74
            // 
            this.BandedGridColumn74.Caption = "First Name";
            this.BandedGridColumn74.FieldName = "FirstName";
            this.BandedGridColumn74.Name = "BandedGridColumn74";
            this.BandedGridColumn74.Visible = true;
            this.BandedGridColumn74.Width = 28;
            // 
            // BandedGridColumn75
            // 
            this.BandedGridColumn75.Caption = "Last Name";
            this.BandedGridColumn75.FieldName = "LastName";
            this.BandedGridColumn75.Name = "BandedGridColumn75";
            this.BandedGridColumn75.Visible = true;
            this.BandedGridColumn75.Width = 28;
            // 
            // GridBand31
            // 
            this.GridBand31.Caption = "Company";
            this.GridBand31.Columns.Add(this.BandedGridColumn76);
            this.GridBand31.Name = "GridBand31";
            this.GridBand31.Visible = false;
            this.GridBand31.Width = 108;
            // 
            // BandedGridColumn76
            // 
            this.BandedGridColumn76.AutoFillDown = true;
            this.BandedGridColumn76.Caption = "Company";
            this.BandedGridColumn76.FieldName = "Company";
            this.BandedGridColumn76.Name = "BandedGridColumn76";
            this.BandedGridColumn76.Visible = true;
            this.BandedGridColumn76.Width = 108;
            // 
            // GridBand32
            // 
            this.GridBand32.Caption = "Address";
            this.GridBand32.Columns.Add(this.BandedGridColumn77);
            this.GridBand32.Columns.Add(this.BandedGridColumn78);
            this.GridBand32.Columns.Add(this.BandedGridColumn79);
            this.GridBand32.Columns.Add(this.BandedGridColumn80);
            this.GridBand32.Name = "GridBand32";
            this.GridBand32.Width = 40;
            // 
            // BandedGridColumn77
            // 
            this.BandedGridColumn77.Caption = "Address";
            this.BandedGridColumn77.FieldName = "Address";
            this.BandedGridColumn77.ImageIndex = 1;
            this.BandedGridColumn77.Name = "BandedGridColumn77";
            this.BandedGridColumn77.Visible = true;
            this.BandedGridColumn77.Width = 40;
            // 
            // BandedGridColumn78
            // 
            this.BandedGridColumn78.Caption = "City";
            this.BandedGridColumn78.FieldName = "City";
            this.BandedGridColumn78.Name = "BandedGridColumn78";
            this.BandedGridColumn78.Visible = true;
            this.BandedGridColumn78.Width = 20;
            // 
            // BandedGridColumn79
            // 
            this.BandedGridColumn79.Caption = "State";
            this.BandedGridColumn79.FieldName = "State";
            this.BandedGridColumn79.Name = "BandedGridColumn79";
            this.BandedGridColumn79.Visible = true;
            this.BandedGridColumn79.Width = 20;
            // 
            // BandedGridColumn80
            // 
            this.BandedGridColumn80.Caption = "Zip Code";
            this.BandedGridColumn80.FieldName = "ZipCode";
            this.BandedGridColumn80.ImageIndex = 5;
            this.BandedGridColumn80.Name = "BandedGridColumn80";
            this.BandedGridColumn80.Width = 46;
            // 
            // GridBand33
            // 
            this.GridBand33.Caption = "Other";
            this.GridBand33.Columns.Add(this.BandedGridColumn81);
            this.GridBand33.Columns.Add(this.BandedGridColumn82);
            this.GridBand33.Columns.Add(this.BandedGridColumn83);
            this.GridBand33.Columns.Add(this.BandedGridColumn84);
            this.GridBand33.ImageIndex = 4;
            this.GridBand33.Name = "GridBand33";
            this.GridBand33.Visible = false;
            this.GridBand33.Width = 187;
            // 
            // BandedGridColumn81
            // 
            this.BandedGridColumn81.Caption = "Time";
            this.BandedGridColumn81.FieldName = "Time";
            this.BandedGridColumn81.ImageIndex = 6;
            this.BandedGridColumn81.Name = "BandedGridColumn81";
            this.BandedGridColumn81.Width = 109;
            // 
            // BandedGridColumn82
            // 
            this.BandedGridColumn82.Caption = "Customer";
            this.BandedGridColumn82.FieldName = "Customer";
            this.BandedGridColumn82.Name = "BandedGridColumn82";
            this.BandedGridColumn82.Visible = true;
            this.BandedGridColumn82.Width = 78;
            // 
            // BandedGridColumn83
            // 
            this.BandedGridColumn83.Caption = "Home Phone";
            this.BandedGridColumn83.FieldName = "HomePhone";
            this.BandedGridColumn83.ImageIndex = 0;
            this.BandedGridColumn83.Name = "BandedGridColumn83";
            this.BandedGridColumn83.RowIndex = 1;
            this.BandedGridColumn83.Visible = true;
            this.BandedGridColumn83.Width = 187;
            // 
            // BandedGridColumn84
            // 
            this.BandedGridColumn84.Caption = "Fax Phone";
            this.BandedGridColumn84.FieldName = "FaxPhone";
            this.BandedGridColumn84.Name = "BandedGridColumn84";
            this.BandedGridColumn84.RowIndex = 2;
            this.BandedGridColumn84.Width = 187;
            // 
            // GridBand34
            // 
            this.GridBand34.Caption = "Payment";
            this.GridBand34.Columns.Add(this.BandedGridColumn85);
            this.GridBand34.Columns.Add(this.BandedGridColumn86);
            this.GridBand34.Columns.Add(this.BandedGridColumn87);
            this.GridBand34.Columns.Add(this.BandedGridColumn88);
            this.GridBand34.ImageIndex = 3;
            this.GridBand34.Name = "GridBand34";
            this.GridBand34.Width = 314;
            // 
            // BandedGridColumn85
            // 
            this.BandedGridColumn85.Caption = "Purchase Date";
            this.BandedGridColumn85.FieldName = "PurchaseDate";
            this.BandedGridColumn85.Name = "BandedGridColumn85";
            this.BandedGridColumn85.Visible = true;
            this.BandedGridColumn85.Width = 314;
            // 
            // BandedGridColumn86
            // 
            this.BandedGridColumn86.Caption = "Payment Type";
            this.BandedGridColumn86.FieldName = "PaymentType";
            this.BandedGridColumn86.Name = "BandedGridColumn86";
            this.BandedGridColumn86.Visible = true;
            this.BandedGridColumn86.Width = 163;
            // 
            // BandedGridColumn87
            // 
            this.BandedGridColumn87.Caption = "Payment Amount";
            this.BandedGridColumn87.DisplayFormat.FormatString = "c";
            this.BandedGridColumn87.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.BandedGridColumn87.FieldName = "PaymentAmount";
            this.BandedGridColumn87.Name = "BandedGridColumn87";
            this.BandedGridColumn87.Visible = true;
            this.BandedGridColumn87.Width = 151;
            // 
            // BandedGridColumn88
            // 
            this.BandedGridColumn88.Caption = "Copies";
            this.BandedGridColumn88.FieldName = "Copies";
            this.BandedGridColumn88.Name = "BandedGridColumn88";
            this.BandedGridColumn88.Width = 235;
            // 
            // GridView11
            // 
            this.GridView11.GridControl = this.gcInfo;
            this.GridView11.Name = "GridView11";
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 25);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.splitContainer2);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.gcInfo);
            this.splitContainer1.Panel2.Controls.Add(this.lblInfo);
            this.splitContainer1.Size = new System.Drawing.Size(984, 736);
            this.splitContainer1.SplitterDistance = 327;
            this.splitContainer1.TabIndex = 10;
            // 
            // splitContainer2
            // 
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.Controls.Add(this.dgvPlans);
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.Controls.Add(this.gcUnits);
            this.splitContainer2.Size = new System.Drawing.Size(327, 736);
            this.splitContainer2.SplitterDistance = 366;
            this.splitContainer2.TabIndex = 0;
            // 
            // dgvPlans
            // 
            this.dgvPlans.AllowUserToAddRows = false;
            this.dgvPlans.AllowUserToResizeRows = false;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.PaleGreen;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvPlans.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.dgvPlans.BackgroundColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.SkyBlue;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvPlans.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.dgvPlans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvPlans.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clPath,
            this.clName});
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.PaleGreen;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvPlans.DefaultCellStyle = dataGridViewCellStyle3;
            this.dgvPlans.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvPlans.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.dgvPlans.Location = new System.Drawing.Point(0, 0);
            this.dgvPlans.MultiSelect = false;
            this.dgvPlans.Name = "dgvPlans";
            this.dgvPlans.ReadOnly = true;
            this.dgvPlans.RowHeadersVisible = false;
            this.dgvPlans.RowTemplate.Height = 20;
            this.dgvPlans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvPlans.Size = new System.Drawing.Size(327, 366);
            this.dgvPlans.TabIndex = 0;
            this.dgvPlans.SelectionChanged += new System.EventHandler(this.dgvPlans_SelectionChanged);
            // 
            // clPath
            // 
            this.clPath.HeaderText = "Путь";
            this.clPath.Name = "clPath";
            this.clPath.ReadOnly = true;
            this.clPath.Visible = false;
            // 
            // clName
            // 
            this.clName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clName.HeaderText = "Планы для проверки";
            this.clName.Name = "clName";
            this.clName.ReadOnly = true;
            // 
            // gcUnits
            // 
            this.gcUnits.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcUnits.Location = new System.Drawing.Point(0, 0);
            this.gcUnits.MainView = this.gvUnits;
            this.gcUnits.Name = "gcUnits";
            this.gcUnits.Size = new System.Drawing.Size(327, 366);
            this.gcUnits.TabIndex = 1;
            this.gcUnits.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvUnits});
            // 
            // gvUnits
            // 
            this.gvUnits.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvUnits.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvUnits.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvUnits.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvUnits.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvUnits.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvUnits.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvUnits.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvUnits.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvUnits.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvUnits.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.Empty.BackColor2 = System.Drawing.Color.White;
            this.gvUnits.Appearance.Empty.Options.UseBackColor = true;
            this.gvUnits.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            this.gvUnits.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            this.gvUnits.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.EvenRow.Options.UseBorderColor = true;
            this.gvUnits.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvUnits.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvUnits.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvUnits.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvUnits.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvUnits.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvUnits.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.FilterPanel.BackColor2 = System.Drawing.Color.White;
            this.gvUnits.Appearance.FilterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvUnits.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvUnits.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvUnits.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvUnits.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.gvUnits.Appearance.FocusedCell.BackColor2 = System.Drawing.Color.PaleGreen;
            this.gvUnits.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.FocusedCell.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUnits.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvUnits.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvUnits.Appearance.FocusedRow.BackColor = System.Drawing.Color.White;
            this.gvUnits.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.PaleGreen;
            this.gvUnits.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvUnits.Appearance.FocusedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUnits.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvUnits.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvUnits.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvUnits.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvUnits.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvUnits.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvUnits.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(209)))), ((int)(((byte)(188)))));
            this.gvUnits.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(209)))), ((int)(((byte)(188)))));
            this.gvUnits.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvUnits.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvUnits.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvUnits.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvUnits.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvUnits.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvUnits.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvUnits.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.GroupPanel.BackColor2 = System.Drawing.Color.White;
            this.gvUnits.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvUnits.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvUnits.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvUnits.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvUnits.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvUnits.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvUnits.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvUnits.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvUnits.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvUnits.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvUnits.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvUnits.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.gvUnits.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvUnits.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvUnits.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.White;
            this.gvUnits.Appearance.HideSelectionRow.BackColor2 = System.Drawing.Color.PaleGreen;
            this.gvUnits.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(130)))), ((int)(((byte)(134)))));
            this.gvUnits.Appearance.HideSelectionRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUnits.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvUnits.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.gvUnits.Appearance.HorzLine.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvUnits.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvUnits.Appearance.HorzLine.Options.UseBorderColor = true;
            this.gvUnits.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.OddRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.OddRow.Options.UseBorderColor = true;
            this.gvUnits.Appearance.OddRow.Options.UseForeColor = true;
            this.gvUnits.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(250)))), ((int)(((byte)(250)))), ((int)(((byte)(240)))));
            this.gvUnits.Appearance.Preview.Font = new System.Drawing.Font("Verdana", 7.5F);
            this.gvUnits.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(130)))), ((int)(((byte)(134)))));
            this.gvUnits.Appearance.Preview.Options.UseBackColor = true;
            this.gvUnits.Appearance.Preview.Options.UseFont = true;
            this.gvUnits.Appearance.Preview.Options.UseForeColor = true;
            this.gvUnits.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.Row.Options.UseBackColor = true;
            this.gvUnits.Appearance.Row.Options.UseForeColor = true;
            this.gvUnits.Appearance.RowSeparator.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvUnits.Appearance.RowSeparator.BackColor2 = System.Drawing.Color.White;
            this.gvUnits.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvUnits.Appearance.SelectedRow.BackColor = System.Drawing.Color.White;
            this.gvUnits.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.PaleGreen;
            this.gvUnits.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black;
            this.gvUnits.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvUnits.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvUnits.Appearance.TopNewRow.BackColor = System.Drawing.Color.White;
            this.gvUnits.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvUnits.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.gvUnits.Appearance.VertLine.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvUnits.Appearance.VertLine.Options.UseBackColor = true;
            this.gvUnits.Appearance.VertLine.Options.UseBorderColor = true;
            this.gvUnits.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clUnits});
            this.gvUnits.GridControl = this.gcUnits;
            this.gvUnits.Name = "gvUnits";
            this.gvUnits.OptionsBehavior.Editable = false;
            this.gvUnits.OptionsCustomization.AllowGroup = false;
            this.gvUnits.OptionsDetail.EnableMasterViewMode = false;
            this.gvUnits.OptionsView.EnableAppearanceEvenRow = true;
            this.gvUnits.OptionsView.EnableAppearanceOddRow = true;
            this.gvUnits.OptionsView.ShowAutoFilterRow = true;
            this.gvUnits.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvUnits.OptionsView.ShowGroupPanel = false;
            this.gvUnits.OptionsView.ShowIndicator = false;
            this.gvUnits.DoubleClick += new System.EventHandler(this.gvUnits_DoubleClick);
            // 
            // clUnits
            // 
            this.clUnits.AppearanceHeader.Options.UseTextOptions = true;
            this.clUnits.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clUnits.Caption = "Доступные дисциплины/практики";
            this.clUnits.FieldName = "Дисциплина";
            this.clUnits.Name = "clUnits";
            this.clUnits.Visible = true;
            this.clUnits.VisibleIndex = 0;
            // 
            // lblInfo
            // 
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblInfo.ForeColor = System.Drawing.Color.SteelBlue;
            this.lblInfo.Location = new System.Drawing.Point(0, 0);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(653, 25);
            this.lblInfo.TabIndex = 10;
            this.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // toolStrip1
            // 
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbAdd,
            this.tsbStart,
            this.toolStripSeparator2,
            this.tsbImportLog});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(984, 25);
            this.toolStrip1.TabIndex = 11;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // tsbAdd
            // 
            this.tsbAdd.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiAddFolder,
            this.tsmiAddFile,
            this.tsmiLoadFromDB,
            this.toolStripSeparator1,
            this.tsmiDelSelect,
            this.tsmiClear});
            this.tsbAdd.Image = global::DRANOLOR.Properties.Resources.@add;
            this.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbAdd.Name = "tsbAdd";
            this.tsbAdd.Size = new System.Drawing.Size(175, 22);
            this.tsbAdd.Text = "Добавить/удалить планы";
            // 
            // tsmiAddFolder
            // 
            this.tsmiAddFolder.Image = global::DRANOLOR.Properties.Resources.open;
            this.tsmiAddFolder.Name = "tsmiAddFolder";
            this.tsmiAddFolder.Size = new System.Drawing.Size(186, 22);
            this.tsmiAddFolder.Text = "Добавить папку";
            this.tsmiAddFolder.Click += new System.EventHandler(this.tsmiAddFolder_Click);
            // 
            // tsmiAddFile
            // 
            this.tsmiAddFile.Image = global::DRANOLOR.Properties.Resources.page_white_stack;
            this.tsmiAddFile.Name = "tsmiAddFile";
            this.tsmiAddFile.Size = new System.Drawing.Size(186, 22);
            this.tsmiAddFile.Text = "Добавить файлы";
            this.tsmiAddFile.Click += new System.EventHandler(this.tsmiAddFile_Click);
            // 
            // tsmiLoadFromDB
            // 
            this.tsmiLoadFromDB.Image = global::DRANOLOR.Properties.Resources.database_go16;
            this.tsmiLoadFromDB.Name = "tsmiLoadFromDB";
            this.tsmiLoadFromDB.Size = new System.Drawing.Size(186, 22);
            this.tsmiLoadFromDB.Text = "Загрузить из базы";
            this.tsmiLoadFromDB.Click += new System.EventHandler(this.tsmiLoadFromDB_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(183, 6);
            // 
            // tsmiDelSelect
            // 
            this.tsmiDelSelect.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsmiDelSelect.Name = "tsmiDelSelect";
            this.tsmiDelSelect.Size = new System.Drawing.Size(186, 22);
            this.tsmiDelSelect.Text = "Удалить выбранный";
            this.tsmiDelSelect.Click += new System.EventHandler(this.tsmiDelSelect_Click);
            // 
            // tsmiClear
            // 
            this.tsmiClear.Image = global::DRANOLOR.Properties.Resources.del_select;
            this.tsmiClear.Name = "tsmiClear";
            this.tsmiClear.Size = new System.Drawing.Size(186, 22);
            this.tsmiClear.Text = "Очистить список";
            this.tsmiClear.Click += new System.EventHandler(this.tsmiClear_Click);
            // 
            // tsbStart
            // 
            this.tsbStart.Image = global::DRANOLOR.Properties.Resources.navigate_right;
            this.tsbStart.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbStart.Name = "tsbStart";
            this.tsbStart.Size = new System.Drawing.Size(137, 22);
            this.tsbStart.Text = "Запустить проверку";
            this.tsbStart.Click += new System.EventHandler(this.tsbStart_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbImportLog
            // 
            this.tsbImportLog.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.tsbImportLog.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbImportLog.Name = "tsbImportLog";
            this.tsbImportLog.Size = new System.Drawing.Size(151, 22);
            this.tsbImportLog.Text = "Сохранить результаты";
            this.tsbImportLog.Click += new System.EventHandler(this.tsbImportLog_Click);
            // 
            // GridBand7
            // 
            this.GridBand7.AppearanceHeader.Options.UseTextOptions = true;
            this.GridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridBand7.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridBand7.Caption = "gridBand7";
            this.GridBand7.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.GridBand7.MinWidth = 20;
            this.GridBand7.Name = "GridBand7";
            this.GridBand7.Visible = false;
            this.GridBand7.Width = 75;
            // 
            // grCheckBand
            // 
            this.grCheckBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F);
            this.grCheckBand.AppearanceHeader.Options.UseFont = true;
            this.grCheckBand.Caption = "-";
            this.grCheckBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.grCheckBand.MinWidth = 20;
            this.grCheckBand.Name = "grCheckBand";
            this.grCheckBand.Visible = false;
            this.grCheckBand.Width = 35;
            // 
            // grControlBand
            // 
            this.grControlBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold);
            this.grControlBand.AppearanceHeader.Options.UseFont = true;
            this.grControlBand.AppearanceHeader.Options.UseTextOptions = true;
            this.grControlBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.grControlBand.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.grControlBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.grControlBand.Caption = "Форма контроля";
            this.grControlBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.grControlBand.MinWidth = 20;
            this.grControlBand.Name = "grControlBand";
            this.grControlBand.Visible = false;
            this.grControlBand.Width = 350;
            // 
            // GridBand28
            // 
            this.GridBand28.Caption = "ID";
            this.GridBand28.MinWidth = 20;
            this.GridBand28.Name = "GridBand28";
            this.GridBand28.Visible = false;
            this.GridBand28.Width = 75;
            // 
            // ucSoglas
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.toolStrip1);
            this.Name = "ucSoglas";
            this.Size = new System.Drawing.Size(984, 761);
            ((System.ComponentModel.ISupportInitialize)(this.gcInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView10)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.BandedGridView2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridView11)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            this.splitContainer2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvPlans)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcUnits)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvUnits)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal DevExpress.XtraGrid.GridControl gcInfo;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvInfo;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView3;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView9;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView10;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridView BandedGridView2;
        internal DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand29;
        internal DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand30;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn73;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn74;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn75;
        internal DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand31;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn76;
        internal DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand32;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn77;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn78;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn79;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn80;
        internal DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand33;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn81;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn82;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn83;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn84;
        internal DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand34;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn85;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn86;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn87;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn88;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridView11;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.SplitContainer splitContainer2;
        private DevExpress.XtraGrid.GridControl gcUnits;
        private DevExpress.XtraGrid.Views.Grid.GridView gvUnits;
        private DevExpress.XtraGrid.Columns.GridColumn clUnits;
        private System.Windows.Forms.Label lblInfo;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripDropDownButton tsbAdd;
        private System.Windows.Forms.ToolStripMenuItem tsmiAddFolder;
        private System.Windows.Forms.ToolStripMenuItem tsmiAddFile;
        private System.Windows.Forms.ToolStripMenuItem tsmiLoadFromDB;
        private System.Windows.Forms.ToolStripButton tsbStart;
        private System.Windows.Forms.DataGridView dgvPlans;
        private System.Windows.Forms.DataGridViewTextBoxColumn clPath;
        private System.Windows.Forms.DataGridViewTextBoxColumn clName;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelSelect;
        private System.Windows.Forms.ToolStripMenuItem tsmiClear;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripButton tsbImportLog;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand7;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand grCheckBand;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand grControlBand;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand28;
    }
}
