namespace DRANOLOR
{
    partial class ucImport
    {
        /// <summary> 
        /// Обязательная переменная конструктора.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Освободить все используемые ресурсы.
        /// </summary>
        /// <param name="disposing">истинно, если управляемый ресурс должен быть удален; иначе ложно.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Код, автоматически созданный конструктором компонентов

        /// <summary> 
        /// Требуемый метод для поддержки конструктора — не изменяйте 
        /// содержимое этого метода с помощью редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition2 = new DevExpress.XtraGrid.StyleFormatCondition();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucImport));
            this.gcDS = new DevExpress.XtraGrid.GridControl();
            this.cmenuDisc = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cmiDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.cmiClearState = new System.Windows.Forms.ToolStripMenuItem();
            this.cmiClearList = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiClearAllState = new System.Windows.Forms.ToolStripMenuItem();
            this.gvDS = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.cID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cFiles = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cYear = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cState = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemProgressBar2 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            this.cInfo = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cError = new DevExpress.XtraGrid.Columns.GridColumn();
            this.ttInfo = new DevExpress.Utils.ToolTipController(this.components);
            this.chkNonQuest = new System.Windows.Forms.CheckBox();
            this.chkImportRP = new System.Windows.Forms.CheckBox();
            this.chkNoReplaceUtv = new System.Windows.Forms.CheckBox();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.bsiAdd = new DevExpress.XtraBars.BarSubItem();
            this.bAddFolder = new DevExpress.XtraBars.BarButtonItem();
            this.bAddFiles = new DevExpress.XtraBars.BarButtonItem();
            this.bbiAdd = new DevExpress.XtraBars.BarButtonItem();
            this.barSubItem1 = new DevExpress.XtraBars.BarSubItem();
            this.bDelete = new DevExpress.XtraBars.BarButtonItem();
            this.bClearState = new DevExpress.XtraBars.BarButtonItem();
            this.bbiClearList = new DevExpress.XtraBars.BarButtonItem();
            this.bbiClearAllState = new DevExpress.XtraBars.BarButtonItem();
            this.cmbYear = new DevExpress.XtraBars.BarEditItem();
            this.collYears = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.bStart = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSaveReport = new DevExpress.XtraBars.BarButtonItem();
            this.standaloneBarDockControl1 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.bar2 = new DevExpress.XtraBars.Bar();
            this.bHideTopPanel = new DevExpress.XtraBars.BarButtonItem();
            this.bHideBottomPanel = new DevExpress.XtraBars.BarButtonItem();
            this.barStaticItem1 = new DevExpress.XtraBars.BarStaticItem();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.barButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            this.repositoryItemProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            this.repositoryItemTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemSpinEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit();
            this.repositoryItemTextEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemSpinEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit();
            this.chkSelectYear = new System.Windows.Forms.CheckBox();
            this.scMain = new System.Windows.Forms.SplitContainer();
            this.lblSrc = new System.Windows.Forms.Label();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.pSett = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.gbSrcData = new System.Windows.Forms.GroupBox();
            this.rbMoveAll = new System.Windows.Forms.RadioButton();
            this.rbMoveLast = new System.Windows.Forms.RadioButton();
            this.gbTrgtData = new System.Windows.Forms.GroupBox();
            this.rbNoMove = new System.Windows.Forms.RadioButton();
            this.rbAddRP = new System.Windows.Forms.RadioButton();
            this.rbKillRP = new System.Windows.Forms.RadioButton();
            this.chkWithoutCont = new System.Windows.Forms.CheckBox();
            this.chkMoveContingent = new System.Windows.Forms.CheckBox();
            this.chkDuplicate = new System.Windows.Forms.CheckBox();
            this.chkIgnoreLast = new System.Windows.Forms.CheckBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.chkReplaceIfExist = new System.Windows.Forms.CheckBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.rbMove = new System.Windows.Forms.RadioButton();
            this.rbImport = new System.Windows.Forms.RadioButton();
            this.ucPlans1 = new DRANOLOR.ucPlans();
            this.lblDB = new System.Windows.Forms.Label();
            this.repositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).BeginInit();
            this.cmenuDisc.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemProgressBar2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.collYears)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemProgressBar1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSpinEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSpinEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.scMain)).BeginInit();
            this.scMain.Panel1.SuspendLayout();
            this.scMain.Panel2.SuspendLayout();
            this.scMain.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.pSett.SuspendLayout();
            this.gbSrcData.SuspendLayout();
            this.gbTrgtData.SuspendLayout();
            this.panel1.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).BeginInit();
            this.SuspendLayout();
            // 
            // gcDS
            // 
            this.gcDS.ContextMenuStrip = this.cmenuDisc;
            this.gcDS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcDS.Location = new System.Drawing.Point(0, 274);
            this.gcDS.MainView = this.gvDS;
            this.gcDS.Name = "gcDS";
            this.gcDS.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemProgressBar2,
            this.repositoryItemMemoEdit1});
            this.gcDS.Size = new System.Drawing.Size(870, 109);
            this.gcDS.TabIndex = 2;
            this.gcDS.ToolTipController = this.ttInfo;
            this.gcDS.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvDS});
            this.gcDS.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gcDS_KeyDown);
            // 
            // cmenuDisc
            // 
            this.cmenuDisc.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cmiDelete,
            this.cmiClearState,
            this.cmiClearList,
            this.tsmiClearAllState});
            this.cmenuDisc.Name = "cmenuDisc";
            this.cmenuDisc.Size = new System.Drawing.Size(194, 92);
            // 
            // cmiDelete
            // 
            this.cmiDelete.Image = global::DRANOLOR.Properties.Resources.delete;
            this.cmiDelete.Name = "cmiDelete";
            this.cmiDelete.Size = new System.Drawing.Size(193, 22);
            this.cmiDelete.Text = "Удалить из списка";
            this.cmiDelete.Click += new System.EventHandler(this.cmiDelete_Click);
            // 
            // cmiClearState
            // 
            this.cmiClearState.Image = global::DRANOLOR.Properties.Resources.grayR;
            this.cmiClearState.Name = "cmiClearState";
            this.cmiClearState.Size = new System.Drawing.Size(193, 22);
            this.cmiClearState.Text = "Очистить статус";
            this.cmiClearState.Click += new System.EventHandler(this.cmiClearState_Click);
            // 
            // cmiClearList
            // 
            this.cmiClearList.Image = global::DRANOLOR.Properties.Resources.clear_list;
            this.cmiClearList.Name = "cmiClearList";
            this.cmiClearList.Size = new System.Drawing.Size(193, 22);
            this.cmiClearList.Text = "Очистить список";
            this.cmiClearList.Click += new System.EventHandler(this.cmiClearList_Click);
            // 
            // tsmiClearAllState
            // 
            this.tsmiClearAllState.Image = global::DRANOLOR.Properties.Resources.clear_state;
            this.tsmiClearAllState.Name = "tsmiClearAllState";
            this.tsmiClearAllState.Size = new System.Drawing.Size(193, 22);
            this.tsmiClearAllState.Text = "Очистить все статусы";
            this.tsmiClearAllState.Click += new System.EventHandler(this.tsmiClearAllState_Click);
            // 
            // gvDS
            // 
            this.gvDS.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDS.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(255)))));
            this.gvDS.Appearance.FocusedRow.Font = new System.Drawing.Font("Tahoma", 9F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))));
            this.gvDS.Appearance.FocusedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDS.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvDS.Appearance.FocusedRow.Options.UseFont = true;
            this.gvDS.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDS.Appearance.HideSelectionRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
            this.gvDS.Appearance.HideSelectionRow.BorderColor = System.Drawing.Color.Maroon;
            this.gvDS.Appearance.HideSelectionRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDS.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvDS.Appearance.HideSelectionRow.Options.UseBorderColor = true;
            this.gvDS.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDS.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(255)))));
            this.gvDS.Appearance.SelectedRow.BorderColor = System.Drawing.Color.Maroon;
            this.gvDS.Appearance.SelectedRow.Font = new System.Drawing.Font("Tahoma", 9F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))));
            this.gvDS.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDS.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvDS.Appearance.SelectedRow.Options.UseBorderColor = true;
            this.gvDS.Appearance.SelectedRow.Options.UseFont = true;
            this.gvDS.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.cID,
            this.cFiles,
            this.cYear,
            this.cState,
            this.cInfo,
            this.cError});
            this.gvDS.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            styleFormatCondition1.Appearance.Options.UseBackColor = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "Error == 4";
            styleFormatCondition2.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            styleFormatCondition2.Appearance.Options.UseBackColor = true;
            styleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition2.Expression = "Error==6";
            this.gvDS.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1,
            styleFormatCondition2});
            this.gvDS.GridControl = this.gcDS;
            this.gvDS.Name = "gvDS";
            this.gvDS.OptionsBehavior.SummariesIgnoreNullValues = true;
            this.gvDS.OptionsNavigation.AutoFocusNewRow = true;
            this.gvDS.OptionsSelection.MultiSelect = true;
            this.gvDS.OptionsView.ShowGroupPanel = false;
            this.gvDS.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvDS_CustomColumnDisplayText);
            // 
            // cID
            // 
            this.cID.Caption = "ID";
            this.cID.FieldName = "Код";
            this.cID.Name = "cID";
            this.cID.OptionsColumn.ShowInCustomizationForm = false;
            this.cID.OptionsColumn.ShowInExpressionEditor = false;
            // 
            // cFiles
            // 
            this.cFiles.AppearanceHeader.Options.UseTextOptions = true;
            this.cFiles.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cFiles.Caption = "Планы";
            this.cFiles.FieldName = "ИмяФайла";
            this.cFiles.Name = "cFiles";
            this.cFiles.OptionsColumn.AllowEdit = false;
            this.cFiles.Visible = true;
            this.cFiles.VisibleIndex = 0;
            this.cFiles.Width = 452;
            // 
            // cYear
            // 
            this.cYear.AppearanceCell.Options.UseTextOptions = true;
            this.cYear.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cYear.AppearanceHeader.Options.UseTextOptions = true;
            this.cYear.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cYear.Caption = "Учебный год";
            this.cYear.FieldName = "УчебныйГод";
            this.cYear.Name = "cYear";
            this.cYear.OptionsColumn.AllowEdit = false;
            this.cYear.OptionsColumn.FixedWidth = true;
            this.cYear.Visible = true;
            this.cYear.VisibleIndex = 1;
            this.cYear.Width = 80;
            // 
            // cState
            // 
            this.cState.AppearanceHeader.Options.UseTextOptions = true;
            this.cState.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cState.Caption = "Статус выполнения";
            this.cState.ColumnEdit = this.repositoryItemProgressBar2;
            this.cState.FieldName = "Статус";
            this.cState.Name = "cState";
            this.cState.OptionsColumn.AllowEdit = false;
            this.cState.Visible = true;
            this.cState.VisibleIndex = 2;
            this.cState.Width = 147;
            // 
            // repositoryItemProgressBar2
            // 
            this.repositoryItemProgressBar2.Name = "repositoryItemProgressBar2";
            this.repositoryItemProgressBar2.NullText = "не обработан";
            this.repositoryItemProgressBar2.PercentView = false;
            this.repositoryItemProgressBar2.ShowTitle = true;
            this.repositoryItemProgressBar2.Step = 1;
            // 
            // cInfo
            // 
            this.cInfo.AppearanceCell.Options.UseTextOptions = true;
            this.cInfo.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.cInfo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.cInfo.AppearanceHeader.Image = global::DRANOLOR.Properties.Resources.help;
            this.cInfo.AppearanceHeader.Options.UseImage = true;
            this.cInfo.AppearanceHeader.Options.UseTextOptions = true;
            this.cInfo.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.cInfo.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.cInfo.Caption = "?";
            this.cInfo.ColumnEdit = this.repositoryItemMemoEdit1;
            this.cInfo.FieldName = "Info";
            this.cInfo.Name = "cInfo";
            this.cInfo.OptionsColumn.AllowEdit = false;
            this.cInfo.UnboundType = DevExpress.Data.UnboundColumnType.String;
            this.cInfo.Width = 500;
            // 
            // cError
            // 
            this.cError.Caption = "*";
            this.cError.FieldName = "Error";
            this.cError.Name = "cError";
            this.cError.OptionsColumn.ShowInCustomizationForm = false;
            this.cError.OptionsColumn.ShowInExpressionEditor = false;
            this.cError.UnboundType = DevExpress.Data.UnboundColumnType.Integer;
            // 
            // ttInfo
            // 
            this.ttInfo.AutoPopDelay = 15000;
            this.ttInfo.CloseOnClick = DevExpress.Utils.DefaultBoolean.True;
            this.ttInfo.ToolTipType = DevExpress.Utils.ToolTipType.Standard;
            this.ttInfo.GetActiveObjectInfo += new DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventHandler(this.ttInfo_GetActiveObjectInfo);
            // 
            // chkNonQuest
            // 
            this.chkNonQuest.AutoSize = true;
            this.chkNonQuest.Checked = true;
            this.chkNonQuest.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkNonQuest.Location = new System.Drawing.Point(3, 142);
            this.chkNonQuest.Name = "chkNonQuest";
            this.chkNonQuest.Size = new System.Drawing.Size(357, 17);
            this.chkNonQuest.TabIndex = 0;
            this.chkNonQuest.Text = "Не выдавать запросов, делать по умолчанию (тихое сохранение)";
            this.ttInfo.SetToolTip(this.chkNonQuest, resources.GetString("chkNonQuest.ToolTip"));
            this.chkNonQuest.UseVisualStyleBackColor = true;
            // 
            // chkImportRP
            // 
            this.chkImportRP.AutoSize = true;
            this.chkImportRP.Location = new System.Drawing.Point(3, 165);
            this.chkImportRP.Name = "chkImportRP";
            this.chkImportRP.Size = new System.Drawing.Size(306, 17);
            this.chkImportRP.TabIndex = 4;
            this.chkImportRP.Text = "Импортировать рабочие программы (тестовая версия)";
            this.ttInfo.SetToolTip(this.chkImportRP, "Позволяет перенести вместе с планом все его рабочие программы. Это может существ" +
        "енно увеличить время выполнения операции");
            this.chkImportRP.UseVisualStyleBackColor = true;
            this.chkImportRP.CheckedChanged += new System.EventHandler(this.chkImportRP_CheckedChanged);
            // 
            // chkNoReplaceUtv
            // 
            this.chkNoReplaceUtv.AutoSize = true;
            this.chkNoReplaceUtv.Checked = true;
            this.chkNoReplaceUtv.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkNoReplaceUtv.Location = new System.Drawing.Point(313, 1);
            this.chkNoReplaceUtv.Name = "chkNoReplaceUtv";
            this.chkNoReplaceUtv.Size = new System.Drawing.Size(134, 17);
            this.chkNoReplaceUtv.TabIndex = 7;
            this.chkNoReplaceUtv.Text = "кроме утвержденных";
            this.ttInfo.SetToolTip(this.chkNoReplaceUtv, "Утвержденными являются планы со статусами \"Утвержден\", \"Рассчитана нагрузка\" или " +
        "\"Требуется перерасчет нагрузки\"");
            this.ttInfo.SetToolTipIconType(this.chkNoReplaceUtv, DevExpress.Utils.ToolTipIconType.Hand);
            this.chkNoReplaceUtv.UseVisualStyleBackColor = true;
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1,
            this.bar2});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.DockControls.Add(this.standaloneBarDockControl1);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.barButtonItem1,
            this.bsiAdd,
            this.bAddFolder,
            this.bAddFiles,
            this.bStart,
            this.bDelete,
            this.cmbYear,
            this.barSubItem1,
            this.bClearState,
            this.bHideBottomPanel,
            this.bbiAdd,
            this.bHideTopPanel,
            this.barStaticItem1,
            this.bbiClearList,
            this.bbiClearAllState,
            this.bbiSaveReport});
            this.barManager1.MaxItemId = 23;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemProgressBar1,
            this.collYears,
            this.repositoryItemTextEdit1,
            this.repositoryItemSpinEdit1,
            this.repositoryItemTextEdit2,
            this.repositoryItemSpinEdit2});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar1.FloatLocation = new System.Drawing.Point(85, 120);
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bsiAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.cmbYear, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bStart, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiSaveReport, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.MultiLine = true;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.StandaloneBarDockControl = this.standaloneBarDockControl1;
            this.bar1.Text = "Tools";
            // 
            // bsiAdd
            // 
            this.bsiAdd.Caption = "Добавить";
            this.bsiAdd.Id = 1;
            this.bsiAdd.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.bsiAdd.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddFolder),
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddFiles)});
            this.bsiAdd.Name = "bsiAdd";
            // 
            // bAddFolder
            // 
            this.bAddFolder.Caption = "Добавить папку";
            this.bAddFolder.Id = 2;
            this.bAddFolder.ImageOptions.Image = global::DRANOLOR.Properties.Resources.open;
            this.bAddFolder.Name = "bAddFolder";
            this.bAddFolder.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddFolder_ItemClick);
            // 
            // bAddFiles
            // 
            this.bAddFiles.Caption = "Добавить файлы";
            this.bAddFiles.Id = 3;
            this.bAddFiles.ImageOptions.Image = global::DRANOLOR.Properties.Resources.page_white_stack;
            this.bAddFiles.Name = "bAddFiles";
            this.bAddFiles.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddFiles_ItemClick);
            // 
            // bbiAdd
            // 
            this.bbiAdd.Caption = "Добавить";
            this.bbiAdd.Id = 12;
            this.bbiAdd.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.bbiAdd.Name = "bbiAdd";
            this.bbiAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            this.bbiAdd.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAdd_ItemClick);
            // 
            // barSubItem1
            // 
            this.barSubItem1.Caption = "Удалить";
            this.barSubItem1.Id = 8;
            this.barSubItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.barSubItem1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bClearState),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiClearList),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiClearAllState)});
            this.barSubItem1.Name = "barSubItem1";
            // 
            // bDelete
            // 
            this.bDelete.Caption = "Удалить из списка";
            this.bDelete.Id = 6;
            this.bDelete.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bDelete.Name = "bDelete";
            this.bDelete.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDelete_ItemClick);
            // 
            // bClearState
            // 
            this.bClearState.Caption = "Очистить статус";
            this.bClearState.Description = "Очистить статус, будто план еще не обрабатывался";
            this.bClearState.Id = 9;
            this.bClearState.ImageOptions.Image = global::DRANOLOR.Properties.Resources.grayR;
            this.bClearState.Name = "bClearState";
            this.bClearState.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bClearState_ItemClick);
            // 
            // bbiClearList
            // 
            this.bbiClearList.Caption = "Очистить список";
            this.bbiClearList.Id = 20;
            this.bbiClearList.ImageOptions.Image = global::DRANOLOR.Properties.Resources.clear_list;
            this.bbiClearList.Name = "bbiClearList";
            this.bbiClearList.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiClearList_ItemClick);
            // 
            // bbiClearAllState
            // 
            this.bbiClearAllState.Caption = "Очистить все статусы";
            this.bbiClearAllState.Id = 21;
            this.bbiClearAllState.ImageOptions.Image = global::DRANOLOR.Properties.Resources.clear_state;
            this.bbiClearAllState.Name = "bbiClearAllState";
            this.bbiClearAllState.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiClearAllState_ItemClick);
            // 
            // cmbYear
            // 
            this.cmbYear.Caption = "Учебный год:";
            this.cmbYear.Edit = this.collYears;
            this.cmbYear.EditValue = "";
            this.cmbYear.EditWidth = 80;
            this.cmbYear.Id = 7;
            this.cmbYear.Name = "cmbYear";
            this.cmbYear.EditValueChanged += new System.EventHandler(this.cmbYear_EditValueChanged);
            // 
            // collYears
            // 
            this.collYears.AutoHeight = false;
            this.collYears.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.collYears.EditFormat.FormatString = "####-####";
            this.collYears.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            this.collYears.Name = "collYears";
            this.collYears.NullText = "2016-2017";
            // 
            // bStart
            // 
            this.bStart.Caption = "Запустить импорт";
            this.bStart.Id = 4;
            this.bStart.ImageOptions.Image = global::DRANOLOR.Properties.Resources.navigate_right;
            this.bStart.Name = "bStart";
            this.bStart.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bStart_ItemClick);
            // 
            // bbiSaveReport
            // 
            this.bbiSaveReport.Caption = "Сохранить отчет";
            this.bbiSaveReport.Id = 22;
            this.bbiSaveReport.ImageOptions.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.bbiSaveReport.Name = "bbiSaveReport";
            this.bbiSaveReport.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSaveReport_ItemClick);
            // 
            // standaloneBarDockControl1
            // 
            this.standaloneBarDockControl1.AutoSize = true;
            this.standaloneBarDockControl1.CausesValidation = false;
            this.standaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl1.Location = new System.Drawing.Point(0, 38);
            this.standaloneBarDockControl1.Manager = this.barManager1;
            this.standaloneBarDockControl1.Name = "standaloneBarDockControl1";
            this.standaloneBarDockControl1.Size = new System.Drawing.Size(870, 31);
            this.standaloneBarDockControl1.Text = "standaloneBarDockControl1";
            // 
            // bar2
            // 
            this.bar2.BarItemVertIndent = 6;
            this.bar2.BarName = "Custom 3";
            this.bar2.DockCol = 0;
            this.bar2.DockRow = 0;
            this.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Right;
            this.bar2.FloatLocation = new System.Drawing.Point(310, 126);
            this.bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bHideTopPanel),
            new DevExpress.XtraBars.LinkPersistInfo(this.bHideBottomPanel),
            new DevExpress.XtraBars.LinkPersistInfo(this.barStaticItem1)});
            this.bar2.OptionsBar.AllowQuickCustomization = false;
            this.bar2.OptionsBar.DrawDragBorder = false;
            this.bar2.OptionsBar.UseWholeRow = true;
            this.bar2.Text = "Custom 3";
            this.bar2.Visible = false;
            // 
            // bHideTopPanel
            // 
            this.bHideTopPanel.Caption = "Скрыть/Отобразить верхнюю панель";
            this.bHideTopPanel.Id = 18;
            this.bHideTopPanel.ImageOptions.Image = global::DRANOLOR.Properties.Resources.hideTop;
            this.bHideTopPanel.ItemShortcut = new DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.T | System.Windows.Forms.Keys.Shift | System.Windows.Forms.Keys.Control));
            this.bHideTopPanel.Name = "bHideTopPanel";
            this.bHideTopPanel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bHideTopPanel_ItemClick);
            // 
            // bHideBottomPanel
            // 
            this.bHideBottomPanel.Caption = "Скрыть/Отобразить нижнюю панель";
            this.bHideBottomPanel.Id = 10;
            this.bHideBottomPanel.ImageOptions.Image = global::DRANOLOR.Properties.Resources.hideBottom;
            this.bHideBottomPanel.ItemShortcut = new DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.U | System.Windows.Forms.Keys.Shift | System.Windows.Forms.Keys.Control));
            this.bHideBottomPanel.Name = "bHideBottomPanel";
            this.bHideBottomPanel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bHideBottomPanel_ItemClick);
            // 
            // barStaticItem1
            // 
            this.barStaticItem1.Caption = "<= База планов тут";
            this.barStaticItem1.Id = 19;
            this.barStaticItem1.Name = "barStaticItem1";
            this.barStaticItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(915, 0);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 809);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(915, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 0);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 809);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(870, 0);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(45, 809);
            // 
            // barButtonItem1
            // 
            this.barButtonItem1.Caption = "Добавить";
            this.barButtonItem1.Id = 0;
            this.barButtonItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.barButtonItem1.Name = "barButtonItem1";
            // 
            // repositoryItemProgressBar1
            // 
            this.repositoryItemProgressBar1.Name = "repositoryItemProgressBar1";
            // 
            // repositoryItemTextEdit1
            // 
            this.repositoryItemTextEdit1.AutoHeight = false;
            this.repositoryItemTextEdit1.Name = "repositoryItemTextEdit1";
            // 
            // repositoryItemSpinEdit1
            // 
            this.repositoryItemSpinEdit1.AutoHeight = false;
            this.repositoryItemSpinEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemSpinEdit1.IsFloatValue = false;
            this.repositoryItemSpinEdit1.Name = "repositoryItemSpinEdit1";
            this.repositoryItemSpinEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            // 
            // repositoryItemTextEdit2
            // 
            this.repositoryItemTextEdit2.AutoHeight = false;
            this.repositoryItemTextEdit2.Mask.EditMask = "[0-9]{4}-[0-9]{4}";
            this.repositoryItemTextEdit2.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.repositoryItemTextEdit2.Name = "repositoryItemTextEdit2";
            // 
            // repositoryItemSpinEdit2
            // 
            this.repositoryItemSpinEdit2.AutoHeight = false;
            this.repositoryItemSpinEdit2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.repositoryItemSpinEdit2.Mask.EditMask = "[0-9]{4}-[0-9]{4}";
            this.repositoryItemSpinEdit2.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.repositoryItemSpinEdit2.Name = "repositoryItemSpinEdit2";
            // 
            // chkSelectYear
            // 
            this.chkSelectYear.AutoSize = true;
            this.chkSelectYear.Checked = true;
            this.chkSelectYear.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkSelectYear.Location = new System.Drawing.Point(3, 119);
            this.chkSelectYear.Name = "chkSelectYear";
            this.chkSelectYear.Size = new System.Drawing.Size(401, 17);
            this.chkSelectYear.TabIndex = 1;
            this.chkSelectYear.Text = "Использовать выбранный учебный год, даже если в плане указан другой";
            this.chkSelectYear.UseVisualStyleBackColor = true;
            // 
            // scMain
            // 
            this.scMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.scMain.Location = new System.Drawing.Point(0, 0);
            this.scMain.Name = "scMain";
            this.scMain.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // scMain.Panel1
            // 
            this.scMain.Panel1.Controls.Add(this.gcDS);
            this.scMain.Panel1.Controls.Add(this.lblSrc);
            this.scMain.Panel1.Controls.Add(this.tableLayoutPanel1);
            this.scMain.Panel1.Controls.Add(this.standaloneBarDockControl1);
            this.scMain.Panel1.Controls.Add(this.groupBox1);
            // 
            // scMain.Panel2
            // 
            this.scMain.Panel2.Controls.Add(this.ucPlans1);
            this.scMain.Panel2.Controls.Add(this.lblDB);
            this.scMain.Size = new System.Drawing.Size(870, 809);
            this.scMain.SplitterDistance = 383;
            this.scMain.SplitterWidth = 6;
            this.scMain.TabIndex = 12;
            // 
            // lblSrc
            // 
            this.lblSrc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblSrc.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSrc.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblSrc.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblSrc.Location = new System.Drawing.Point(0, 254);
            this.lblSrc.Name = "lblSrc";
            this.lblSrc.Size = new System.Drawing.Size(870, 20);
            this.lblSrc.TabIndex = 3;
            this.lblSrc.Text = "Сюда добавьте планы, которые необходимо импортировать в базу";
            this.lblSrc.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoScroll = true;
            this.tableLayoutPanel1.AutoScrollMinSize = new System.Drawing.Size(816, 0);
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 500F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 374F));
            this.tableLayoutPanel1.Controls.Add(this.chkImportRP, 0, 7);
            this.tableLayoutPanel1.Controls.Add(this.pSett, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.chkWithoutCont, 0, 3);
            this.tableLayoutPanel1.Controls.Add(this.chkMoveContingent, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.chkDuplicate, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.chkIgnoreLast, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.chkNonQuest, 0, 6);
            this.tableLayoutPanel1.Controls.Add(this.chkSelectYear, 0, 5);
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 4);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 69);
            this.tableLayoutPanel1.MinimumSize = new System.Drawing.Size(816, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 8;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.Size = new System.Drawing.Size(870, 185);
            this.tableLayoutPanel1.TabIndex = 3;
            // 
            // pSett
            // 
            this.pSett.Controls.Add(this.label1);
            this.pSett.Controls.Add(this.gbSrcData);
            this.pSett.Controls.Add(this.gbTrgtData);
            this.pSett.Dock = System.Windows.Forms.DockStyle.Top;
            this.pSett.Location = new System.Drawing.Point(503, 3);
            this.pSett.Name = "pSett";
            this.tableLayoutPanel1.SetRowSpan(this.pSett, 8);
            this.pSett.Size = new System.Drawing.Size(368, 133);
            this.pSett.TabIndex = 9;
            this.pSett.Visible = false;
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label1.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.label1.Location = new System.Drawing.Point(3, 5);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(308, 20);
            this.label1.TabIndex = 0;
            this.label1.Text = "Правила переноса рабочих программ";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // gbSrcData
            // 
            this.gbSrcData.Controls.Add(this.rbMoveAll);
            this.gbSrcData.Controls.Add(this.rbMoveLast);
            this.gbSrcData.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.gbSrcData.Location = new System.Drawing.Point(3, 26);
            this.gbSrcData.Name = "gbSrcData";
            this.gbSrcData.Size = new System.Drawing.Size(308, 41);
            this.gbSrcData.TabIndex = 6;
            this.gbSrcData.TabStop = false;
            this.gbSrcData.Text = "Если в исходном плане несколько рабочих программ";
            // 
            // rbMoveAll
            // 
            this.rbMoveAll.AutoSize = true;
            this.rbMoveAll.Checked = true;
            this.rbMoveAll.ForeColor = System.Drawing.SystemColors.WindowText;
            this.rbMoveAll.Location = new System.Drawing.Point(6, 20);
            this.rbMoveAll.Name = "rbMoveAll";
            this.rbMoveAll.Size = new System.Drawing.Size(107, 17);
            this.rbMoveAll.TabIndex = 1;
            this.rbMoveAll.TabStop = true;
            this.rbMoveAll.Text = "Переносить все";
            this.rbMoveAll.UseVisualStyleBackColor = true;
            // 
            // rbMoveLast
            // 
            this.rbMoveLast.AutoSize = true;
            this.rbMoveLast.ForeColor = System.Drawing.SystemColors.WindowText;
            this.rbMoveLast.Location = new System.Drawing.Point(131, 20);
            this.rbMoveLast.Name = "rbMoveLast";
            this.rbMoveLast.Size = new System.Drawing.Size(147, 17);
            this.rbMoveLast.TabIndex = 2;
            this.rbMoveLast.Text = "Переносить последнюю";
            this.rbMoveLast.UseVisualStyleBackColor = true;
            // 
            // gbTrgtData
            // 
            this.gbTrgtData.Controls.Add(this.rbNoMove);
            this.gbTrgtData.Controls.Add(this.rbAddRP);
            this.gbTrgtData.Controls.Add(this.rbKillRP);
            this.gbTrgtData.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.gbTrgtData.Location = new System.Drawing.Point(3, 66);
            this.gbTrgtData.Name = "gbTrgtData";
            this.gbTrgtData.Size = new System.Drawing.Size(308, 64);
            this.gbTrgtData.TabIndex = 5;
            this.gbTrgtData.TabStop = false;
            this.gbTrgtData.Text = "Если в конечном плане уже есть рабочие программы";
            // 
            // rbNoMove
            // 
            this.rbNoMove.AutoSize = true;
            this.rbNoMove.Checked = true;
            this.rbNoMove.ForeColor = System.Drawing.SystemColors.WindowText;
            this.rbNoMove.Location = new System.Drawing.Point(6, 20);
            this.rbNoMove.Name = "rbNoMove";
            this.rbNoMove.Size = new System.Drawing.Size(119, 17);
            this.rbNoMove.TabIndex = 1;
            this.rbNoMove.TabStop = true;
            this.rbNoMove.Text = "Не переносить РП";
            this.rbNoMove.UseVisualStyleBackColor = true;
            // 
            // rbAddRP
            // 
            this.rbAddRP.AutoSize = true;
            this.rbAddRP.ForeColor = System.Drawing.SystemColors.WindowText;
            this.rbAddRP.Location = new System.Drawing.Point(131, 20);
            this.rbAddRP.Name = "rbAddRP";
            this.rbAddRP.Size = new System.Drawing.Size(168, 17);
            this.rbAddRP.TabIndex = 2;
            this.rbAddRP.Text = "Добавить РП к имеющимся";
            this.rbAddRP.UseVisualStyleBackColor = true;
            // 
            // rbKillRP
            // 
            this.rbKillRP.AutoSize = true;
            this.rbKillRP.ForeColor = System.Drawing.SystemColors.WindowText;
            this.rbKillRP.Location = new System.Drawing.Point(6, 41);
            this.rbKillRP.Name = "rbKillRP";
            this.rbKillRP.Size = new System.Drawing.Size(215, 17);
            this.rbKillRP.TabIndex = 3;
            this.rbKillRP.Text = "Удалить имеющиеся и перенести РП";
            this.rbKillRP.UseVisualStyleBackColor = true;
            // 
            // chkWithoutCont
            // 
            this.chkWithoutCont.AutoSize = true;
            this.chkWithoutCont.Location = new System.Drawing.Point(3, 72);
            this.chkWithoutCont.Name = "chkWithoutCont";
            this.chkWithoutCont.Size = new System.Drawing.Size(209, 17);
            this.chkWithoutCont.TabIndex = 3;
            this.chkWithoutCont.Text = "Переносить планы без контингента";
            this.chkWithoutCont.UseVisualStyleBackColor = true;
            // 
            // chkMoveContingent
            // 
            this.chkMoveContingent.AutoSize = true;
            this.chkMoveContingent.Checked = true;
            this.chkMoveContingent.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkMoveContingent.Location = new System.Drawing.Point(3, 3);
            this.chkMoveContingent.Name = "chkMoveContingent";
            this.chkMoveContingent.Size = new System.Drawing.Size(133, 17);
            this.chkMoveContingent.TabIndex = 1;
            this.chkMoveContingent.Text = "Сдвигать контингент";
            this.chkMoveContingent.UseVisualStyleBackColor = true;
            // 
            // chkDuplicate
            // 
            this.chkDuplicate.AutoSize = true;
            this.chkDuplicate.Checked = true;
            this.chkDuplicate.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkDuplicate.Location = new System.Drawing.Point(3, 49);
            this.chkDuplicate.Name = "chkDuplicate";
            this.chkDuplicate.Size = new System.Drawing.Size(333, 17);
            this.chkDuplicate.TabIndex = 2;
            this.chkDuplicate.Text = "Создавать дубликат плана с контингентом на первом курсе";
            this.chkDuplicate.UseVisualStyleBackColor = true;
            // 
            // chkIgnoreLast
            // 
            this.chkIgnoreLast.AutoSize = true;
            this.chkIgnoreLast.Checked = true;
            this.chkIgnoreLast.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkIgnoreLast.Location = new System.Drawing.Point(3, 26);
            this.chkIgnoreLast.Name = "chkIgnoreLast";
            this.chkIgnoreLast.Size = new System.Drawing.Size(360, 17);
            this.chkIgnoreLast.TabIndex = 0;
            this.chkIgnoreLast.Text = "Игнорировать планы с контингентом только на последнем курсе";
            this.chkIgnoreLast.UseVisualStyleBackColor = true;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.chkNoReplaceUtv);
            this.panel1.Controls.Add(this.chkReplaceIfExist);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 95);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(494, 18);
            this.panel1.TabIndex = 5;
            // 
            // chkReplaceIfExist
            // 
            this.chkReplaceIfExist.AutoSize = true;
            this.chkReplaceIfExist.Checked = true;
            this.chkReplaceIfExist.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkReplaceIfExist.Location = new System.Drawing.Point(0, 1);
            this.chkReplaceIfExist.Name = "chkReplaceIfExist";
            this.chkReplaceIfExist.Size = new System.Drawing.Size(307, 17);
            this.chkReplaceIfExist.TabIndex = 6;
            this.chkReplaceIfExist.Text = "Заменять, если план уже есть в целевом учебном году";
            this.chkReplaceIfExist.UseVisualStyleBackColor = true;
            this.chkReplaceIfExist.CheckedChanged += new System.EventHandler(this.chkReplaceIfExist_CheckedChanged);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.rbMove);
            this.groupBox1.Controls.Add(this.rbImport);
            this.groupBox1.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox1.Location = new System.Drawing.Point(0, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(870, 38);
            this.groupBox1.TabIndex = 22;
            this.groupBox1.TabStop = false;
            // 
            // rbMove
            // 
            this.rbMove.AutoSize = true;
            this.rbMove.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.rbMove.ForeColor = System.Drawing.Color.LightSlateGray;
            this.rbMove.Location = new System.Drawing.Point(249, 12);
            this.rbMove.Name = "rbMove";
            this.rbMove.Size = new System.Drawing.Size(338, 19);
            this.rbMove.TabIndex = 1;
            this.rbMove.Text = "ПЕРЕНЕСТИ ПЛАНЫ В ДРУГОЙ УЧЕБНЫЙ ГОД";
            this.rbMove.UseVisualStyleBackColor = true;
            // 
            // rbImport
            // 
            this.rbImport.AutoSize = true;
            this.rbImport.Checked = true;
            this.rbImport.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.rbImport.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.rbImport.Location = new System.Drawing.Point(7, 12);
            this.rbImport.Name = "rbImport";
            this.rbImport.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.rbImport.Size = new System.Drawing.Size(236, 19);
            this.rbImport.TabIndex = 0;
            this.rbImport.TabStop = true;
            this.rbImport.Text = "ИМПОРТИРОВАТЬ ПЛАНЫ В БД";
            this.rbImport.UseVisualStyleBackColor = true;
            this.rbImport.CheckedChanged += new System.EventHandler(this.rbImport_CheckedChanged);
            // 
            // ucPlans1
            // 
            this.ucPlans1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ucPlans1.Cursor = System.Windows.Forms.Cursors.Default;
            this.ucPlans1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucPlans1.Location = new System.Drawing.Point(0, 20);
            this.ucPlans1.Name = "ucPlans1";
            this.ucPlans1.Size = new System.Drawing.Size(870, 400);
            this.ucPlans1.TabIndex = 0;
            // 
            // lblDB
            // 
            this.lblDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblDB.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDB.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblDB.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblDB.Location = new System.Drawing.Point(0, 0);
            this.lblDB.Name = "lblDB";
            this.lblDB.Size = new System.Drawing.Size(870, 20);
            this.lblDB.TabIndex = 1;
            this.lblDB.Text = "Здесь Вы можете увидеть планы, имеющиеся в базе";
            this.lblDB.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // repositoryItemMemoEdit1
            // 
            this.repositoryItemMemoEdit1.Name = "repositoryItemMemoEdit1";
            // 
            // ucImport
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.scMain);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucImport";
            this.Size = new System.Drawing.Size(915, 809);
            this.Load += new System.EventHandler(this.ucImport_Load);
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).EndInit();
            this.cmenuDisc.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemProgressBar2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.collYears)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemProgressBar1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSpinEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSpinEdit2)).EndInit();
            this.scMain.Panel1.ResumeLayout(false);
            this.scMain.Panel1.PerformLayout();
            this.scMain.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.scMain)).EndInit();
            this.scMain.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.pSett.ResumeLayout(false);
            this.gbSrcData.ResumeLayout(false);
            this.gbSrcData.PerformLayout();
            this.gbTrgtData.ResumeLayout(false);
            this.gbTrgtData.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private DevExpress.XtraGrid.GridControl gcDS;
        private DevExpress.XtraGrid.Views.Grid.GridView gvDS;
        private DevExpress.XtraGrid.Columns.GridColumn cFiles;
        private DevExpress.XtraGrid.Columns.GridColumn cState;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem barButtonItem1;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarSubItem bsiAdd;
        private DevExpress.XtraBars.BarButtonItem bAddFolder;
        private DevExpress.XtraBars.BarButtonItem bAddFiles;
        private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar repositoryItemProgressBar2;
        private DevExpress.XtraBars.BarButtonItem bStart;
        private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar repositoryItemProgressBar1;
        private System.Windows.Forms.CheckBox chkNonQuest;
        private DevExpress.XtraBars.BarButtonItem bDelete;
        private DevExpress.XtraGrid.Columns.GridColumn cError;
        private DevExpress.XtraBars.BarEditItem cmbYear;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox collYears;
        private System.Windows.Forms.CheckBox chkSelectYear;
        private DevExpress.XtraBars.BarSubItem barSubItem1;
        private DevExpress.XtraBars.BarButtonItem bClearState;
        private DevExpress.XtraBars.BarButtonItem bHideBottomPanel;
        private System.Windows.Forms.SplitContainer scMain;
        private ucPlans ucPlans1;
        private System.Windows.Forms.Label lblSrc;
        private System.Windows.Forms.Label lblDB;
        private DevExpress.XtraGrid.Columns.GridColumn cInfo;
        private DevExpress.Utils.ToolTipController ttInfo;
        private DevExpress.XtraGrid.Columns.GridColumn cID;
        private DevExpress.XtraGrid.Columns.GridColumn cYear;
        private DevExpress.XtraBars.BarButtonItem bbiAdd;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl1;
        private DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit repositoryItemSpinEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit2;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.RadioButton rbMove;
        private System.Windows.Forms.RadioButton rbImport;
        private System.Windows.Forms.CheckBox chkIgnoreLast;
        private System.Windows.Forms.CheckBox chkMoveContingent;
        private System.Windows.Forms.CheckBox chkDuplicate;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit repositoryItemSpinEdit2;
        private System.Windows.Forms.CheckBox chkWithoutCont;
        private DevExpress.XtraBars.Bar bar2;
        private DevExpress.XtraBars.BarButtonItem bHideTopPanel;
        private System.Windows.Forms.CheckBox chkImportRP;
        private DevExpress.XtraBars.BarStaticItem barStaticItem1;
        private DevExpress.XtraBars.BarButtonItem bbiClearList;
        private System.Windows.Forms.ContextMenuStrip cmenuDisc;
        private System.Windows.Forms.ToolStripMenuItem cmiDelete;
        private System.Windows.Forms.ToolStripMenuItem cmiClearState;
        private System.Windows.Forms.ToolStripMenuItem cmiClearList;
        private DevExpress.XtraBars.BarButtonItem bbiClearAllState;
        private System.Windows.Forms.ToolStripMenuItem tsmiClearAllState;
        private DevExpress.XtraBars.BarButtonItem bbiSaveReport;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.CheckBox chkNoReplaceUtv;
        private System.Windows.Forms.CheckBox chkReplaceIfExist;
        private System.Windows.Forms.Panel pSett;
        private System.Windows.Forms.GroupBox gbSrcData;
        private System.Windows.Forms.RadioButton rbMoveAll;
        private System.Windows.Forms.RadioButton rbMoveLast;
        private System.Windows.Forms.GroupBox gbTrgtData;
        private System.Windows.Forms.RadioButton rbNoMove;
        private System.Windows.Forms.RadioButton rbAddRP;
        private System.Windows.Forms.RadioButton rbKillRP;
        private System.Windows.Forms.Label label1;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit1;
    }
}
