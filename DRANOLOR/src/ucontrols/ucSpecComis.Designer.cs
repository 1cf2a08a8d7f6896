namespace DRANOLOR.ucontrols
{
    partial class ucSpecComis
    {
        private System.ComponentModel.IContainer components;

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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucSpecComis));
            this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
            this.gcSpecComis = new DevExpress.XtraGrid.GridControl();
            this.gvSpecComis = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clTypeComis = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn62 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn68 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn71 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn63 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn64 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemMemoEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.GridColumn65 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn69 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn66 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn70 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn72 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.RepositoryItemLookUpEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.gridView4 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.GridColumn55 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn58 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn59 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn60 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridColumn61 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.tsSpecComis = new System.Windows.Forms.ToolStrip();
            this.ToolStripLabel5 = new System.Windows.Forms.ToolStripLabel();
            this.tsddbAdd = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiAddComisVKR = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAddComisGosEx = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAddComisVEx = new System.Windows.Forms.ToolStripMenuItem();
            this.tsbAddSpecComis = new System.Windows.Forms.ToolStripButton();
            this.tsbEditSpecComis = new System.Windows.Forms.ToolStripButton();
            this.tsbDelSpecComis = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator20 = new System.Windows.Forms.ToolStripSeparator();
            this.ToolStripLabel6 = new System.Windows.Forms.ToolStripLabel();
            this.tsbAddMember = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsLabel = new System.Windows.Forms.ToolStripLabel();
            this.ttNote = new DevExpress.Utils.ToolTipController(this.components);
            this.ucLockScreen1 = new ucLockScreen();
            ((System.ComponentModel.ISupportInitialize)(this.gcSpecComis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvSpecComis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView4)).BeginInit();
            this.tsSpecComis.SuspendLayout();
            this.SuspendLayout();
            // 
            // ImageList1
            // 
            this.ImageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ImageList1.ImageStream")));
            // The image strip is not kept in the .resx (it holds no binary data): blank images stand in for it.
            for (int i = this.ImageList1.Images.Count; i < 3; i++) this.ImageList1.Images.Add(new System.Drawing.Bitmap(16, 16));
            this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.ImageList1.Images.SetKeyName(0, "Sum.png");
            this.ImageList1.Images.SetKeyName(1, "SumNo.png");
            this.ImageList1.Images.SetKeyName(2, "cross.png");
            // 
            // gcSpecComis
            // 
            this.gcSpecComis.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcSpecComis.Location = new System.Drawing.Point(0, 25);
            this.gcSpecComis.MainView = this.gvSpecComis;
            this.gcSpecComis.Name = "gcSpecComis";
            this.gcSpecComis.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemMemoEdit4,
            this.RepositoryItemLookUpEdit4});
            this.gcSpecComis.Size = new System.Drawing.Size(745, 339);
            this.gcSpecComis.TabIndex = 41;
            this.gcSpecComis.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvSpecComis,
            this.gridView4});
            // 
            // gvSpecComis
            // 
            this.gvSpecComis.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(192, 255, 192);
            this.gvSpecComis.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvSpecComis.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(169, 240, 250);
            this.gvSpecComis.Appearance.GroupRow.BackColor2 = System.Drawing.Color.FromArgb(244, 254, 255);
            this.gvSpecComis.Appearance.GroupRow.BorderColor = System.Drawing.Color.Black;
            this.gvSpecComis.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvSpecComis.Appearance.GroupRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvSpecComis.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvSpecComis.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvSpecComis.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvSpecComis.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gvSpecComis.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvSpecComis.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(192, 255, 192);
            this.gvSpecComis.Appearance.Row.BackColor2 = System.Drawing.Color.FromArgb(255, 255, 192);
            this.gvSpecComis.Appearance.Row.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvSpecComis.Appearance.Row.Options.UseBackColor = true;
            this.gvSpecComis.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gvSpecComis.Appearance.VertLine.Options.UseBackColor = true;
            this.gvSpecComis.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.White;
            this.gvSpecComis.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvSpecComis.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.gvSpecComis.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.gvSpecComis.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gvSpecComis.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gvSpecComis.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvSpecComis.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvSpecComis.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvSpecComis.AppearancePrint.Row.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gvSpecComis.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvSpecComis.AppearancePrint.Row.Options.UseFont = true;
            this.gvSpecComis.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clTypeComis,
            this.GridColumn62,
            this.GridColumn68,
            this.gridColumn1,
            this.GridColumn71,
            this.GridColumn63,
            this.GridColumn64,
            this.GridColumn65,
            this.GridColumn69,
            this.GridColumn66,
            this.GridColumn70,
            this.GridColumn72});
            this.gvSpecComis.DetailHeight = 500;
            this.gvSpecComis.GridControl = this.gcSpecComis;
            this.gvSpecComis.GroupFormat = "[#image]{1} {2}";
            this.gvSpecComis.Images = this.ImageList1;
            this.gvSpecComis.LevelIndent = 10;
            this.gvSpecComis.Name = "gvSpecComis";
            this.gvSpecComis.OptionsCustomization.AllowGroup = false;
            this.gvSpecComis.OptionsDetail.ShowDetailTabs = false;
            this.gvSpecComis.OptionsFilter.AllowFilterEditor = false;
            this.gvSpecComis.OptionsNavigation.AutoFocusNewRow = true;
            this.gvSpecComis.OptionsNavigation.EnterMoveNextColumn = true;
            this.gvSpecComis.OptionsPrint.PrintDetails = true;
            this.gvSpecComis.OptionsPrint.PrintFooter = false;
            this.gvSpecComis.OptionsPrint.PrintGroupFooter = false;
            this.gvSpecComis.OptionsPrint.UsePrintStyles = true;
            this.gvSpecComis.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gvSpecComis.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvSpecComis.OptionsSelection.MultiSelect = true;
            this.gvSpecComis.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvSpecComis.OptionsView.ColumnAutoWidth = false;
            this.gvSpecComis.OptionsView.RowAutoHeight = true;
            this.gvSpecComis.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvSpecComis.OptionsView.ShowGroupPanel = false;
            this.gvSpecComis.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn63, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvSpecComis.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvSpecComis_CustomDrawCell);
            this.gvSpecComis.CustomDrawGroupRow += new DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventHandler(this.gvSpecComis_CustomDrawGroupRow);
            this.gvSpecComis.CalcRowHeight += new DevExpress.XtraGrid.Views.Grid.RowHeightEventHandler(this.gvSpecComis_CalcRowHeight);
            this.gvSpecComis.ShownEditor += new System.EventHandler(this.gvSpecComis_ShownEditor);
            this.gvSpecComis.CellValueChanged += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvSpecComis_CellValueChanged);
            this.gvSpecComis.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvSpecComis_CustomColumnDisplayText);
            this.gvSpecComis.Click += new System.EventHandler(this.gvSpecComis_Click);
            this.gvSpecComis.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvSpecComis_ValidatingEditor);
            // 
            // clTypeComis
            // 
            this.clTypeComis.Caption = "Тип";
            this.clTypeComis.FieldName = "Тип";
            this.clTypeComis.Name = "clTypeComis";
            // 
            // GridColumn62
            // 
            this.GridColumn62.AppearanceCell.BackColor = System.Drawing.Color.White;
            this.GridColumn62.AppearanceCell.Options.UseBackColor = true;
            this.GridColumn62.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn62.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn62.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn62.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn62.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn62.Caption = "Код";
            this.GridColumn62.MinWidth = 12;
            this.GridColumn62.Name = "GridColumn62";
            this.GridColumn62.OptionsColumn.AllowEdit = false;
            this.GridColumn62.OptionsColumn.FixedWidth = true;
            this.GridColumn62.Width = 33;
            // 
            // GridColumn68
            // 
            this.GridColumn68.Caption = "ФК";
            this.GridColumn68.FieldName = "КодКомплекснойФК";
            this.GridColumn68.Name = "GridColumn68";
            // 
            // gridColumn1
            // 
            this.gridColumn1.Caption = "Группа";
            this.gridColumn1.FieldName = "Группа";
            this.gridColumn1.Name = "gridColumn1";
            // 
            // GridColumn71
            // 
            this.GridColumn71.Caption = "Номер";
            this.GridColumn71.FieldName = "НомерКомиссии";
            this.GridColumn71.Name = "GridColumn71";
            // 
            // GridColumn63
            // 
            this.GridColumn63.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn63.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn63.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn63.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn63.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn63.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn63.Caption = "Вид";
            this.GridColumn63.FieldName = "КодВидаРабот";
            this.GridColumn63.Name = "GridColumn63";
            this.GridColumn63.OptionsColumn.FixedWidth = true;
            this.GridColumn63.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.GridColumn63.Visible = true;
            this.GridColumn63.VisibleIndex = 0;
            this.GridColumn63.Width = 50;
            // 
            // GridColumn64
            // 
            this.GridColumn64.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn64.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn64.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn64.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.GridColumn64.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn64.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn64.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn64.Caption = "Наименование";
            this.GridColumn64.ColumnEdit = this.RepositoryItemMemoEdit4;
            this.GridColumn64.FieldName = "Наименование";
            this.GridColumn64.Name = "GridColumn64";
            this.GridColumn64.OptionsColumn.FixedWidth = true;
            this.GridColumn64.Visible = true;
            this.GridColumn64.VisibleIndex = 1;
            this.GridColumn64.Width = 360;
            // 
            // RepositoryItemMemoEdit4
            // 
            this.RepositoryItemMemoEdit4.AcceptsReturn = false;
            this.RepositoryItemMemoEdit4.Name = "RepositoryItemMemoEdit4";
            this.RepositoryItemMemoEdit4.ScrollBars = System.Windows.Forms.ScrollBars.None;
            // 
            // GridColumn65
            // 
            this.GridColumn65.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn65.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn65.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn65.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn65.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn65.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn65.Caption = "Кафедра";
            this.GridColumn65.FieldName = "КодКафедры";
            this.GridColumn65.Name = "GridColumn65";
            this.GridColumn65.OptionsColumn.FixedWidth = true;
            this.GridColumn65.Visible = true;
            this.GridColumn65.VisibleIndex = 2;
            this.GridColumn65.Width = 60;
            // 
            // GridColumn69
            // 
            this.GridColumn69.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn69.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn69.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn69.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn69.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn69.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn69.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.GridColumn69.Caption = "Студентов";
            this.GridColumn69.FieldName = "КоличествоСтудентов";
            this.GridColumn69.Name = "GridColumn69";
            this.GridColumn69.OptionsColumn.FixedWidth = true;
            this.GridColumn69.Visible = true;
            this.GridColumn69.VisibleIndex = 3;
            this.GridColumn69.Width = 70;
            // 
            // GridColumn66
            // 
            this.GridColumn66.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn66.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn66.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn66.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn66.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn66.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn66.Caption = "Норматив";
            this.GridColumn66.FieldName = "Норматив";
            this.GridColumn66.Name = "GridColumn66";
            this.GridColumn66.OptionsColumn.FixedWidth = true;
            this.GridColumn66.Visible = true;
            this.GridColumn66.VisibleIndex = 4;
            this.GridColumn66.Width = 90;
            // 
            // GridColumn70
            // 
            this.GridColumn70.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn70.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn70.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn70.AppearanceHeader.Options.UseTextOptions = true;
            this.GridColumn70.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn70.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn70.Caption = "Часов";
            this.GridColumn70.FieldName = "Часов";
            this.GridColumn70.Name = "GridColumn70";
            this.GridColumn70.OptionsColumn.FixedWidth = true;
            this.GridColumn70.Visible = true;
            this.GridColumn70.VisibleIndex = 5;
            this.GridColumn70.Width = 60;
            // 
            // GridColumn72
            // 
            this.GridColumn72.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn72.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridColumn72.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn72.Caption = "х";
            this.GridColumn72.FieldName = "Delete";
            this.GridColumn72.ImageAlignment = System.Drawing.StringAlignment.Center;
            this.GridColumn72.ImageIndex = 2;
            this.GridColumn72.Name = "GridColumn72";
            this.GridColumn72.OptionsColumn.AllowEdit = false;
            this.GridColumn72.OptionsColumn.FixedWidth = true;
            this.GridColumn72.OptionsColumn.ShowCaption = false;
            this.GridColumn72.ToolTip = "Удалить";
            this.GridColumn72.Visible = true;
            this.GridColumn72.VisibleIndex = 6;
            this.GridColumn72.Width = 20;
            // 
            // RepositoryItemLookUpEdit4
            // 
            this.RepositoryItemLookUpEdit4.AutoHeight = false;
            this.RepositoryItemLookUpEdit4.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.RepositoryItemLookUpEdit4.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название")});
            this.RepositoryItemLookUpEdit4.Name = "RepositoryItemLookUpEdit4";
            this.RepositoryItemLookUpEdit4.NullText = "";
            // 
            // gridView4
            // 
            this.gridView4.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.gridView4.Appearance.HorzLine.Options.UseBackColor = true;
            this.gridView4.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.gridView4.Appearance.Row.BorderColor = System.Drawing.Color.Black;
            this.gridView4.Appearance.Row.Options.UseBackColor = true;
            this.gridView4.Appearance.Row.Options.UseBorderColor = true;
            this.gridView4.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.gridView4.Appearance.VertLine.Options.UseBackColor = true;
            this.gridView4.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.gridView4.AppearancePrint.Lines.Options.UseBackColor = true;
            this.gridView4.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gridView4.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gridView4.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gridView4.AppearancePrint.Row.Options.UseBackColor = true;
            this.gridView4.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.GridColumn55,
            this.GridColumn58,
            this.GridColumn59,
            this.GridColumn60,
            this.GridColumn61});
            this.gridView4.DetailHeight = 10000;
            this.gridView4.GridControl = this.gcSpecComis;
            this.gridView4.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            this.gridView4.LevelIndent = 0;
            this.gridView4.Name = "gridView4";
            this.gridView4.OptionsDetail.ShowDetailTabs = false;
            this.gridView4.OptionsPrint.PrintFooter = false;
            this.gridView4.OptionsPrint.PrintGroupFooter = false;
            this.gridView4.OptionsPrint.PrintHeader = false;
            this.gridView4.OptionsPrint.UsePrintStyles = true;
            this.gridView4.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.gridView4.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gridView4.OptionsView.AutoCalcPreviewLineCount = true;
            this.gridView4.OptionsView.ShowColumnHeaders = false;
            this.gridView4.OptionsView.ShowDetailButtons = false;
            this.gridView4.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gridView4.OptionsView.ShowGroupExpandCollapseButtons = false;
            this.gridView4.OptionsView.ShowGroupPanel = false;
            this.gridView4.OptionsView.ShowIndicator = false;
            this.gridView4.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.GridColumn58, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gridView4.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never;
            // 
            // GridColumn55
            // 
            this.GridColumn55.AppearanceCell.BackColor = System.Drawing.Color.White;
            this.GridColumn55.AppearanceCell.Options.UseBackColor = true;
            this.GridColumn55.Caption = "GridColumn1";
            this.GridColumn55.MinWidth = 10;
            this.GridColumn55.Name = "GridColumn55";
            this.GridColumn55.OptionsColumn.AllowEdit = false;
            this.GridColumn55.OptionsColumn.FixedWidth = true;
            this.GridColumn55.Width = 10;
            // 
            // GridColumn58
            // 
            this.GridColumn58.AppearanceCell.BackColor = System.Drawing.Color.White;
            this.GridColumn58.AppearanceCell.Options.UseBackColor = true;
            this.GridColumn58.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn58.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn58.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn58.Caption = "Индекс";
            this.GridColumn58.FieldName = "Индекс";
            this.GridColumn58.Name = "GridColumn58";
            this.GridColumn58.OptionsColumn.AllowEdit = false;
            this.GridColumn58.OptionsColumn.FixedWidth = true;
            this.GridColumn58.SortMode = DevExpress.XtraGrid.ColumnSortMode.DisplayText;
            this.GridColumn58.Visible = true;
            this.GridColumn58.VisibleIndex = 0;
            this.GridColumn58.Width = 110;
            // 
            // GridColumn59
            // 
            this.GridColumn59.AppearanceCell.BackColor = System.Drawing.Color.White;
            this.GridColumn59.AppearanceCell.Options.UseBackColor = true;
            this.GridColumn59.AppearanceCell.Options.UseTextOptions = true;
            this.GridColumn59.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.GridColumn59.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridColumn59.Caption = "Название";
            this.GridColumn59.FieldName = "Название";
            this.GridColumn59.Name = "GridColumn59";
            this.GridColumn59.OptionsColumn.AllowEdit = false;
            this.GridColumn59.Visible = true;
            this.GridColumn59.VisibleIndex = 1;
            this.GridColumn59.Width = 40;
            // 
            // GridColumn60
            // 
            this.GridColumn60.Caption = "Код Профиля";
            this.GridColumn60.FieldName = "КодПрофиля";
            this.GridColumn60.Name = "GridColumn60";
            // 
            // GridColumn61
            // 
            this.GridColumn61.Caption = "КодСтроки";
            this.GridColumn61.FieldName = "КодСтроки";
            this.GridColumn61.Name = "GridColumn61";
            // 
            // tsSpecComis
            // 
            this.tsSpecComis.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.tsSpecComis.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ToolStripLabel5,
            this.tsddbAdd,
            this.tsbAddSpecComis,
            this.tsbEditSpecComis,
            this.tsbDelSpecComis,
            this.ToolStripSeparator20,
            this.ToolStripLabel6,
            this.tsbAddMember,
            this.toolStripSeparator1,
            this.tsLabel});
            this.tsSpecComis.Location = new System.Drawing.Point(0, 0);
            this.tsSpecComis.Name = "tsSpecComis";
            this.tsSpecComis.Size = new System.Drawing.Size(745, 25);
            this.tsSpecComis.TabIndex = 42;
            this.tsSpecComis.Text = "ToolStrip2";
            // 
            // ToolStripLabel5
            // 
            this.ToolStripLabel5.Font = new System.Drawing.Font("Segoe UI", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.ToolStripLabel5.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.ToolStripLabel5.Name = "ToolStripLabel5";
            this.ToolStripLabel5.Size = new System.Drawing.Size(70, 22);
            this.ToolStripLabel5.Text = "Комиссии";
            // 
            // tsddbAdd
            // 
            this.tsddbAdd.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiAddComisVKR,
            this.tsmiAddComisGosEx,
            this.tsmiAddComisVEx});
            this.tsddbAdd.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsddbAdd.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbAdd.Name = "tsddbAdd";
            this.tsddbAdd.Size = new System.Drawing.Size(88, 22);
            this.tsddbAdd.Text = "Добавить";
            this.tsddbAdd.Visible = false;
            // 
            // tsmiAddComisVKR
            // 
            this.tsmiAddComisVKR.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsmiAddComisVKR.Name = "tsmiAddComisVKR";
            this.tsmiAddComisVKR.Size = new System.Drawing.Size(280, 22);
            this.tsmiAddComisVKR.Text = "комиссию для ВКР";
            this.tsmiAddComisVKR.Click += new System.EventHandler(this.tsmiAddComisVKR_Click);
            // 
            // tsmiAddComisGosEx
            // 
            this.tsmiAddComisGosEx.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsmiAddComisGosEx.Name = "tsmiAddComisGosEx";
            this.tsmiAddComisGosEx.Size = new System.Drawing.Size(280, 22);
            this.tsmiAddComisGosEx.Text = "комиссию для гос. экзамена";
            this.tsmiAddComisGosEx.Click += new System.EventHandler(this.tsmiAddComisGosEx_Click);
            // 
            // tsmiAddComisVEx
            // 
            this.tsmiAddComisVEx.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsmiAddComisVEx.Name = "tsmiAddComisVEx";
            this.tsmiAddComisVEx.Size = new System.Drawing.Size(280, 22);
            this.tsmiAddComisVEx.Text = "комиссию для выпускных экзаменов";
            this.tsmiAddComisVEx.Click += new System.EventHandler(this.tsmiAddComisVEx_Click);
            // 
            // tsbAddSpecComis
            // 
            this.tsbAddSpecComis.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsbAddSpecComis.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbAddSpecComis.Name = "tsbAddSpecComis";
            this.tsbAddSpecComis.Size = new System.Drawing.Size(79, 22);
            this.tsbAddSpecComis.Text = "Добавить";
            this.tsbAddSpecComis.Visible = false;
            this.tsbAddSpecComis.Click += new System.EventHandler(this.tsbAddSpecComis_Click);
            // 
            // tsbEditSpecComis
            // 
            this.tsbEditSpecComis.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbEditSpecComis.Name = "tsbEditSpecComis";
            this.tsbEditSpecComis.Size = new System.Drawing.Size(91, 22);
            this.tsbEditSpecComis.Text = "Редактировать";
            this.tsbEditSpecComis.Visible = false;
            // 
            // tsbDelSpecComis
            // 
            this.tsbDelSpecComis.Image = global::DRANOLOR.Properties.Resources.cross;
            this.tsbDelSpecComis.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDelSpecComis.Name = "tsbDelSpecComis";
            this.tsbDelSpecComis.Size = new System.Drawing.Size(71, 22);
            this.tsbDelSpecComis.Text = "Удалить";
            this.tsbDelSpecComis.Click += new System.EventHandler(this.tsbDelSpecComis_Click);
            // 
            // ToolStripSeparator20
            // 
            this.ToolStripSeparator20.Name = "ToolStripSeparator20";
            this.ToolStripSeparator20.Size = new System.Drawing.Size(6, 25);
            // 
            // ToolStripLabel6
            // 
            this.ToolStripLabel6.Font = new System.Drawing.Font("Segoe UI", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.ToolStripLabel6.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.ToolStripLabel6.Name = "ToolStripLabel6";
            this.ToolStripLabel6.Size = new System.Drawing.Size(116, 22);
            this.ToolStripLabel6.Text = "Члены комиссии";
            // 
            // tsbAddMember
            // 
            this.tsbAddMember.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsbAddMember.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbAddMember.Name = "tsbAddMember";
            this.tsbAddMember.Size = new System.Drawing.Size(79, 22);
            this.tsbAddMember.Text = "Добавить";
            this.tsbAddMember.Click += new System.EventHandler(this.tsbAddMember_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // tsLabel
            // 
            this.tsLabel.Font = new System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Bold);
            this.tsLabel.ForeColor = System.Drawing.Color.SteelBlue;
            this.tsLabel.Name = "tsLabel";
            this.tsLabel.Size = new System.Drawing.Size(0, 22);
            // 
            // ucLockScreen1
            // 
            this.ucLockScreen1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucLockScreen1.Location = new System.Drawing.Point(0, 0);
            this.ucLockScreen1.Name = "ucLockScreen1";
            this.ucLockScreen1.Size = new System.Drawing.Size(745, 364);
            this.ucLockScreen1.TabIndex = 43;
            // 
            // ucSpecComis
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoScroll = true;
            this.Controls.Add(this.gcSpecComis);
            this.Controls.Add(this.tsSpecComis);
            this.Controls.Add(this.ucLockScreen1);
            this.Name = "ucSpecComis";
            this.Size = new System.Drawing.Size(745, 364);
            ((System.ComponentModel.ISupportInitialize)(this.gcSpecComis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvSpecComis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemLookUpEdit4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView4)).EndInit();
            this.tsSpecComis.ResumeLayout(false);
            this.tsSpecComis.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal System.Windows.Forms.ImageList ImageList1;
        internal DevExpress.XtraGrid.GridControl gcSpecComis;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvSpecComis;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn62;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn68;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn71;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn63;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn64;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit4;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn65;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn69;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn66;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn70;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn72;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEdit4;
        internal DevExpress.XtraGrid.Views.Grid.GridView gridView4;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn55;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn58;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn59;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn60;
        internal DevExpress.XtraGrid.Columns.GridColumn GridColumn61;
        internal System.Windows.Forms.ToolStrip tsSpecComis;
        internal System.Windows.Forms.ToolStripLabel ToolStripLabel5;
        internal System.Windows.Forms.ToolStripButton tsbAddSpecComis;
        internal System.Windows.Forms.ToolStripButton tsbEditSpecComis;
        internal System.Windows.Forms.ToolStripButton tsbDelSpecComis;
        internal System.Windows.Forms.ToolStripSeparator ToolStripSeparator20;
        internal System.Windows.Forms.ToolStripLabel ToolStripLabel6;
        internal System.Windows.Forms.ToolStripButton tsbAddMember;
        internal DevExpress.Utils.ToolTipController ttNote;
        private System.Windows.Forms.ToolStripDropDownButton tsddbAdd;
        private System.Windows.Forms.ToolStripMenuItem tsmiAddComisVKR;
        private System.Windows.Forms.ToolStripMenuItem tsmiAddComisGosEx;
        private System.Windows.Forms.ToolStripMenuItem tsmiAddComisVEx;
        private DevExpress.XtraGrid.Columns.GridColumn clTypeComis;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripLabel tsLabel;
        private ucLockScreen ucLockScreen1;
    }
}
