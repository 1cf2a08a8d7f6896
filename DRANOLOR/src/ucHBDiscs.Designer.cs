namespace DRANOLOR
{
    partial class ucHBDiscs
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
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip2 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem2 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip3 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem3 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip4 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem4 = new DevExpress.Utils.ToolTipItem();
            this.gcDS = new DevExpress.XtraGrid.GridControl();
            this.cmenuDisc = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cmiHide = new System.Windows.Forms.ToolStripMenuItem();
            this.cmiInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiDiscLock = new System.Windows.Forms.ToolStripMenuItem();
            this.gvDS = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.chkUseInPlans = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.bDiscInfo = new DevExpress.XtraBars.BarButtonItem();
            this.bbiLock = new DevExpress.XtraBars.BarButtonItem();
            this.tsbEdit = new DevExpress.XtraBars.BarButtonItem();
            this.tsmiHide = new DevExpress.XtraBars.BarButtonItem();
            this.tsbSave = new DevExpress.XtraBars.BarButtonItem();
            this.bbiFilter = new DevExpress.XtraBars.BarButtonItem();
            this.barSubItem1 = new DevExpress.XtraBars.BarSubItem();
            this.tsmiDelete = new DevExpress.XtraBars.BarButtonItem();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.barCheckItem1 = new DevExpress.XtraBars.BarCheckItem();
            this.barCheckItem2 = new DevExpress.XtraBars.BarCheckItem();
            this.barCheckItem3 = new DevExpress.XtraBars.BarCheckItem();
            this.barCheckItem4 = new DevExpress.XtraBars.BarCheckItem();
            this.barCheckItem5 = new DevExpress.XtraBars.BarCheckItem();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.repositoryItemCheckEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.barEditItem1 = new DevExpress.XtraBars.BarEditItem();
            this.panel1 = new System.Windows.Forms.Panel();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.bFilterReset = new System.Windows.Forms.Button();
            this.chkShowUnused = new System.Windows.Forms.CheckBox();
            this.cmbYears = new System.Windows.Forms.ComboBox();
            this.bFilterStart = new System.Windows.Forms.Button();
            this.chkAfterYear = new System.Windows.Forms.CheckBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.chkShowHidden = new System.Windows.Forms.CheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).BeginInit();
            this.cmenuDisc.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).BeginInit();
            this.panel1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // gcDS
            // 
            this.gcDS.ContextMenuStrip = this.cmenuDisc;
            this.gcDS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcDS.Location = new System.Drawing.Point(0, 74);
            this.gcDS.MainView = this.gvDS;
            this.gcDS.Name = "gcDS";
            this.gcDS.Size = new System.Drawing.Size(1046, 367);
            this.gcDS.TabIndex = 36;
            this.gcDS.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvDS});
            // 
            // cmenuDisc
            // 
            this.cmenuDisc.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cmiHide,
            this.cmiInfo,
            this.tsmiDiscLock});
            this.cmenuDisc.Name = "cmenuDisc";
            this.cmenuDisc.Size = new System.Drawing.Size(319, 70);
            // 
            // cmiHide
            // 
            this.cmiHide.Image = global::DRANOLOR.Properties.Resources.delete;
            this.cmiHide.Name = "cmiHide";
            this.cmiHide.Size = new System.Drawing.Size(318, 22);
            this.cmiHide.Text = "Скрыть/отобразить";
            this.cmiHide.Click += new System.EventHandler(this.cmiHide_Click);
            // 
            // cmiInfo
            // 
            this.cmiInfo.Image = global::DRANOLOR.Properties.Resources.infonews;
            this.cmiInfo.Name = "cmiInfo";
            this.cmiInfo.Size = new System.Drawing.Size(318, 22);
            this.cmiInfo.Text = "Информация о записи";
            this.cmiInfo.Click += new System.EventHandler(this.cmiInfo_Click);
            // 
            // tsmiDiscLock
            // 
            this.tsmiDiscLock.Image = global::DRANOLOR.Properties.Resources._lock;
            this.tsmiDiscLock.Name = "tsmiDiscLock";
            this.tsmiDiscLock.Size = new System.Drawing.Size(318, 22);
            this.tsmiDiscLock.Text = "Установить/снять запрет на редактирование";
            this.tsmiDiscLock.Click += new System.EventHandler(this.tsmiDiscLock_Click);
            // 
            // gvDS
            // 
            this.gvDS.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvDS.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvDS.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn1});
            this.gvDS.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            styleFormatCondition1.Appearance.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            styleFormatCondition1.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Strikeout);
            styleFormatCondition1.Appearance.ForeColor = System.Drawing.Color.Silver;
            styleFormatCondition1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            styleFormatCondition1.Appearance.Options.UseBackColor = true;
            styleFormatCondition1.Appearance.Options.UseFont = true;
            styleFormatCondition1.Appearance.Options.UseForeColor = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "[Удалена] == 1";
            styleFormatCondition1.Value1 = true;
            this.gvDS.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1});
            this.gvDS.GridControl = this.gcDS;
            this.gvDS.Name = "gvDS";
            this.gvDS.NewItemRowText = "Нажмите сюда, чтобы добавить новую запись";
            this.gvDS.OptionsBehavior.SummariesIgnoreNullValues = true;
            this.gvDS.OptionsNavigation.AutoFocusNewRow = true;
            this.gvDS.OptionsSelection.MultiSelect = true;
            this.gvDS.OptionsView.EnableAppearanceEvenRow = true;
            this.gvDS.OptionsView.EnableAppearanceOddRow = true;
            this.gvDS.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top;
            this.gvDS.OptionsView.RowAutoHeight = true;
            this.gvDS.OptionsView.ShowAutoFilterRow = true;
            this.gvDS.OptionsView.ShowDetailButtons = false;
            this.gvDS.OptionsView.ShowFooter = true;
            this.gvDS.OptionsView.ShowGroupPanel = false;
            this.gvDS.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvDS_ShowingEditor);
            this.gvDS.ValidateRow += new DevExpress.XtraGrid.Views.Base.ValidateRowEventHandler(this.gvDS_ValidateRow);
            // 
            // gridColumn1
            // 
            this.gridColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn1.Caption = "Наименование";
            this.gridColumn1.FieldName = "Дисциплина";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count)});
            this.gridColumn1.Visible = true;
            this.gridColumn1.VisibleIndex = 0;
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
            this.tsbEdit,
            this.tsbSave,
            this.barSubItem1,
            this.tsmiHide,
            this.tsmiDelete,
            this.bDiscInfo,
            this.chkUseInPlans,
            this.bbiFilter,
            this.barCheckItem1,
            this.barCheckItem2,
            this.barCheckItem3,
            this.barCheckItem4,
            this.barCheckItem5,
            this.bbiLock});
            this.barManager1.MaxItemId = 37;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemComboBox1,
            this.repositoryItemCheckEdit1,
            this.repositoryItemCheckEdit2});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.chkUseInPlans, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bDiscInfo, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiLock, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbEdit, "", true, true, false, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsmiHide, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbSave, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiFilter, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.Standard),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // chkUseInPlans
            // 
            this.chkUseInPlans.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.chkUseInPlans.Caption = "Использовать в планах";
            this.chkUseInPlans.Edit = this.repositoryItemCheckEdit1;
            this.chkUseInPlans.EditValue = false;
            this.chkUseInPlans.Id = 27;
            this.chkUseInPlans.Name = "chkUseInPlans";
            toolTipItem1.Text = "Запретить ручной ввод дисциплин/практик в планах, пользователи смогут выбирать наименование только из текущего списка";
            superToolTip1.Items.Add(toolTipItem1);
            this.chkUseInPlans.SuperTip = superToolTip1;
            this.chkUseInPlans.Width = 20;
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.Appearance.BackColor = System.Drawing.Color.Transparent;
            this.repositoryItemCheckEdit1.Appearance.Options.UseBackColor = true;
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            this.repositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Grayed;
            this.repositoryItemCheckEdit1.ValueGrayed = false;
            // 
            // bDiscInfo
            // 
            this.bDiscInfo.Caption = "Информация о записи";
            this.bDiscInfo.Glyph = global::DRANOLOR.Properties.Resources.infonews;
            this.bDiscInfo.Id = 25;
            this.bDiscInfo.Name = "bDiscInfo";
            this.bDiscInfo.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDiscInfo_ItemClick);
            // 
            // bbiLock
            // 
            this.bbiLock.Caption = "Запреты";
            this.bbiLock.Glyph = global::DRANOLOR.Properties.Resources._lock;
            this.bbiLock.Id = 36;
            this.bbiLock.Name = "bbiLock";
            this.bbiLock.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiLock_ItemClick);
            // 
            // tsbEdit
            // 
            this.tsbEdit.Caption = "Переименовать";
            this.tsbEdit.Glyph = global::DRANOLOR.Properties.Resources.edit;
            this.tsbEdit.Id = 1;
            this.tsbEdit.Name = "tsbEdit";
            this.tsbEdit.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // tsmiHide
            // 
            this.tsmiHide.Caption = "Скрыть/Отобразить";
            this.tsmiHide.Glyph = global::DRANOLOR.Properties.Resources.delete;
            this.tsmiHide.Id = 23;
            this.tsmiHide.Name = "tsmiHide";
            toolTipItem2.Text = "Позволяет сделать дисциплину недоступной для использования в планах, но не удаляет её из списка, т.к. это может повлиять на некоторые модули системы.";
            superToolTip2.Items.Add(toolTipItem2);
            this.tsmiHide.SuperTip = superToolTip2;
            this.tsmiHide.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsmiHide_Click);
            // 
            // tsbSave
            // 
            this.tsbSave.Caption = "Применить изменения";
            this.tsbSave.Glyph = global::DRANOLOR.Properties.Resources.disk;
            this.tsbSave.Id = 8;
            this.tsbSave.Name = "tsbSave";
            this.tsbSave.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbSave_ItemClick);
            // 
            // bbiFilter
            // 
            this.bbiFilter.Caption = "Показать/скрыть панель фильтров";
            this.bbiFilter.Glyph = global::DRANOLOR.Properties.Resources.Filter;
            this.bbiFilter.Id = 30;
            this.bbiFilter.Name = "bbiFilter";
            this.bbiFilter.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiFilter_ItemClick);
            // 
            // barSubItem1
            // 
            this.barSubItem1.Caption = "Удалить";
            this.barSubItem1.Glyph = global::DRANOLOR.Properties.Resources.delete;
            this.barSubItem1.Id = 22;
            this.barSubItem1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.tsmiDelete)});
            this.barSubItem1.Name = "barSubItem1";
            this.barSubItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // tsmiDelete
            // 
            this.tsmiDelete.Caption = "Удалить";
            this.tsmiDelete.Glyph = global::DRANOLOR.Properties.Resources.cancel;
            this.tsmiDelete.Id = 24;
            this.tsmiDelete.Name = "tsmiDelete";
            toolTipItem3.Text = "Позволяет полностью удалить выбранную дисциплину. Функция доступна только для дисциплин, которые не были использованы в имеющихся планах. В противном случае дисциплина просто скрывается.";
            superToolTip3.Items.Add(toolTipItem3);
            this.tsmiDelete.SuperTip = superToolTip3;
            this.tsmiDelete.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsmiDelete_Click);
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Size = new System.Drawing.Size(1046, 31);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 441);
            this.barDockControlBottom.Size = new System.Drawing.Size(1046, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 31);
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 410);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(1046, 31);
            this.barDockControlRight.Size = new System.Drawing.Size(0, 410);
            // 
            // barCheckItem1
            // 
            this.barCheckItem1.Caption = "barCheckItem1";
            this.barCheckItem1.Id = 31;
            this.barCheckItem1.Name = "barCheckItem1";
            // 
            // barCheckItem2
            // 
            this.barCheckItem2.Caption = "barCheckItem2";
            this.barCheckItem2.Id = 32;
            this.barCheckItem2.Name = "barCheckItem2";
            // 
            // barCheckItem3
            // 
            this.barCheckItem3.Caption = "barCheckItem3";
            this.barCheckItem3.Id = 33;
            this.barCheckItem3.Name = "barCheckItem3";
            // 
            // barCheckItem4
            // 
            this.barCheckItem4.Caption = "barCheckItem4";
            this.barCheckItem4.Id = 34;
            this.barCheckItem4.Name = "barCheckItem4";
            // 
            // barCheckItem5
            // 
            this.barCheckItem5.Caption = "barCheckItem5";
            this.barCheckItem5.Id = 35;
            this.barCheckItem5.Name = "barCheckItem5";
            // 
            // repositoryItemComboBox1
            // 
            this.repositoryItemComboBox1.AutoHeight = false;
            this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
            // 
            // repositoryItemCheckEdit2
            // 
            this.repositoryItemCheckEdit2.Appearance.BackColor = System.Drawing.Color.Transparent;
            this.repositoryItemCheckEdit2.Appearance.Options.UseBackColor = true;
            this.repositoryItemCheckEdit2.AutoHeight = false;
            this.repositoryItemCheckEdit2.Name = "repositoryItemCheckEdit2";
            // 
            // barEditItem1
            // 
            this.barEditItem1.Caption = "Использовать в планах";
            this.barEditItem1.Edit = this.repositoryItemCheckEdit1;
            this.barEditItem1.EditValue = false;
            this.barEditItem1.Id = 27;
            this.barEditItem1.Name = "barEditItem1";
            toolTipItem4.Text = "Запретить ручной ввод дисциплин/практик в планах, пользователи смогут выбирать наименование только из текущего списка";
            superToolTip4.Items.Add(toolTipItem4);
            this.barEditItem1.SuperTip = superToolTip4;
            this.barEditItem1.Width = 20;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.groupBox2);
            this.panel1.Controls.Add(this.groupBox1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 31);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1046, 43);
            this.panel1.TabIndex = 41;
            this.panel1.Visible = false;
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.bFilterReset);
            this.groupBox2.Controls.Add(this.chkShowUnused);
            this.groupBox2.Controls.Add(this.cmbYears);
            this.groupBox2.Controls.Add(this.bFilterStart);
            this.groupBox2.Controls.Add(this.chkAfterYear);
            this.groupBox2.Location = new System.Drawing.Point(164, 3);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(422, 38);
            this.groupBox2.TabIndex = 9;
            this.groupBox2.TabStop = false;
            // 
            // bFilterReset
            // 
            this.bFilterReset.BackgroundImage = global::DRANOLOR.Properties.Resources.FilterClear;
            this.bFilterReset.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.bFilterReset.Location = new System.Drawing.Point(397, 12);
            this.bFilterReset.Name = "bFilterReset";
            this.bFilterReset.Size = new System.Drawing.Size(23, 23);
            this.bFilterReset.TabIndex = 5;
            this.bFilterReset.UseVisualStyleBackColor = true;
            this.bFilterReset.Click += new System.EventHandler(this.bFilterReset_Click);
            // 
            // chkShowUnused
            // 
            this.chkShowUnused.AutoSize = true;
            this.chkShowUnused.Location = new System.Drawing.Point(6, 15);
            this.chkShowUnused.Name = "chkShowUnused";
            this.chkShowUnused.Size = new System.Drawing.Size(165, 17);
            this.chkShowUnused.TabIndex = 0;
            this.chkShowUnused.Text = "Показать неиспользуемые";
            this.chkShowUnused.UseVisualStyleBackColor = true;
            this.chkShowUnused.CheckedChanged += new System.EventHandler(this.chkShowUnused_CheckedChanged);
            // 
            // cmbYears
            // 
            this.cmbYears.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbYears.FormattingEnabled = true;
            this.cmbYears.Location = new System.Drawing.Point(274, 13);
            this.cmbYears.Name = "cmbYears";
            this.cmbYears.Size = new System.Drawing.Size(92, 21);
            this.cmbYears.TabIndex = 3;
            // 
            // bFilterStart
            // 
            this.bFilterStart.BackgroundImage = global::DRANOLOR.Properties.Resources.start;
            this.bFilterStart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.bFilterStart.Location = new System.Drawing.Point(372, 12);
            this.bFilterStart.Name = "bFilterStart";
            this.bFilterStart.Size = new System.Drawing.Size(23, 23);
            this.bFilterStart.TabIndex = 4;
            this.bFilterStart.UseVisualStyleBackColor = true;
            this.bFilterStart.Click += new System.EventHandler(this.bFilterStart_Click);
            // 
            // chkAfterYear
            // 
            this.chkAfterYear.AutoSize = true;
            this.chkAfterYear.Enabled = false;
            this.chkAfterYear.Location = new System.Drawing.Point(192, 15);
            this.chkAfterYear.Name = "chkAfterYear";
            this.chkAfterYear.Size = new System.Drawing.Size(76, 17);
            this.chkAfterYear.TabIndex = 1;
            this.chkAfterYear.Text = "начиная с";
            this.chkAfterYear.UseVisualStyleBackColor = true;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.chkShowHidden);
            this.groupBox1.Location = new System.Drawing.Point(3, 3);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(155, 38);
            this.groupBox1.TabIndex = 8;
            this.groupBox1.TabStop = false;
            // 
            // chkShowHidden
            // 
            this.chkShowHidden.AutoSize = true;
            this.chkShowHidden.Location = new System.Drawing.Point(6, 15);
            this.chkShowHidden.Name = "chkShowHidden";
            this.chkShowHidden.Size = new System.Drawing.Size(136, 17);
            this.chkShowHidden.TabIndex = 6;
            this.chkShowHidden.Text = "Отображать скрытые";
            this.chkShowHidden.UseVisualStyleBackColor = true;
            this.chkShowHidden.CheckedChanged += new System.EventHandler(this.chkShowHidden_CheckedChanged);
            // 
            // ucHBDiscs
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.gcDS);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucHBDiscs";
            this.Size = new System.Drawing.Size(1046, 441);
            this.VisibleChanged += new System.EventHandler(this.ucHBDiscs_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).EndInit();
            this.cmenuDisc.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).EndInit();
            this.panel1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private DevExpress.XtraGrid.GridControl gcDS;
        private DevExpress.XtraGrid.Views.Grid.GridView gvDS;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem tsbEdit;
        private DevExpress.XtraBars.BarButtonItem tsbSave;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraBars.BarSubItem barSubItem1;
        private DevExpress.XtraBars.BarButtonItem tsmiHide;
        private DevExpress.XtraBars.BarButtonItem tsmiDelete;
        private DevExpress.XtraBars.BarButtonItem bDiscInfo;
        private DevExpress.XtraBars.BarEditItem chkUseInPlans;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit2;
        private DevExpress.XtraBars.BarEditItem barEditItem1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.CheckBox chkAfterYear;
        private System.Windows.Forms.CheckBox chkShowUnused;
        private System.Windows.Forms.ComboBox cmbYears;
        private System.Windows.Forms.Button bFilterStart;
        private DevExpress.XtraBars.BarButtonItem bbiFilter;
        private System.Windows.Forms.Button bFilterReset;
        private System.Windows.Forms.CheckBox chkShowHidden;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.ContextMenuStrip cmenuDisc;
        private System.Windows.Forms.ToolStripMenuItem cmiHide;
        private System.Windows.Forms.ToolStripMenuItem cmiInfo;
        private System.Windows.Forms.ToolStripMenuItem tsmiDiscLock;
        private DevExpress.XtraBars.BarCheckItem barCheckItem1;
        private DevExpress.XtraBars.BarCheckItem barCheckItem2;
        private DevExpress.XtraBars.BarCheckItem barCheckItem3;
        private DevExpress.XtraBars.BarCheckItem barCheckItem4;
        private DevExpress.XtraBars.BarCheckItem barCheckItem5;
        private DevExpress.XtraBars.BarButtonItem bbiLock;
    }
} 
