/*
 * Builds the plan list: a DevExpress grid of plans, a filter panel, a bottom toolbar of plan
 * operations, and a collapsed lower pane for object replacement. The grid and toolbar only raise
 * events into handlers defined elsewhere in the class, so behaviour lives there and this method
 * only lays out and wires controls. Every BeginInit and SuspendLayout call is paired with an
 * EndInit or ResumeLayout at the end, so the configuration is applied as one batch.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

using System.Data;

using SOLBEFEN;

using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Menu;
using DevExpress.Utils.Menu;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.Data;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors.Repository;

using DevExpress.Utils;
using System.Security.Cryptography;
using System.Runtime.ConstrainedExecution;
using System.Drawing;
using System.IO.Ports;

namespace DRANOLOR
{
    public partial class ucPlans : UserControl
    {
        /// <summary>
        /// The split container (Fill) is added before Filter (Top) and tsMenu (Bottom) so it only
        /// takes the leftover space. Header ImageIndex values follow ImageList1's key order.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucPlans));
            this.OOPItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.gcPlan = new DevExpress.XtraGrid.GridControl();
            this.gvPlan = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clPlStatus = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cSelect = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.NamePlanCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clOST = new DevExpress.XtraGrid.Columns.GridColumn();
            this.CodeOopCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.CodeOOPItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.OopCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clProfile = new DevExpress.XtraGrid.Columns.GridColumn();
            this.UserNameCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.DateSaveCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.DateTimeItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.clFaculty = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clKafedra = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clBeginYear = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clYear = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clHideRPD = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clHideSite = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clWithTracks = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clProfileCount = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clEduForm = new DevExpress.XtraGrid.Columns.GridColumn();
            this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
            this.UserItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.tsMenu = new System.Windows.Forms.ToolStrip();
            this.tsbSelectAllFiltered = new System.Windows.Forms.ToolStripButton();
            this.tsbUnSelectAll = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSelectSel = new System.Windows.Forms.ToolStripButton();
            this.tsbUnSelectSel = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.bDelete = new System.Windows.Forms.ToolStripButton();
            this.tsbClearAuthor = new System.Windows.Forms.ToolStripButton();
            this.tsbRename = new System.Windows.Forms.ToolStripButton();
            this.tsddbLock = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiSetLockInPlan = new System.Windows.Forms.ToolStripMenuItem();
            this.tsbUnlockPlans = new System.Windows.Forms.ToolStripMenuItem();
            this.tsbDuplicatePlan = new System.Windows.Forms.ToolStripButton();
            this.tsbReplace = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiReplaceFromDB = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiReplaceFromFile = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiChangeObjects = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiUpdateOldStruct = new System.Windows.Forms.ToolStripMenuItem();
            this.tsddChangeStatus = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsddbVisibility = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiHideRPD = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiHideSite = new System.Windows.Forms.ToolStripMenuItem();
            this.tsddbReports = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiReportOOP2024 = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiReportOOP2020 = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiReportKadr = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiReportNRuk = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiReportPractic = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiReportMTOD = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiGetRPD = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiRepIndicatorsOBSARO = new System.Windows.Forms.ToolStripMenuItem();
            this.tsbCheckContingent = new System.Windows.Forms.ToolStripButton();
            this.tsbDistrContingent = new System.Windows.Forms.ToolStripButton();
            this.tsddbTransformPlan = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiFilterPlans = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiStartTransform = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSaveToFile = new System.Windows.Forms.ToolStripButton();
            this.tsbLoadFromDB = new System.Windows.Forms.ToolStripButton();
            this.tsbSaveList = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.tsProgress = new System.Windows.Forms.ToolStripProgressBar();
            this.Filter = new DRANOLOR.ucFilter();
            this.ucChangeObjects1 = new DRANOLOR.ucChangeObjects();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.pLoading = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.OOPItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcPlan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPlan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.CodeOOPItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.DateTimeItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.UserItemEdit)).BeginInit();
            this.tsMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.pLoading.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            this.SuspendLayout();
            // 
            // OOPItemEdit
            // 
            this.OOPItemEdit.AutoHeight = false;
            this.OOPItemEdit.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit;
            this.OOPItemEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.OOPItemEdit.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Шифр", "Код", 80, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 600, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.OOPItemEdit.Name = "OOPItemEdit";
            this.OOPItemEdit.NullText = "[не указано]";
            this.OOPItemEdit.ShowFooter = false;
            this.OOPItemEdit.ShowHeader = false;
            this.OOPItemEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            // 
            // gcPlan
            // 
            this.gcPlan.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcPlan.Location = new System.Drawing.Point(0, 0);
            this.gcPlan.MainView = this.gvPlan;
            this.gcPlan.Name = "gcPlan";
            this.gcPlan.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.OOPItemEdit,
            this.UserItemEdit,
            this.DateTimeItemEdit,
            this.CodeOOPItemEdit,
            this.repositoryItemCheckEdit1});
            this.gcPlan.Size = new System.Drawing.Size(986, 380);
            this.gcPlan.TabIndex = 1;
            this.gcPlan.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvPlan});
            this.gcPlan.MouseMove += new System.Windows.Forms.MouseEventHandler(this.gcPlan_MouseMove);
            // 
            // gvPlan
            // 
            this.gvPlan.ColumnPanelRowHeight = 34;
            this.gvPlan.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clPlStatus,
            this.cSelect,
            this.NamePlanCol,
            this.clOST,
            this.CodeOopCol,
            this.OopCol,
            this.clProfile,
            this.UserNameCol,
            this.DateSaveCol,
            this.clFaculty,
            this.clKafedra,
            this.clBeginYear,
            this.clYear,
            this.clHideRPD,
            this.clHideSite,
            this.clWithTracks,
            this.clProfileCount,
            this.gridColumn1,
            this.clEduForm});
            this.gvPlan.GridControl = this.gcPlan;
            this.gvPlan.Images = this.ImageList1;
            this.gvPlan.Name = "gvPlan";
            this.gvPlan.OptionsDetail.AllowExpandEmptyDetails = true;
            this.gvPlan.OptionsDetail.ShowDetailTabs = false;
            this.gvPlan.OptionsSelection.MultiSelect = true;
            this.gvPlan.OptionsView.ColumnAutoWidth = false;
            this.gvPlan.OptionsView.ShowAutoFilterRow = true;
            this.gvPlan.OptionsView.ShowDetailButtons = false;
            this.gvPlan.OptionsView.ShowFooter = true;
            this.gvPlan.OptionsView.ShowGroupPanel = false;
            this.gvPlan.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.NamePlanCol, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvPlan.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvPlan_CustomDrawCell);
            this.gvPlan.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gvPlan_FocusedRowChanged);
            this.gvPlan.FocusedColumnChanged += new DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventHandler(this.gvPlan_FocusedColumnChanged);
            this.gvPlan.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvPlan_CellValueChanging);
            this.gvPlan.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gvPlan_KeyDown);
            this.gvPlan.DoubleClick += new System.EventHandler(this.gvPlan_DoubleClick);
            this.gvPlan.ValidatingEditor += new DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventHandler(this.gvPlan_ValidatingEditor);
            this.gvPlan.Layout += new System.EventHandler(this.gvPlan_Layout);
            // 
            // clPlStatus
            // 
            this.clPlStatus.AppearanceCell.Options.UseTextOptions = true;
            this.clPlStatus.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPlStatus.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.clPlStatus.Caption = "Статус";
            this.clPlStatus.FieldName = "СтатусВНагрузке";
            this.clPlStatus.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.clPlStatus.ImageOptions.ImageIndex = 0;
            this.clPlStatus.Name = "clPlStatus";
            this.clPlStatus.OptionsColumn.FixedWidth = true;
            this.clPlStatus.OptionsColumn.ShowCaption = false;
            this.clPlStatus.ToolTip = "Статус плана";
            this.clPlStatus.Visible = true;
            this.clPlStatus.VisibleIndex = 1;
            this.clPlStatus.Width = 30;
            // 
            // cSelect
            // 
            this.cSelect.AppearanceCell.Options.UseTextOptions = true;
            this.cSelect.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cSelect.AppearanceHeader.Options.UseTextOptions = true;
            this.cSelect.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cSelect.Caption = "*";
            this.cSelect.ColumnEdit = this.repositoryItemCheckEdit1;
            this.cSelect.FieldName = "Select";
            this.cSelect.Name = "cSelect";
            this.cSelect.OptionsColumn.FixedWidth = true;
            this.cSelect.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Select", "*{0}")});
            this.cSelect.Visible = true;
            this.cSelect.VisibleIndex = 0;
            this.cSelect.Width = 30;
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            this.repositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Grayed;
            this.repositoryItemCheckEdit1.ValueGrayed = "False";
            // 
            // NamePlanCol
            // 
            this.NamePlanCol.AppearanceHeader.Options.UseTextOptions = true;
            this.NamePlanCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.NamePlanCol.Caption = "Имя плана";
            this.NamePlanCol.FieldName = "ИмяФайла";
            this.NamePlanCol.MinWidth = 100;
            this.NamePlanCol.Name = "NamePlanCol";
            this.NamePlanCol.OptionsColumn.AllowEdit = false;
            this.NamePlanCol.OptionsColumn.ReadOnly = true;
            this.NamePlanCol.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.NamePlanCol.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "ИмяФайла", "Отображено планов: {0}")});
            this.NamePlanCol.Visible = true;
            this.NamePlanCol.VisibleIndex = 2;
            this.NamePlanCol.Width = 250;
            // 
            // clOST
            // 
            this.clOST.AppearanceCell.Options.UseTextOptions = true;
            this.clOST.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clOST.AppearanceHeader.Options.UseTextOptions = true;
            this.clOST.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clOST.Caption = "ТипГОСа";
            this.clOST.FieldName = "ТипГОСа";
            this.clOST.Name = "clOST";
            this.clOST.OptionsColumn.AllowEdit = false;
            this.clOST.OptionsColumn.FixedWidth = true;
            this.clOST.OptionsColumn.ReadOnly = true;
            this.clOST.Visible = true;
            this.clOST.VisibleIndex = 3;
            this.clOST.Width = 80;
            // 
            // CodeOopCol
            // 
            this.CodeOopCol.AppearanceCell.Options.UseTextOptions = true;
            this.CodeOopCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.CodeOopCol.AppearanceHeader.Options.UseTextOptions = true;
            this.CodeOopCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.CodeOopCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.CodeOopCol.Caption = "Код направления/ специальности";
            this.CodeOopCol.ColumnEdit = this.CodeOOPItemEdit;
            this.CodeOopCol.FieldName = "КодООП";
            this.CodeOopCol.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.CodeOopCol.Name = "CodeOopCol";
            this.CodeOopCol.OptionsColumn.AllowEdit = false;
            this.CodeOopCol.OptionsColumn.FixedWidth = true;
            this.CodeOopCol.OptionsColumn.ReadOnly = true;
            this.CodeOopCol.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.CodeOopCol.Visible = true;
            this.CodeOopCol.VisibleIndex = 4;
            this.CodeOopCol.Width = 110;
            // 
            // CodeOOPItemEdit
            // 
            this.CodeOOPItemEdit.AutoHeight = false;
            this.CodeOOPItemEdit.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit;
            this.CodeOOPItemEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.CodeOOPItemEdit.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Шифр", "Код", 80, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 600, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.CodeOOPItemEdit.Name = "CodeOOPItemEdit";
            this.CodeOOPItemEdit.NullText = "[не указан]";
            this.CodeOOPItemEdit.ShowFooter = false;
            this.CodeOOPItemEdit.ShowHeader = false;
            this.CodeOOPItemEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard;
            // 
            // OopCol
            // 
            this.OopCol.AppearanceCell.Options.UseTextOptions = true;
            this.OopCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.OopCol.AppearanceHeader.Options.UseTextOptions = true;
            this.OopCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.OopCol.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.OopCol.Caption = "Направление/специальность";
            this.OopCol.ColumnEdit = this.OOPItemEdit;
            this.OopCol.FieldName = "OOPName";
            this.OopCol.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.OopCol.Name = "OopCol";
            this.OopCol.OptionsColumn.AllowEdit = false;
            this.OopCol.OptionsColumn.ReadOnly = true;
            this.OopCol.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.OopCol.Visible = true;
            this.OopCol.VisibleIndex = 5;
            this.OopCol.Width = 300;
            // 
            // clProfile
            // 
            this.clProfile.AppearanceHeader.Options.UseTextOptions = true;
            this.clProfile.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clProfile.Caption = "Активный профиль";
            this.clProfile.FieldName = "КодАктивногоООП";
            this.clProfile.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clProfile.Name = "clProfile";
            this.clProfile.OptionsColumn.AllowEdit = false;
            this.clProfile.OptionsColumn.FixedWidth = true;
            this.clProfile.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.clProfile.Visible = true;
            this.clProfile.VisibleIndex = 8;
            this.clProfile.Width = 150;
            // 
            // UserNameCol
            // 
            this.UserNameCol.AppearanceHeader.Options.UseTextOptions = true;
            this.UserNameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.UserNameCol.Caption = "Разработчик";
            this.UserNameCol.FieldName = "ИмяПользователя";
            this.UserNameCol.Name = "UserNameCol";
            this.UserNameCol.OptionsColumn.AllowEdit = false;
            this.UserNameCol.OptionsColumn.ReadOnly = true;
            this.UserNameCol.Visible = true;
            this.UserNameCol.VisibleIndex = 6;
            this.UserNameCol.Width = 150;
            // 
            // DateSaveCol
            // 
            this.DateSaveCol.AppearanceCell.Options.UseTextOptions = true;
            this.DateSaveCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.DateSaveCol.AppearanceHeader.Options.UseTextOptions = true;
            this.DateSaveCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.DateSaveCol.Caption = "Дата сохранения";
            this.DateSaveCol.ColumnEdit = this.DateTimeItemEdit;
            this.DateSaveCol.FieldName = "ДатаИзмФайла";
            this.DateSaveCol.Name = "DateSaveCol";
            this.DateSaveCol.OptionsColumn.AllowEdit = false;
            this.DateSaveCol.OptionsColumn.ReadOnly = true;
            this.DateSaveCol.Visible = true;
            this.DateSaveCol.VisibleIndex = 7;
            this.DateSaveCol.Width = 150;
            // 
            // DateTimeItemEdit
            // 
            this.DateTimeItemEdit.AutoHeight = false;
            this.DateTimeItemEdit.Mask.EditMask = "G";
            this.DateTimeItemEdit.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime;
            this.DateTimeItemEdit.Name = "DateTimeItemEdit";
            // 
            // clFaculty
            // 
            this.clFaculty.AppearanceHeader.Options.UseTextOptions = true;
            this.clFaculty.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clFaculty.Caption = "Факультет";
            this.clFaculty.FieldName = "КодФакультета";
            this.clFaculty.Name = "clFaculty";
            this.clFaculty.OptionsColumn.AllowEdit = false;
            this.clFaculty.OptionsColumn.FixedWidth = true;
            this.clFaculty.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.clFaculty.Visible = true;
            this.clFaculty.VisibleIndex = 9;
            this.clFaculty.Width = 150;
            // 
            // clKafedra
            // 
            this.clKafedra.AppearanceHeader.Options.UseTextOptions = true;
            this.clKafedra.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clKafedra.Caption = "Кафедра";
            this.clKafedra.FieldName = "КодПрофКафедры";
            this.clKafedra.Name = "clKafedra";
            this.clKafedra.OptionsColumn.AllowEdit = false;
            this.clKafedra.OptionsColumn.FixedWidth = true;
            this.clKafedra.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.clKafedra.Visible = true;
            this.clKafedra.VisibleIndex = 10;
            this.clKafedra.Width = 150;
            // 
            // clBeginYear
            // 
            this.clBeginYear.AppearanceCell.Options.UseTextOptions = true;
            this.clBeginYear.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clBeginYear.AppearanceHeader.Options.UseTextOptions = true;
            this.clBeginYear.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clBeginYear.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.clBeginYear.Caption = "Год нач. подг.";
            this.clBeginYear.FieldName = "ГодНачалаПодготовки";
            this.clBeginYear.Name = "clBeginYear";
            this.clBeginYear.OptionsColumn.AllowEdit = false;
            this.clBeginYear.Visible = true;
            this.clBeginYear.VisibleIndex = 11;
            // 
            // clYear
            // 
            this.clYear.AppearanceCell.Options.UseTextOptions = true;
            this.clYear.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clYear.AppearanceHeader.Options.UseTextOptions = true;
            this.clYear.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clYear.Caption = "Учебный год";
            this.clYear.FieldName = "УчебныйГод";
            this.clYear.Name = "clYear";
            this.clYear.OptionsColumn.AllowEdit = false;
            this.clYear.OptionsColumn.FixedWidth = true;
            this.clYear.Width = 80;
            // 
            // clHideRPD
            // 
            this.clHideRPD.Caption = "Скрыть в РПД";
            this.clHideRPD.ColumnEdit = this.repositoryItemCheckEdit1;
            this.clHideRPD.FieldName = "СкрытьВРПД";
            this.clHideRPD.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.clHideRPD.ImageOptions.ImageIndex = 2;
            this.clHideRPD.Name = "clHideRPD";
            this.clHideRPD.OptionsColumn.FixedWidth = true;
            this.clHideRPD.OptionsColumn.ShowCaption = false;
            this.clHideRPD.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "СкрытьВРПД", "*{0}")});
            this.clHideRPD.ToolTip = "Скрыть в РПД";
            this.clHideRPD.Visible = true;
            this.clHideRPD.VisibleIndex = 12;
            this.clHideRPD.Width = 30;
            // 
            // clHideSite
            // 
            this.clHideSite.Caption = "Скрыть на сайте";
            this.clHideSite.ColumnEdit = this.repositoryItemCheckEdit1;
            this.clHideSite.FieldName = "СкрытьНаСайте";
            this.clHideSite.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.clHideSite.ImageOptions.ImageIndex = 1;
            this.clHideSite.Name = "clHideSite";
            this.clHideSite.OptionsColumn.FixedWidth = true;
            this.clHideSite.OptionsColumn.ShowCaption = false;
            this.clHideSite.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "СкрытьНаСайте", "*{0}")});
            this.clHideSite.ToolTip = "Скрыть на сайте";
            this.clHideSite.Visible = true;
            this.clHideSite.VisibleIndex = 13;
            this.clHideSite.Width = 30;
            // 
            // clWithTracks
            // 
            this.clWithTracks.Caption = "С треками";
            this.clWithTracks.ColumnEdit = this.repositoryItemCheckEdit1;
            this.clWithTracks.FieldName = "СТреками";
            this.clWithTracks.ImageOptions.Alignment = System.Drawing.StringAlignment.Center;
            this.clWithTracks.ImageOptions.ImageIndex = 3;
            this.clWithTracks.Name = "clWithTracks";
            this.clWithTracks.OptionsColumn.FixedWidth = true;
            this.clWithTracks.OptionsColumn.ShowCaption = false;
            this.clWithTracks.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "СТреками", "*{0}")});
            this.clWithTracks.ToolTip = "С треками";
            this.clWithTracks.Visible = true;
            this.clWithTracks.VisibleIndex = 14;
            this.clWithTracks.Width = 30;
            // 
            // clProfileCount
            // 
            this.clProfileCount.AppearanceCell.Options.UseTextOptions = true;
            this.clProfileCount.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clProfileCount.Caption = "ПвП";
            this.clProfileCount.CustomizationCaption = "Профилей в плане";
            this.clProfileCount.FieldName = "ProfileCount";
            this.clProfileCount.Name = "clProfileCount";
            this.clProfileCount.OptionsColumn.AllowEdit = false;
            this.clProfileCount.OptionsColumn.FixedWidth = true;
            this.clProfileCount.ToolTip = "Число профилей, реализуемых в плане";
            this.clProfileCount.UnboundType = DevExpress.Data.UnboundColumnType.Integer;
            this.clProfileCount.Width = 30;
            // 
            // gridColumn1
            // 
            this.gridColumn1.Caption = "Код";
            this.gridColumn1.FieldName = "Код";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.OptionsColumn.AllowEdit = false;
            this.gridColumn1.OptionsColumn.FixedWidth = true;
            this.gridColumn1.Width = 50;
            // 
            // clEduForm
            // 
            this.clEduForm.AppearanceHeader.Options.UseTextOptions = true;
            this.clEduForm.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clEduForm.Caption = "Форма обучения";
            this.clEduForm.FieldName = "КодФормыОбучения";
            this.clEduForm.Name = "clEduForm";
            this.clEduForm.OptionsColumn.AllowEdit = false;
            // 
            // ImageList1
            // 
            this.ImageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ImageList1.ImageStream")));
            // The image strip is not kept in the .resx (it holds no binary data): blank images stand in for it.
            for (int i = this.ImageList1.Images.Count; i < 4; i++) this.ImageList1.Images.Add(new System.Drawing.Bitmap(16, 16));
            this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.ImageList1.Images.SetKeyName(0, "control_equalizer_blue.png");
            this.ImageList1.Images.SetKeyName(1, "site.png");
            this.ImageList1.Images.SetKeyName(2, "rpd.png");
            this.ImageList1.Images.SetKeyName(3, "tracks.png");
            // 
            // UserItemEdit
            // 
            this.UserItemEdit.AutoHeight = false;
            this.UserItemEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.UserItemEdit.Name = "UserItemEdit";
            this.UserItemEdit.NullText = "";
            // 
            // tsMenu
            // 
            this.tsMenu.AutoSize = false;
            this.tsMenu.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbSelectAllFiltered,
            this.tsbUnSelectAll,
            this.toolStripSeparator2,
            this.tsbSelectSel,
            this.tsbUnSelectSel,
            this.toolStripSeparator1,
            this.bDelete,
            this.tsbClearAuthor,
            this.tsbRename,
            this.tsddbLock,
            this.tsbDuplicatePlan,
            this.tsbReplace,
            this.tsddChangeStatus,
            this.tsddbVisibility,
            this.tsddbReports,
            this.tsbCheckContingent,
            this.tsbDistrContingent,
            this.tsddbTransformPlan,
            this.toolStripSeparator3,
            this.tsbSaveToFile,
            this.tsbLoadFromDB,
            this.tsbSaveList,
            this.toolStripSeparator4,
            this.tsProgress});
            this.tsMenu.Location = new System.Drawing.Point(0, 552);
            this.tsMenu.Name = "tsMenu";
            this.tsMenu.Size = new System.Drawing.Size(986, 30);
            this.tsMenu.TabIndex = 2;
            // 
            // tsbSelectAllFiltered
            // 
            this.tsbSelectAllFiltered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSelectAllFiltered.Image = global::DRANOLOR.Properties.Resources.show;
            this.tsbSelectAllFiltered.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelectAllFiltered.Name = "tsbSelectAllFiltered";
            this.tsbSelectAllFiltered.Size = new System.Drawing.Size(23, 27);
            this.tsbSelectAllFiltered.Text = "Отметить все отображаемые";
            this.tsbSelectAllFiltered.ToolTipText = "Отмечаются все строки, отображаемые в списке";
            this.tsbSelectAllFiltered.Click += new System.EventHandler(this.tsbSelectAll_Click);
            // 
            // tsbUnSelectAll
            // 
            this.tsbUnSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbUnSelectAll.Image = global::DRANOLOR.Properties.Resources.hide;
            this.tsbUnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnSelectAll.Name = "tsbUnSelectAll";
            this.tsbUnSelectAll.Size = new System.Drawing.Size(23, 27);
            this.tsbUnSelectAll.Text = "Снять ВСЕ";
            this.tsbUnSelectAll.ToolTipText = "Снимаются отметки со всех строк вне зависимости от текущего фильтра";
            this.tsbUnSelectAll.Click += new System.EventHandler(this.tsbUnSelectAll_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 30);
            // 
            // tsbSelectSel
            // 
            this.tsbSelectSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSelectSel.Image = global::DRANOLOR.Properties.Resources.sel_sel;
            this.tsbSelectSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelectSel.Name = "tsbSelectSel";
            this.tsbSelectSel.Size = new System.Drawing.Size(23, 27);
            this.tsbSelectSel.Text = "Отметить выделенные";
            this.tsbSelectSel.Click += new System.EventHandler(this.tsbSelectSel_Click);
            // 
            // tsbUnSelectSel
            // 
            this.tsbUnSelectSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbUnSelectSel.Image = global::DRANOLOR.Properties.Resources.unsel_sel;
            this.tsbUnSelectSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnSelectSel.Name = "tsbUnSelectSel";
            this.tsbUnSelectSel.Size = new System.Drawing.Size(23, 27);
            this.tsbUnSelectSel.Text = "Снять выделенные";
            this.tsbUnSelectSel.Click += new System.EventHandler(this.tsbUnSelectSel_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 30);
            // 
            // bDelete
            // 
            this.bDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.bDelete.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.bDelete.Name = "bDelete";
            this.bDelete.Size = new System.Drawing.Size(23, 27);
            this.bDelete.Text = "Удалить выбранные";
            this.bDelete.ToolTipText = "Удалить выбранные планы";
            this.bDelete.Click += new System.EventHandler(this.bDelete_Click);
            // 
            // tsbClearAuthor
            // 
            this.tsbClearAuthor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbClearAuthor.Image = global::DRANOLOR.Properties.Resources.user_delete;
            this.tsbClearAuthor.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbClearAuthor.Name = "tsbClearAuthor";
            this.tsbClearAuthor.Size = new System.Drawing.Size(23, 27);
            this.tsbClearAuthor.Text = "Убрать авторство";
            this.tsbClearAuthor.ToolTipText = "Очистить данные о разработчике плана";
            this.tsbClearAuthor.Click += new System.EventHandler(this.tsbClearAuthor_Click);
            // 
            // tsbRename
            // 
            this.tsbRename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbRename.Image = global::DRANOLOR.Properties.Resources.edit;
            this.tsbRename.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbRename.Name = "tsbRename";
            this.tsbRename.Size = new System.Drawing.Size(23, 27);
            this.tsbRename.Text = "Переименовать";
            this.tsbRename.ToolTipText = "Переименовать выбранный план";
            this.tsbRename.Click += new System.EventHandler(this.tsbRename_Click);
            // 
            // tsddbLock
            // 
            this.tsddbLock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsddbLock.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiSetLockInPlan,
            this.tsbUnlockPlans});
            this.tsddbLock.Image = global::DRANOLOR.Properties.Resources._lock;
            this.tsddbLock.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbLock.Name = "tsddbLock";
            this.tsddbLock.Size = new System.Drawing.Size(29, 27);
            this.tsddbLock.Text = "Управление запретами редактирования объектов плана";
            // 
            // tsmiSetLockInPlan
            // 
            this.tsmiSetLockInPlan.Image = global::DRANOLOR.Properties.Resources._lock;
            this.tsmiSetLockInPlan.Name = "tsmiSetLockInPlan";
            this.tsmiSetLockInPlan.Size = new System.Drawing.Size(440, 22);
            this.tsmiSetLockInPlan.Text = "Установить запреты в выбранном плане";
            this.tsmiSetLockInPlan.Click += new System.EventHandler(this.tsmiSetLockInPlan_Click);
            // 
            // tsbUnlockPlans
            // 
            this.tsbUnlockPlans.Image = global::DRANOLOR.Properties.Resources.lock_open;
            this.tsbUnlockPlans.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnlockPlans.Name = "tsbUnlockPlans";
            this.tsbUnlockPlans.Size = new System.Drawing.Size(440, 22);
            this.tsbUnlockPlans.Text = "Снять все запреты редактирования объектов у выбранных планов";
            this.tsbUnlockPlans.Click += new System.EventHandler(this.tsbUnlockPlans_Click);
            // 
            // tsbDuplicatePlan
            // 
            this.tsbDuplicatePlan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbDuplicatePlan.Image = global::DRANOLOR.Properties.Resources.page_white_stack;
            this.tsbDuplicatePlan.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDuplicatePlan.Name = "tsbDuplicatePlan";
            this.tsbDuplicatePlan.Size = new System.Drawing.Size(23, 27);
            this.tsbDuplicatePlan.Text = "Дублировать выбранные";
            this.tsbDuplicatePlan.ToolTipText = "Создать дубликат выбранных планов";
            this.tsbDuplicatePlan.Click += new System.EventHandler(this.tsbDuplicatePlan_Click);
            // 
            // tsbReplace
            // 
            this.tsbReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbReplace.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiReplaceFromDB,
            this.tsmiReplaceFromFile,
            this.tsmiChangeObjects,
            this.tsmiUpdateOldStruct});
            this.tsbReplace.Image = global::DRANOLOR.Properties.Resources.replace;
            this.tsbReplace.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbReplace.Name = "tsbReplace";
            this.tsbReplace.Size = new System.Drawing.Size(29, 27);
            this.tsbReplace.Text = "Заменить";
            this.tsbReplace.ToolTipText = "Функции замены информации";
            // 
            // tsmiReplaceFromDB
            // 
            this.tsmiReplaceFromDB.Image = global::DRANOLOR.Properties.Resources.from_db;
            this.tsmiReplaceFromDB.Name = "tsmiReplaceFromDB";
            this.tsmiReplaceFromDB.Size = new System.Drawing.Size(292, 22);
            this.tsmiReplaceFromDB.Text = "заменить выбранный планом из базы";
            this.tsmiReplaceFromDB.Click += new System.EventHandler(this.tsmiReplaceFromDB_Click);
            // 
            // tsmiReplaceFromFile
            // 
            this.tsmiReplaceFromFile.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsmiReplaceFromFile.Name = "tsmiReplaceFromFile";
            this.tsmiReplaceFromFile.Size = new System.Drawing.Size(292, 22);
            this.tsmiReplaceFromFile.Text = "заменить выбранный планом из файла";
            this.tsmiReplaceFromFile.Click += new System.EventHandler(this.tsmiReplaceFromFile_Click);
            // 
            // tsmiChangeObjects
            // 
            this.tsmiChangeObjects.Image = global::DRANOLOR.Properties.Resources.replace;
            this.tsmiChangeObjects.Name = "tsmiChangeObjects";
            this.tsmiChangeObjects.Size = new System.Drawing.Size(292, 22);
            this.tsmiChangeObjects.Text = "Замена объектов";
            this.tsmiChangeObjects.Visible = false;
            this.tsmiChangeObjects.Click += new System.EventHandler(this.tsmiChangeObjects_Click);
            // 
            // tsmiUpdateOldStruct
            // 
            this.tsmiUpdateOldStruct.Image = global::DRANOLOR.Properties.Resources.conv;
            this.tsmiUpdateOldStruct.Name = "tsmiUpdateOldStruct";
            this.tsmiUpdateOldStruct.Size = new System.Drawing.Size(292, 22);
            this.tsmiUpdateOldStruct.Text = "Обновить данные старой структуры";
            this.tsmiUpdateOldStruct.ToolTipText = resources.GetString("tsmiUpdateOldStruct.ToolTipText");
            this.tsmiUpdateOldStruct.Click += new System.EventHandler(this.tsmiUpdateOldStruct_Click);
            // 
            // tsddChangeStatus
            // 
            this.tsddChangeStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsddChangeStatus.Image = global::DRANOLOR.Properties.Resources.control_equalizer_blue;
            this.tsddChangeStatus.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddChangeStatus.Name = "tsddChangeStatus";
            this.tsddChangeStatus.Size = new System.Drawing.Size(29, 27);
            this.tsddChangeStatus.Text = "Сменить статус плана на...";
            this.tsddChangeStatus.DropDownOpening += new System.EventHandler(this.tsddChangeStatus_DropDownOpening);
            this.tsddChangeStatus.DropDownItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.tsddChangeStatus_DropDownItemClicked);
            // 
            // tsddbVisibility
            // 
            this.tsddbVisibility.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsddbVisibility.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiHideRPD,
            this.tsmiHideSite});
            this.tsddbVisibility.Image = global::DRANOLOR.Properties.Resources.eye;
            this.tsddbVisibility.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbVisibility.Name = "tsddbVisibility";
            this.tsddbVisibility.Size = new System.Drawing.Size(29, 27);
            this.tsddbVisibility.Text = "Параметры отображения планов";
            // 
            // tsmiHideRPD
            // 
            this.tsmiHideRPD.Image = global::DRANOLOR.Properties.Resources.rpd1;
            this.tsmiHideRPD.Name = "tsmiHideRPD";
            this.tsmiHideRPD.Size = new System.Drawing.Size(301, 22);
            this.tsmiHideRPD.Text = "Скрыть/отображать выбранные в РПД";
            this.tsmiHideRPD.Click += new System.EventHandler(this.tsmiHideRPD_Click);
            // 
            // tsmiHideSite
            // 
            this.tsmiHideSite.Image = global::DRANOLOR.Properties.Resources.site;
            this.tsmiHideSite.Name = "tsmiHideSite";
            this.tsmiHideSite.Size = new System.Drawing.Size(301, 22);
            this.tsmiHideSite.Text = "Скрыть/отображать выбранные на сайте";
            this.tsmiHideSite.Click += new System.EventHandler(this.tsmiHideSite_Click);
            // 
            // tsddbReports
            // 
            this.tsddbReports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsddbReports.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiReportOOP2024,
            this.tsmiReportOOP2020,
            this.tsmiReportKadr,
            this.tsmiReportNRuk,
            this.tsmiReportPractic,
            this.tsmiReportMTOD,
            this.tsmiGetRPD,
            this.tsmiRepIndicatorsOBSARO});
            this.tsddbReports.Image = global::DRANOLOR.Properties.Resources.report;
            this.tsddbReports.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbReports.Name = "tsddbReports";
            this.tsddbReports.Size = new System.Drawing.Size(29, 27);
            this.tsddbReports.Text = "Отчеты";
            // 
            // tsmiReportOOP2024
            // 
            this.tsmiReportOOP2024.Name = "tsmiReportOOP2024";
            this.tsmiReportOOP2024.Size = new System.Drawing.Size(531, 22);
            this.tsmiReportOOP2024.Text = "Создать шаблон по форме сведений о реализации ОП (приказ №913 от 24.04.2024)";
            this.tsmiReportOOP2024.Click += new System.EventHandler(this.tsmiReportOOP2024_Click);
            // 
            // tsmiReportOOP2020
            // 
            this.tsmiReportOOP2020.Name = "tsmiReportOOP2020";
            this.tsmiReportOOP2020.Size = new System.Drawing.Size(531, 22);
            this.tsmiReportOOP2020.Text = "Создать шаблон по форме сведений о реализации ОП (приказ №360 от 09.03.2023)";
            this.tsmiReportOOP2020.Click += new System.EventHandler(this.tsmiReportOOP2020_Click);
            // 
            // tsmiReportKadr
            // 
            this.tsmiReportKadr.Name = "tsmiReportKadr";
            this.tsmiReportKadr.Size = new System.Drawing.Size(531, 22);
            this.tsmiReportKadr.Text = "Справка о кадровом обеспечении";
            this.tsmiReportKadr.Click += new System.EventHandler(this.tsmiReportKadr_Click);
            // 
            // tsmiReportNRuk
            // 
            this.tsmiReportNRuk.Name = "tsmiReportNRuk";
            this.tsmiReportNRuk.Size = new System.Drawing.Size(531, 22);
            this.tsmiReportNRuk.Text = "Справка о руководителе научного содержания";
            this.tsmiReportNRuk.Click += new System.EventHandler(this.tsmiReportNRuk_Click);
            // 
            // tsmiReportPractic
            // 
            this.tsmiReportPractic.Name = "tsmiReportPractic";
            this.tsmiReportPractic.Size = new System.Drawing.Size(531, 22);
            this.tsmiReportPractic.Text = "Справка о специалистах-практиках";
            this.tsmiReportPractic.Click += new System.EventHandler(this.tsmiReportPractic_Click);
            // 
            // tsmiReportMTOD
            // 
            this.tsmiReportMTOD.Name = "tsmiReportMTOD";
            this.tsmiReportMTOD.Size = new System.Drawing.Size(531, 22);
            this.tsmiReportMTOD.Text = "Справка о материально-техническом обеспечении";
            this.tsmiReportMTOD.Click += new System.EventHandler(this.tsmiReportMTOD_Click);
            // 
            // tsmiGetRPD
            // 
            this.tsmiGetRPD.Name = "tsmiGetRPD";
            this.tsmiGetRPD.Size = new System.Drawing.Size(531, 22);
            this.tsmiGetRPD.Text = "Выгрузить PDF-копии рабочих программ для выбранных планов";
            this.tsmiGetRPD.Click += new System.EventHandler(this.tsmiGetRPD_Click);
            // 
            // tsmiRepIndicatorsOBSARO
            // 
            this.tsmiRepIndicatorsOBSARO.Name = "tsmiRepIndicatorsOBSARO";
            this.tsmiRepIndicatorsOBSARO.Size = new System.Drawing.Size(531, 22);
            this.tsmiRepIndicatorsOBSARO.Text = "Отчет \'Индикаторы достижения компетенций\' (ВУЗ)";
            this.tsmiRepIndicatorsOBSARO.Click += new System.EventHandler(this.tsmiRepIndicatorsOBSARO_Click);
            // 
            // tsbCheckContingent
            // 
            this.tsbCheckContingent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbCheckContingent.Image = global::DRANOLOR.Properties.Resources.check_cont;
            this.tsbCheckContingent.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbCheckContingent.Name = "tsbCheckContingent";
            this.tsbCheckContingent.Size = new System.Drawing.Size(23, 27);
            this.tsbCheckContingent.Text = "Проверка контингента для выбранных планов";
            this.tsbCheckContingent.Visible = false;
            this.tsbCheckContingent.Click += new System.EventHandler(this.tsbCheckContingent_Click);
            // 
            // tsbDistrContingent
            // 
            this.tsbDistrContingent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbDistrContingent.Image = global::DRANOLOR.Properties.Resources.stud_distrib;
            this.tsbDistrContingent.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDistrContingent.Name = "tsbDistrContingent";
            this.tsbDistrContingent.Size = new System.Drawing.Size(23, 27);
            this.tsbDistrContingent.Text = "Распределение контингента и норм времени для выбранных планов";
            this.tsbDistrContingent.ToolTipText = "Тестовая опция! Распределение контингента и норм времени для выбранных планов";
            this.tsbDistrContingent.Visible = false;
            this.tsbDistrContingent.Click += new System.EventHandler(this.tsbDistrContingent_Click);
            // 
            // tsddbTransformPlan
            // 
            this.tsddbTransformPlan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsddbTransformPlan.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiFilterPlans,
            this.tsmiStartTransform});
            this.tsddbTransformPlan.Image = global::DRANOLOR.Properties.Resources.gosex;
            this.tsddbTransformPlan.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbTransformPlan.Name = "tsddbTransformPlan";
            this.tsddbTransformPlan.Size = new System.Drawing.Size(29, 27);
            this.tsddbTransformPlan.Text = "Удаление информации по ГЭ";
            this.tsddbTransformPlan.ToolTipText = "Функции для переноса информации из ГЭ в ВКР с последующим удалением ГЭ из плана";
            this.tsddbTransformPlan.Visible = false;
            // 
            // tsmiFilterPlans
            // 
            this.tsmiFilterPlans.Name = "tsmiFilterPlans";
            this.tsmiFilterPlans.Size = new System.Drawing.Size(230, 22);
            this.tsmiFilterPlans.Text = "Отфильтровать планы";
            this.tsmiFilterPlans.ToolTipText = resources.GetString("tsmiFilterPlans.ToolTipText");
            this.tsmiFilterPlans.Click += new System.EventHandler(this.tsmiFilterPlans_Click);
            // 
            // tsmiStartTransform
            // 
            this.tsmiStartTransform.Name = "tsmiStartTransform";
            this.tsmiStartTransform.Size = new System.Drawing.Size(230, 22);
            this.tsmiStartTransform.Text = "Удалить информацию по ГЭ";
            this.tsmiStartTransform.ToolTipText = "Информация ГЭ будет перенесена в ВКР, а сами ГЭ будут удалены из плана";
            this.tsmiStartTransform.Click += new System.EventHandler(this.tsmiStartTransform_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(6, 30);
            // 
            // tsbSaveToFile
            // 
            this.tsbSaveToFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSaveToFile.Image = global::DRANOLOR.Properties.Resources.save_select;
            this.tsbSaveToFile.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSaveToFile.Name = "tsbSaveToFile";
            this.tsbSaveToFile.Size = new System.Drawing.Size(23, 27);
            this.tsbSaveToFile.Text = "Сохранить на диск";
            this.tsbSaveToFile.ToolTipText = "Сохранить выбранные планы на диск";
            this.tsbSaveToFile.Click += new System.EventHandler(this.tsbSaveToFile_Click);
            // 
            // tsbLoadFromDB
            // 
            this.tsbLoadFromDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbLoadFromDB.Image = global::DRANOLOR.Properties.Resources.star_blue1;
            this.tsbLoadFromDB.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbLoadFromDB.Name = "tsbLoadFromDB";
            this.tsbLoadFromDB.Size = new System.Drawing.Size(23, 27);
            this.tsbLoadFromDB.Text = "Открыть в АС Учебные планы";
            this.tsbLoadFromDB.ToolTipText = "Открыть все выбранные планы в АС Учебные планы";
            this.tsbLoadFromDB.Click += new System.EventHandler(this.tsbLoadFromDB_Click);
            // 
            // tsbSaveList
            // 
            this.tsbSaveList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSaveList.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.tsbSaveList.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSaveList.Name = "tsbSaveList";
            this.tsbSaveList.Size = new System.Drawing.Size(23, 27);
            this.tsbSaveList.Text = "Экспорт списка планов в файл";
            this.tsbSaveList.Click += new System.EventHandler(this.tsbSaveList_Click);
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(6, 30);
            // 
            // tsProgress
            // 
            this.tsProgress.Name = "tsProgress";
            this.tsProgress.Size = new System.Drawing.Size(150, 27);
            this.tsProgress.Visible = false;
            // 
            // Filter
            // 
            this.Filter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Filter.Dock = System.Windows.Forms.DockStyle.Top;
            this.Filter.Location = new System.Drawing.Point(0, 0);
            this.Filter.Name = "Filter";
            this.Filter.Size = new System.Drawing.Size(986, 172);
            this.Filter.TabIndex = 5;
            // 
            // ucChangeObjects1
            // 
            this.ucChangeObjects1.Location = new System.Drawing.Point(3, 3);
            this.ucChangeObjects1.Name = "ucChangeObjects1";
            this.ucChangeObjects1.Size = new System.Drawing.Size(396, 146);
            this.ucChangeObjects1.TabIndex = 6;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 172);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.pLoading);
            this.splitContainer1.Panel1.Controls.Add(this.gcPlan);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.ucChangeObjects1);
            this.splitContainer1.Panel2Collapsed = true;
            this.splitContainer1.Size = new System.Drawing.Size(986, 380);
            this.splitContainer1.SplitterDistance = 195;
            this.splitContainer1.TabIndex = 7;
            // 
            // pLoading
            // 
            this.pLoading.BackColor = System.Drawing.Color.White;
            this.pLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pLoading.Controls.Add(this.label1);
            this.pLoading.Controls.Add(this.pictureBox2);
            this.pLoading.Location = new System.Drawing.Point(417, 150);
            this.pLoading.Name = "pLoading";
            this.pLoading.Size = new System.Drawing.Size(152, 81);
            this.pLoading.TabIndex = 14;
            this.pLoading.Visible = false;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(150, 26);
            this.label1.TabIndex = 1;
            this.label1.Text = "Выполняется операция\r\nПожалуйста, подождите...";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pictureBox2
            // 
            this.pictureBox2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pictureBox2.Image = global::DRANOLOR.Properties.Resources.clk;
            this.pictureBox2.ImageLocation = "";
            this.pictureBox2.Location = new System.Drawing.Point(0, 27);
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.Size = new System.Drawing.Size(150, 52);
            this.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.pictureBox2.TabIndex = 0;
            this.pictureBox2.TabStop = false;
            // 
            // ucPlans
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.Filter);
            this.Controls.Add(this.tsMenu);
            this.Name = "ucPlans";
            this.Size = new System.Drawing.Size(986, 582);
            this.VisibleChanged += new System.EventHandler(this.ucPlans_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.OOPItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcPlan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPlan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.CodeOOPItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.DateTimeItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.UserItemEdit)).EndInit();
            this.tsMenu.ResumeLayout(false);
            this.tsMenu.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.pLoading.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            this.ResumeLayout(false);

        }

        /// <summary>
        /// ImageList1 is created with this container, so it is disposed together with the
        /// container's other components.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Lookup editor for OopCol: Название is its only visible column, and a null value shows
        /// "[не указано]".
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit OOPItemEdit;
        private DevExpress.XtraGrid.GridControl gcPlan;
        /// <summary>
        /// Allows multi-row selection and has an auto-filter row and a summary footer; it is sorted
        /// by ИмяФайла ascending.
        /// </summary>
        private DevExpress.XtraGrid.Views.Grid.GridView gvPlan;
        private DevExpress.XtraGrid.Columns.GridColumn clPlStatus;
        /// <summary>
        /// Marks rows for the batch toolbar actions through the "Select" field; its footer shows
        /// the field's Sum as "*{0}".
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn cSelect;
        /// <summary>
        /// Shared by cSelect, clHideRPD, clHideSite and clWithTracks, so a change here affects all
        /// four columns; null cells are drawn grayed.
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        /// <summary>
        /// Read-only; its footer counts the rows currently shown, and its auto-filter matches with
        /// Contains.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn NamePlanCol;
        private DevExpress.XtraGrid.Columns.GridColumn clOST;
        private DevExpress.XtraGrid.Columns.GridColumn CodeOopCol;
        /// <summary>
        /// Lookup editor for CodeOopCol: Шифр is its only visible column, and a null value shows
        /// "[не указан]".
        /// </summary>
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit CodeOOPItemEdit;
        private DevExpress.XtraGrid.Columns.GridColumn OopCol;
        private DevExpress.XtraGrid.Columns.GridColumn clProfile;
        private DevExpress.XtraGrid.Columns.GridColumn UserNameCol;
        private DevExpress.XtraGrid.Columns.GridColumn DateSaveCol;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit DateTimeItemEdit;
        private DevExpress.XtraGrid.Columns.GridColumn clFaculty;
        private DevExpress.XtraGrid.Columns.GridColumn clKafedra;
        private DevExpress.XtraGrid.Columns.GridColumn clBeginYear;
        /// <summary>
        /// Never made visible here; it can only appear through column customization, as is also
        /// true of clProfileCount, gridColumn1 and clEduForm.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn clYear;
        /// <summary>
        /// Its header shows image 2 (rpd.png) instead of a caption; clHideSite uses image 1 and
        /// clWithTracks image 3.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn clHideRPD;
        private DevExpress.XtraGrid.Columns.GridColumn clHideSite;
        private DevExpress.XtraGrid.Columns.GridColumn clWithTracks;
        /// <summary>
        /// Unbound integer column, so its values do not come from a data source field.
        /// </summary>
        private DevExpress.XtraGrid.Columns.GridColumn clProfileCount;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn clEduForm;
        /// <summary>
        /// The loop pads the list to at least four images, so header ImageIndex values 0–3 always
        /// resolve.
        /// </summary>
        private System.Windows.Forms.ImageList ImageList1;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit UserItemEdit;
        /// <summary>
        /// AutoSize is off, so the strip stays 30 pixels high.
        /// </summary>
        private System.Windows.Forms.ToolStrip tsMenu;
        private System.Windows.Forms.ToolStripButton tsbSelectAllFiltered;
        private System.Windows.Forms.ToolStripButton tsbUnSelectAll;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripButton tsbSelectSel;
        private System.Windows.Forms.ToolStripButton tsbUnSelectSel;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripButton bDelete;
        private System.Windows.Forms.ToolStripButton tsbClearAuthor;
        private System.Windows.Forms.ToolStripButton tsbRename;
        private System.Windows.Forms.ToolStripDropDownButton tsddbLock;
        private System.Windows.Forms.ToolStripMenuItem tsmiSetLockInPlan;
        /// <summary>
        /// Despite its prefix, a menu item inside tsddbLock rather than a toolbar button.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem tsbUnlockPlans;
        private System.Windows.Forms.ToolStripButton tsbDuplicatePlan;
        private System.Windows.Forms.ToolStripDropDownButton tsbReplace;
        private System.Windows.Forms.ToolStripMenuItem tsmiReplaceFromDB;
        private System.Windows.Forms.ToolStripMenuItem tsmiReplaceFromFile;
        /// <summary>
        /// Starts hidden.
        /// </summary>
        private System.Windows.Forms.ToolStripMenuItem tsmiChangeObjects;
        private System.Windows.Forms.ToolStripMenuItem tsmiUpdateOldStruct;
        /// <summary>
        /// Has no design-time items; its DropDownOpening and DropDownItemClicked handlers are
        /// wired.
        /// </summary>
        private System.Windows.Forms.ToolStripDropDownButton tsddChangeStatus;
        private System.Windows.Forms.ToolStripDropDownButton tsddbVisibility;
        private System.Windows.Forms.ToolStripMenuItem tsmiHideRPD;
        private System.Windows.Forms.ToolStripMenuItem tsmiHideSite;
        private System.Windows.Forms.ToolStripDropDownButton tsddbReports;
        private System.Windows.Forms.ToolStripMenuItem tsmiReportOOP2024;
        private System.Windows.Forms.ToolStripMenuItem tsmiReportOOP2020;
        private System.Windows.Forms.ToolStripMenuItem tsmiReportKadr;
        private System.Windows.Forms.ToolStripMenuItem tsmiReportNRuk;
        private System.Windows.Forms.ToolStripMenuItem tsmiReportPractic;
        private System.Windows.Forms.ToolStripMenuItem tsmiReportMTOD;
        private System.Windows.Forms.ToolStripMenuItem tsmiGetRPD;
        private System.Windows.Forms.ToolStripMenuItem tsmiRepIndicatorsOBSARO;
        /// <summary>
        /// Starts hidden, like tsbDistrContingent and tsddbTransformPlan.
        /// </summary>
        private System.Windows.Forms.ToolStripButton tsbCheckContingent;
        private System.Windows.Forms.ToolStripButton tsbDistrContingent;
        private System.Windows.Forms.ToolStripDropDownButton tsddbTransformPlan;
        private System.Windows.Forms.ToolStripMenuItem tsmiFilterPlans;
        private System.Windows.Forms.ToolStripMenuItem tsmiStartTransform;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private System.Windows.Forms.ToolStripButton tsbSaveToFile;
        private System.Windows.Forms.ToolStripButton tsbLoadFromDB;
        private System.Windows.Forms.ToolStripButton tsbSaveList;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
        /// <summary>
        /// Starts hidden.
        /// </summary>
        private System.Windows.Forms.ToolStripProgressBar tsProgress;
        private DRANOLOR.ucFilter Filter;
        /// <summary>
        /// Sits in splitContainer1.Panel2, which starts collapsed.
        /// </summary>
        private DRANOLOR.ucChangeObjects ucChangeObjects1;
        private System.Windows.Forms.SplitContainer splitContainer1;
        /// <summary>
        /// Starts hidden; it is added to Panel1 before gcPlan, so it draws in front of the grid
        /// when shown.
        /// </summary>
        private System.Windows.Forms.Panel pLoading;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.PictureBox pictureBox2;
    }
}
