namespace DRANOLOR
{
    partial class ucMoveRPD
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
            this.components = new System.ComponentModel.Container();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition2 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem1 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucMoveRPD));
            DevExpress.Utils.SuperToolTip superToolTip2 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem2 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem2 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip3 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem3 = new DevExpress.Utils.ToolTipItem();
            this.gcChngObj = new DevExpress.XtraGrid.GridControl();
            this.gvChngObj = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.beObject1 = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.beObject2 = new DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemProgressBar1 = new DevExpress.XtraEditors.Repository.RepositoryItemProgressBar();
            this.clInfo = new DevExpress.XtraGrid.Columns.GridColumn();
            this.cmbHandbooks = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.ttInfo = new DevExpress.Utils.ToolTipController(this.components);
            this.chkSelect = new System.Windows.Forms.CheckBox();
            this.bEdit = new System.Windows.Forms.Button();
            this.bClear = new System.Windows.Forms.Button();
            this.lblTitle = new System.Windows.Forms.Label();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.pSett = new System.Windows.Forms.Panel();
            this.grSetToDisc = new System.Windows.Forms.GroupBox();
            this.txtObjects = new DevExpress.XtraEditors.MemoEdit();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.cmbFromY = new DevExpress.XtraBars.BarEditItem();
            this.cmbeditFromY = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.cmbToY = new DevExpress.XtraBars.BarEditItem();
            this.cmbeditToY = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.bbiAutoFindParent = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSetSrcFromSelected = new DevExpress.XtraBars.BarButtonItem();
            this.bbiParam = new DevExpress.XtraBars.BarButtonItem();
            this.bbiStart = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDelete = new DevExpress.XtraBars.BarButtonItem();
            this.bbiClearList = new DevExpress.XtraBars.BarButtonItem();
            this.bbiClearState = new DevExpress.XtraBars.BarButtonItem();
            this.bbiClearAllState = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSaveReport = new DevExpress.XtraBars.BarButtonItem();
            this.standaloneBarDockControl1 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.panel2 = new System.Windows.Forms.Panel();
            this.gbSrcData = new System.Windows.Forms.GroupBox();
            this.rbMoveAll = new System.Windows.Forms.RadioButton();
            this.rbMoveLast = new System.Windows.Forms.RadioButton();
            this.gbTrgtData = new System.Windows.Forms.GroupBox();
            this.rbNoMove = new System.Windows.Forms.RadioButton();
            this.rbAddRP = new System.Windows.Forms.RadioButton();
            this.rbKillRP = new System.Windows.Forms.RadioButton();
            this.barEditItem1 = new DevExpress.XtraBars.BarEditItem();
            this.panel1 = new System.Windows.Forms.Panel();
            ((System.ComponentModel.ISupportInitialize)(this.gcChngObj)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvChngObj)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemProgressBar1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbHandbooks)).BeginInit();
            this.pSett.SuspendLayout();
            this.grSetToDisc.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.txtObjects.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbeditFromY)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbeditToY)).BeginInit();
            this.panel2.SuspendLayout();
            this.gbSrcData.SuspendLayout();
            this.gbTrgtData.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // gcChngObj
            // 
            this.gcChngObj.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcChngObj.Location = new System.Drawing.Point(0, 0);
            this.gcChngObj.MainView = this.gvChngObj;
            this.gcChngObj.Name = "gcChngObj";
            this.gcChngObj.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.beObject1,
            this.beObject2,
            this.cmbHandbooks,
            this.repositoryItemProgressBar1});
            this.gcChngObj.Size = new System.Drawing.Size(824, 250);
            this.gcChngObj.TabIndex = 3;
            this.gcChngObj.ToolTipController = this.ttInfo;
            this.gcChngObj.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvChngObj});
            // 
            // gvChngObj
            // 
            this.gvChngObj.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvChngObj.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.FromArgb(128, 128, 255);
            this.gvChngObj.Appearance.FocusedRow.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gvChngObj.Appearance.FocusedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvChngObj.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvChngObj.Appearance.FocusedRow.Options.UseFont = true;
            this.gvChngObj.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent;
            this.gvChngObj.Appearance.HideSelectionRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
            this.gvChngObj.Appearance.HideSelectionRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvChngObj.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvChngObj.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvChngObj.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.FromArgb(128, 128, 255);
            this.gvChngObj.Appearance.SelectedRow.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gvChngObj.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvChngObj.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvChngObj.Appearance.SelectedRow.Options.UseFont = true;
            this.gvChngObj.ColumnPanelRowHeight = 34;
            this.gvChngObj.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn4,
            this.gridColumn2,
            this.gridColumn3,
            this.gridColumn1,
            this.clInfo});
            styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(255, 128, 128);
            styleFormatCondition1.Appearance.Options.UseBackColor = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "Error == 4";
            styleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Yellow;
            styleFormatCondition2.Appearance.Options.UseBackColor = true;
            styleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition2.Expression = "Error == 6";
            this.gvChngObj.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1,
            styleFormatCondition2});
            this.gvChngObj.GridControl = this.gcChngObj;
            this.gvChngObj.Name = "gvChngObj";
            this.gvChngObj.OptionsSelection.MultiSelect = true;
            this.gvChngObj.OptionsView.ColumnAutoWidth = false;
            this.gvChngObj.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom;
            this.gvChngObj.OptionsView.ShowAutoFilterRow = true;
            this.gvChngObj.OptionsView.ShowDetailButtons = false;
            this.gvChngObj.OptionsView.ShowFooter = true;
            this.gvChngObj.OptionsView.ShowGroupPanel = false;
            this.gvChngObj.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvChngObj_ShowingEditor);
            this.gvChngObj.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvChngObj_CustomColumnDisplayText);
            // 
            // gridColumn4
            // 
            this.gridColumn4.Caption = "*";
            this.gridColumn4.FieldName = "Sel";
            this.gridColumn4.Name = "gridColumn4";
            this.gridColumn4.OptionsColumn.FixedWidth = true;
            this.gridColumn4.Visible = true;
            this.gridColumn4.VisibleIndex = 0;
            this.gridColumn4.Width = 20;
            // 
            // gridColumn2
            // 
            this.gridColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn2.Caption = "Исходный план";
            this.gridColumn2.ColumnEdit = this.beObject1;
            this.gridColumn2.FieldName = "ObjectName1";
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.OptionsColumn.FixedWidth = true;
            this.gridColumn2.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways;
            this.gridColumn2.Visible = true;
            this.gridColumn2.VisibleIndex = 1;
            this.gridColumn2.Width = 250;
            // 
            // beObject1
            // 
            this.beObject1.AutoHeight = false;
            this.beObject1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.beObject1.Name = "beObject1";
            this.beObject1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.beObject1.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.beObject_ButtonClick);
            this.beObject1.DoubleClick += new System.EventHandler(this.beObject_DoubleClick);
            // 
            // gridColumn3
            // 
            this.gridColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn3.Caption = "Конечный план";
            this.gridColumn3.ColumnEdit = this.beObject2;
            this.gridColumn3.FieldName = "ObjectName2";
            this.gridColumn3.Name = "gridColumn3";
            this.gridColumn3.OptionsColumn.FixedWidth = true;
            this.gridColumn3.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways;
            this.gridColumn3.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count, "ObjectName2", "{0}")});
            this.gridColumn3.Visible = true;
            this.gridColumn3.VisibleIndex = 2;
            this.gridColumn3.Width = 250;
            // 
            // beObject2
            // 
            this.beObject2.AutoHeight = false;
            this.beObject2.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.beObject2.Name = "beObject2";
            this.beObject2.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor;
            this.beObject2.ButtonClick += new DevExpress.XtraEditors.Controls.ButtonPressedEventHandler(this.beObject_ButtonClick);
            this.beObject2.DoubleClick += new System.EventHandler(this.beObject_DoubleClick);
            // 
            // gridColumn1
            // 
            this.gridColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn1.Caption = "Статус";
            this.gridColumn1.ColumnEdit = this.repositoryItemProgressBar1;
            this.gridColumn1.FieldName = "Status";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.OptionsColumn.AllowEdit = false;
            this.gridColumn1.Visible = true;
            this.gridColumn1.VisibleIndex = 3;
            this.gridColumn1.Width = 200;
            // 
            // repositoryItemProgressBar1
            // 
            this.repositoryItemProgressBar1.Name = "repositoryItemProgressBar1";
            this.repositoryItemProgressBar1.NullText = "в очереди";
            this.repositoryItemProgressBar1.ShowTitle = true;
            // 
            // clInfo
            // 
            this.clInfo.Caption = "Info";
            this.clInfo.FieldName = "Info";
            this.clInfo.Name = "clInfo";
            this.clInfo.Width = 500;
            // 
            // cmbHandbooks
            // 
            this.cmbHandbooks.AutoHeight = false;
            this.cmbHandbooks.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cmbHandbooks.Items.AddRange(new object[] {
            "Кафедры",
            "Факультеты",
            "Филиалы",
            "СправочникВидыРабот"});
            this.cmbHandbooks.Name = "cmbHandbooks";
            this.cmbHandbooks.NullText = "[выберите объект]";
            // 
            // ttInfo
            // 
            this.ttInfo.AutoPopDelay = 15000;
            this.ttInfo.CloseOnClick = DevExpress.Utils.DefaultBoolean.True;
            this.ttInfo.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip;
            this.ttInfo.GetActiveObjectInfo += new DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventHandler(this.ttInfo_GetActiveObjectInfo);
            // 
            // chkSelect
            // 
            this.chkSelect.AutoSize = true;
            this.chkSelect.Location = new System.Drawing.Point(21, 13);
            this.chkSelect.Name = "chkSelect";
            this.chkSelect.Size = new System.Drawing.Size(15, 14);
            this.chkSelect.TabIndex = 14;
            this.ttInfo.SetToolTip(this.chkSelect, "Выбрать/Снять все");
            this.chkSelect.UseVisualStyleBackColor = true;
            this.chkSelect.CheckedChanged += new System.EventHandler(this.chkSelect_CheckedChanged);
            // 
            // bEdit
            // 
            this.bEdit.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.bEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bEdit.BackgroundImage = global::DRANOLOR.Properties.Resources.edit;
            this.bEdit.FlatAppearance.BorderSize = 0;
            this.bEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.bEdit.Location = new System.Drawing.Point(3, 3);
            this.bEdit.Name = "bEdit";
            this.bEdit.Size = new System.Drawing.Size(16, 17);
            this.bEdit.TabIndex = 7;
            this.ttInfo.SetToolTip(this.bEdit, "Указать объекты, для которых необходимо применить операцию");
            this.bEdit.UseVisualStyleBackColor = true;
            this.bEdit.Click += new System.EventHandler(this.bEdit_Click);
            // 
            // bClear
            // 
            this.bClear.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.bClear.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bClear.BackgroundImage = global::DRANOLOR.Properties.Resources.cancel;
            this.bClear.FlatAppearance.BorderSize = 0;
            this.bClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.bClear.Location = new System.Drawing.Point(3, 24);
            this.bClear.Name = "bClear";
            this.bClear.Size = new System.Drawing.Size(16, 16);
            this.bClear.TabIndex = 8;
            this.ttInfo.SetToolTip(this.bClear, "Очистить список объектов");
            this.bClear.UseVisualStyleBackColor = true;
            this.bClear.Click += new System.EventHandler(this.bClear_Click);
            // 
            // lblTitle
            // 
            this.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblTitle.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblTitle.Location = new System.Drawing.Point(0, 0);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.Size = new System.Drawing.Size(824, 20);
            this.lblTitle.TabIndex = 4;
            this.lblTitle.Text = "Перенос рабочих программ из одного плана в другой";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pSett
            // 
            this.pSett.Controls.Add(this.grSetToDisc);
            this.pSett.Controls.Add(this.gbSrcData);
            this.pSett.Controls.Add(this.gbTrgtData);
            this.pSett.Dock = System.Windows.Forms.DockStyle.Top;
            this.pSett.Location = new System.Drawing.Point(0, 51);
            this.pSett.Name = "pSett";
            this.pSett.Size = new System.Drawing.Size(824, 158);
            this.pSett.TabIndex = 8;
            // 
            // grSetToDisc
            // 
            this.grSetToDisc.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grSetToDisc.Controls.Add(this.txtObjects);
            this.grSetToDisc.Controls.Add(this.panel2);
            this.grSetToDisc.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.grSetToDisc.Location = new System.Drawing.Point(3, 93);
            this.grSetToDisc.Name = "grSetToDisc";
            this.grSetToDisc.Size = new System.Drawing.Size(818, 62);
            this.grSetToDisc.TabIndex = 7;
            this.grSetToDisc.TabStop = false;
            this.grSetToDisc.Text = "Выполнить только для указанных объектов";
            // 
            // txtObjects
            // 
            this.txtObjects.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtObjects.Location = new System.Drawing.Point(25, 16);
            this.txtObjects.MenuManager = this.barManager1;
            this.txtObjects.Name = "txtObjects";
            this.txtObjects.Properties.ReadOnly = true;
            this.txtObjects.Size = new System.Drawing.Size(790, 43);
            this.txtObjects.TabIndex = 1;
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.DockControls.Add(this.standaloneBarDockControl1);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bbiParam,
            this.bbiAutoFindParent,
            this.bbiStart,
            this.bbiDelete,
            this.cmbFromY,
            this.cmbToY,
            this.bbiClearList,
            this.bbiClearState,
            this.bbiClearAllState,
            this.bbiSaveReport,
            this.bbiSetSrcFromSelected});
            this.barManager1.MaxItemId = 11;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.cmbeditFromY,
            this.cmbeditToY});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.cmbFromY, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.cmbToY, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiAutoFindParent, DevExpress.XtraBars.BarItemPaintStyle.Standard),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiSetSrcFromSelected),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiParam, true),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiStart, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiDelete, true),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiClearList),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiClearState),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiClearAllState),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiSaveReport, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DisableCustomization = true;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.MultiLine = true;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.StandaloneBarDockControl = this.standaloneBarDockControl1;
            this.bar1.Text = "Tools";
            // 
            // cmbFromY
            // 
            this.cmbFromY.Caption = "Перенос из";
            this.cmbFromY.Edit = this.cmbeditFromY;
            this.cmbFromY.EditWidth = 80;
            this.cmbFromY.Id = 4;
            this.cmbFromY.Name = "cmbFromY";
            this.cmbFromY.EditValueChanged += new System.EventHandler(this.cmbFromY_EditValueChanged);
            // 
            // cmbeditFromY
            // 
            this.cmbeditFromY.AutoHeight = false;
            this.cmbeditFromY.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cmbeditFromY.EditFormat.FormatString = "####-####";
            this.cmbeditFromY.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            this.cmbeditFromY.Name = "cmbeditFromY";
            this.cmbeditFromY.NullText = "2019-2020";
            // 
            // cmbToY
            // 
            this.cmbToY.Caption = "в";
            this.cmbToY.Edit = this.cmbeditToY;
            this.cmbToY.EditWidth = 80;
            this.cmbToY.Id = 5;
            this.cmbToY.Name = "cmbToY";
            this.cmbToY.EditValueChanged += new System.EventHandler(this.cmbToY_EditValueChanged);
            // 
            // cmbeditToY
            // 
            this.cmbeditToY.AutoHeight = false;
            this.cmbeditToY.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.cmbeditToY.EditFormat.FormatString = "####-####";
            this.cmbeditToY.EditFormat.FormatType = DevExpress.Utils.FormatType.Custom;
            this.cmbeditToY.Name = "cmbeditToY";
            this.cmbeditToY.NullText = "2020-2021";
            // 
            // bbiAutoFindParent
            // 
            this.bbiAutoFindParent.Caption = "Автоподстановка";
            this.bbiAutoFindParent.Id = 1;
            this.bbiAutoFindParent.ImageOptions.Image = global::DRANOLOR.Properties.Resources.font_go;
            this.bbiAutoFindParent.Name = "bbiAutoFindParent";
            toolTipTitleItem1.Text = "Автоматический подбор исходных планов";
            toolTipItem1.LeftIndent = 6;
            toolTipItem1.Text = resources.GetString("toolTipItem1.Text");
            superToolTip1.Items.Add(toolTipTitleItem1);
            superToolTip1.Items.Add(toolTipItem1);
            this.bbiAutoFindParent.SuperTip = superToolTip1;
            this.bbiAutoFindParent.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAutoFindParent_ItemClick);
            // 
            // bbiSetSrcFromSelected
            // 
            this.bbiSetSrcFromSelected.Caption = "Указать исходный план для выделенных";
            this.bbiSetSrcFromSelected.Id = 10;
            this.bbiSetSrcFromSelected.ImageOptions.Image = global::DRANOLOR.Properties.Resources.export_blk;
            this.bbiSetSrcFromSelected.Name = "bbiSetSrcFromSelected";
            toolTipTitleItem2.Text = "Указать исходный план для выделенных";
            toolTipItem2.LeftIndent = 6;
            toolTipItem2.Text = "Вы можете вручную указать в качестве исходного один план для всех выделенных записей. Таким образом, например, можно \"размножить\" рабочие программы из выбранного плана по другим планам";
            superToolTip2.Items.Add(toolTipTitleItem2);
            superToolTip2.Items.Add(toolTipItem2);
            this.bbiSetSrcFromSelected.SuperTip = superToolTip2;
            this.bbiSetSrcFromSelected.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSetSrcFromSelected_ItemClick);
            // 
            // bbiParam
            // 
            this.bbiParam.Caption = "Параметры";
            this.bbiParam.Id = 0;
            this.bbiParam.ImageOptions.Image = global::DRANOLOR.Properties.Resources._71;
            this.bbiParam.Name = "bbiParam";
            toolTipItem3.Text = "Дополнительные параметры операции";
            superToolTip3.Items.Add(toolTipItem3);
            this.bbiParam.SuperTip = superToolTip3;
            this.bbiParam.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiParam_ItemClick);
            // 
            // bbiStart
            // 
            this.bbiStart.Caption = "Выполнить";
            this.bbiStart.Id = 2;
            this.bbiStart.ImageOptions.Image = global::DRANOLOR.Properties.Resources.navigate_right;
            this.bbiStart.Name = "bbiStart";
            this.bbiStart.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiStart_ItemClick);
            // 
            // bbiDelete
            // 
            this.bbiDelete.Caption = "Удалить выбранные строки";
            this.bbiDelete.Id = 3;
            this.bbiDelete.ImageOptions.Image = global::DRANOLOR.Properties.Resources.cancel;
            this.bbiDelete.Name = "bbiDelete";
            this.bbiDelete.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDelete_ItemClick);
            // 
            // bbiClearList
            // 
            this.bbiClearList.Caption = "Очистить список";
            this.bbiClearList.Id = 6;
            this.bbiClearList.ImageOptions.Image = global::DRANOLOR.Properties.Resources.clear_list;
            this.bbiClearList.Name = "bbiClearList";
            this.bbiClearList.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiClearList_ItemClick);
            // 
            // bbiClearState
            // 
            this.bbiClearState.Caption = "Очистить статус";
            this.bbiClearState.Id = 7;
            this.bbiClearState.ImageOptions.Image = global::DRANOLOR.Properties.Resources.grayR;
            this.bbiClearState.Name = "bbiClearState";
            this.bbiClearState.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiClearState_ItemClick);
            // 
            // bbiClearAllState
            // 
            this.bbiClearAllState.Caption = "Очистить все статусы";
            this.bbiClearAllState.Id = 8;
            this.bbiClearAllState.ImageOptions.Image = global::DRANOLOR.Properties.Resources.clear_state;
            this.bbiClearAllState.Name = "bbiClearAllState";
            this.bbiClearAllState.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiClearAllState_ItemClick);
            // 
            // bbiSaveReport
            // 
            this.bbiSaveReport.Caption = "Сохранить отчет";
            this.bbiSaveReport.Id = 9;
            this.bbiSaveReport.ImageOptions.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.bbiSaveReport.Name = "bbiSaveReport";
            this.bbiSaveReport.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSaveReport_ItemClick);
            // 
            // standaloneBarDockControl1
            // 
            this.standaloneBarDockControl1.AutoSize = true;
            this.standaloneBarDockControl1.CausesValidation = false;
            this.standaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl1.Location = new System.Drawing.Point(0, 20);
            this.standaloneBarDockControl1.Manager = this.barManager1;
            this.standaloneBarDockControl1.Name = "standaloneBarDockControl1";
            this.standaloneBarDockControl1.Size = new System.Drawing.Size(824, 31);
            this.standaloneBarDockControl1.Text = "standaloneBarDockControl1";
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(824, 0);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 459);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(824, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 0);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 459);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(824, 0);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 459);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.bClear);
            this.panel2.Controls.Add(this.bEdit);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel2.Location = new System.Drawing.Point(3, 16);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(22, 43);
            this.panel2.TabIndex = 2;
            // 
            // gbSrcData
            // 
            this.gbSrcData.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbSrcData.Controls.Add(this.rbMoveAll);
            this.gbSrcData.Controls.Add(this.rbMoveLast);
            this.gbSrcData.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.gbSrcData.Location = new System.Drawing.Point(3, 6);
            this.gbSrcData.Name = "gbSrcData";
            this.gbSrcData.Size = new System.Drawing.Size(818, 41);
            this.gbSrcData.TabIndex = 6;
            this.gbSrcData.TabStop = false;
            this.gbSrcData.Text = "Правила переноса, если в исходном плане несколько рабочих программ";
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
            this.gbTrgtData.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gbTrgtData.Controls.Add(this.rbNoMove);
            this.gbTrgtData.Controls.Add(this.rbAddRP);
            this.gbTrgtData.Controls.Add(this.rbKillRP);
            this.gbTrgtData.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.gbTrgtData.Location = new System.Drawing.Point(3, 50);
            this.gbTrgtData.Name = "gbTrgtData";
            this.gbTrgtData.Size = new System.Drawing.Size(818, 41);
            this.gbTrgtData.TabIndex = 5;
            this.gbTrgtData.TabStop = false;
            this.gbTrgtData.Text = "Правила переноса, если в конечном плане уже есть рабочие программы";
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
            this.rbKillRP.Location = new System.Drawing.Point(305, 20);
            this.rbKillRP.Name = "rbKillRP";
            this.rbKillRP.Size = new System.Drawing.Size(215, 17);
            this.rbKillRP.TabIndex = 3;
            this.rbKillRP.Text = "Удалить имеющиеся и перенести РП";
            this.rbKillRP.UseVisualStyleBackColor = true;
            // 
            // barEditItem1
            // 
            this.barEditItem1.Caption = "Учебный год:";
            this.barEditItem1.Edit = null;
            this.barEditItem1.EditValue = "";
            this.barEditItem1.EditWidth = 80;
            this.barEditItem1.Id = 7;
            this.barEditItem1.Name = "barEditItem1";
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.chkSelect);
            this.panel1.Controls.Add(this.gcChngObj);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 209);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(824, 250);
            this.panel1.TabIndex = 20;
            // 
            // ucMoveRPD
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.pSett);
            this.Controls.Add(this.standaloneBarDockControl1);
            this.Controls.Add(this.lblTitle);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucMoveRPD";
            this.Size = new System.Drawing.Size(824, 459);
            ((System.ComponentModel.ISupportInitialize)(this.gcChngObj)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvChngObj)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.beObject2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemProgressBar1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbHandbooks)).EndInit();
            this.pSett.ResumeLayout(false);
            this.grSetToDisc.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.txtObjects.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbeditFromY)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.cmbeditToY)).EndInit();
            this.panel2.ResumeLayout(false);
            this.gbSrcData.ResumeLayout(false);
            this.gbSrcData.PerformLayout();
            this.gbTrgtData.ResumeLayout(false);
            this.gbTrgtData.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        internal DevExpress.XtraGrid.GridControl gcChngObj;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvChngObj;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn3;
        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit beObject1;
        private DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit beObject2;
        private System.Windows.Forms.Label lblTitle;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox cmbHandbooks;
        private System.Windows.Forms.ToolTip toolTip1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar repositoryItemProgressBar1;
        private System.Windows.Forms.Panel pSett;
        private System.Windows.Forms.RadioButton rbKillRP;
        private System.Windows.Forms.RadioButton rbAddRP;
        private System.Windows.Forms.RadioButton rbNoMove;
        private DevExpress.Utils.ToolTipController ttInfo;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem bbiParam;
        private DevExpress.XtraBars.BarButtonItem bbiAutoFindParent;
        private DevExpress.XtraBars.BarButtonItem bbiStart;
        private DevExpress.XtraBars.BarButtonItem bbiDelete;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl1;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarEditItem cmbFromY;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox cmbeditFromY;
        private DevExpress.XtraBars.BarEditItem cmbToY;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox cmbeditToY;
        private DevExpress.XtraBars.BarEditItem barEditItem1;
        private DevExpress.XtraBars.BarButtonItem bbiClearList;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn4;
        private System.Windows.Forms.CheckBox chkSelect;
        private DevExpress.XtraBars.BarButtonItem bbiClearState;
        private DevExpress.XtraBars.BarButtonItem bbiClearAllState;
        private DevExpress.XtraGrid.Columns.GridColumn clInfo;
        private DevExpress.XtraBars.BarButtonItem bbiSaveReport;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.GroupBox gbSrcData;
        private System.Windows.Forms.RadioButton rbMoveAll;
        private System.Windows.Forms.RadioButton rbMoveLast;
        private System.Windows.Forms.GroupBox gbTrgtData;
        private DevExpress.XtraBars.BarButtonItem bbiSetSrcFromSelected;
        private System.Windows.Forms.GroupBox grSetToDisc;
        private DevExpress.XtraEditors.MemoEdit txtObjects;
        private System.Windows.Forms.Panel panel2;
        internal System.Windows.Forms.Button bClear;
        internal System.Windows.Forms.Button bEdit;
    }
}
