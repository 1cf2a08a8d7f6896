namespace DRANOLOR
{
    partial class ucProfStd
    {
        /// <summary> 
        /// Требуется переменная конструктора.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        DevExpress.XtraBars.BarManager MainBars;
        DevExpress.XtraBars.Bar bar1;
        DevExpress.XtraBars.BarDockControl barDockControlTop;
        DevExpress.XtraBars.BarDockControl barDockControlBottom;
        DevExpress.XtraBars.BarDockControl barDockControlLeft;
        DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraTreeList.TreeList tListPS;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn3;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn4;
        private DevExpress.XtraBars.BarButtonItem tsbDel;
        private DevExpress.XtraBars.BarButtonItem tsmiImportHB;
        private DevExpress.XtraBars.BarButtonItem tsmiSaveHb;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn5;
        private DevExpress.XtraBars.BarButtonItem tsbImportHB;
        private DevExpress.XtraBars.BarEditItem txtSearch;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraBars.BarButtonItem bSearch;
        private DevExpress.XtraBars.BarButtonItem bVisSearch;
        private DevExpress.XtraBars.Bar barSearch;
        private DevExpress.XtraBars.BarStaticItem txtSearchCount;
        private DevExpress.XtraBars.BarButtonItem bPrew;
        private DevExpress.XtraBars.BarButtonItem bNext;
        private System.Windows.Forms.Panel pLoading;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.PictureBox pictureBox2;
        private DevExpress.XtraBars.BarCheckItem barCheckItem1;
        private DevExpress.XtraBars.BarEditItem barEditItem1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        private DevExpress.XtraBars.BarToggleSwitchItem barToggleSwitchItem1;
        private DevExpress.XtraBars.BarEditItem chkOnlyEnabled;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit2;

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
        /// Обязательный метод для поддержки конструктора - не изменяйте 
        /// содержимое данного метода при помощи редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            DevExpress.XtraTreeList.StyleFormatConditions.TreeListFormatRule treeListFormatRule1 = new DevExpress.XtraTreeList.StyleFormatConditions.TreeListFormatRule();
            DevExpress.XtraEditors.FormatConditionRuleExpression formatConditionRuleExpression1 = new DevExpress.XtraEditors.FormatConditionRuleExpression();
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem1 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip2 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem2 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem2 = new DevExpress.Utils.ToolTipItem();
            this.tListPS = new DevExpress.XtraTreeList.TreeList();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn4 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn5 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.MainBars = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.tsbImportHB = new DevExpress.XtraBars.BarButtonItem();
            this.tsmiSaveHb = new DevExpress.XtraBars.BarButtonItem();
            this.bVisSearch = new DevExpress.XtraBars.BarButtonItem();
            this.tsbDel = new DevExpress.XtraBars.BarButtonItem();
            this.barSearch = new DevExpress.XtraBars.Bar();
            this.txtSearch = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.bSearch = new DevExpress.XtraBars.BarButtonItem();
            this.txtSearchCount = new DevExpress.XtraBars.BarStaticItem();
            this.bPrew = new DevExpress.XtraBars.BarButtonItem();
            this.bNext = new DevExpress.XtraBars.BarButtonItem();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.tsmiImportHB = new DevExpress.XtraBars.BarButtonItem();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.pLoading = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.barCheckItem1 = new DevExpress.XtraBars.BarCheckItem();
            this.barEditItem1 = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.barToggleSwitchItem1 = new DevExpress.XtraBars.BarToggleSwitchItem();
            this.chkOnlyEnabled = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemCheckEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            ((System.ComponentModel.ISupportInitialize)(this.tListPS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainBars)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            this.pLoading.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).BeginInit();
            this.SuspendLayout();
            // 
            // tListPS
            // 
            this.tListPS.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.treeListColumn1,
            this.treeListColumn2,
            this.treeListColumn3,
            this.treeListColumn4,
            this.treeListColumn5});
            this.tListPS.Cursor = System.Windows.Forms.Cursors.Default;
            this.tListPS.Dock = System.Windows.Forms.DockStyle.Fill;
            treeListFormatRule1.ApplyToRow = true;
            treeListFormatRule1.Name = "Format0";
            formatConditionRuleExpression1.Appearance.BackColor = System.Drawing.Color.LightGray;
            formatConditionRuleExpression1.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Strikeout);
            formatConditionRuleExpression1.Appearance.ForeColor = System.Drawing.Color.DimGray;
            formatConditionRuleExpression1.Appearance.Options.UseBackColor = true;
            formatConditionRuleExpression1.Appearance.Options.UseFont = true;
            formatConditionRuleExpression1.Appearance.Options.UseForeColor = true;
            formatConditionRuleExpression1.Expression = "[НеДействует] == True";
            treeListFormatRule1.Rule = formatConditionRuleExpression1;
            this.tListPS.FormatRules.Add(treeListFormatRule1);
            this.tListPS.Location = new System.Drawing.Point(0, 62);
            this.tListPS.Name = "tListPS";
            this.tListPS.OptionsBehavior.Editable = false;
            this.tListPS.OptionsFind.AllowIncrementalSearch = true;
            this.tListPS.OptionsNavigation.AutoFocusNewNode = true;
            this.tListPS.OptionsNavigation.AutoMoveRowFocus = true;
            this.tListPS.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tListPS.OptionsSelection.MultiSelect = true;
            this.tListPS.OptionsView.AutoWidth = false;
            this.tListPS.Size = new System.Drawing.Size(828, 451);
            this.tListPS.TabIndex = 1;
            this.tListPS.KeyDown += new System.Windows.Forms.KeyEventHandler(this.tListPS_KeyDown);
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.Caption = "Код";
            this.treeListColumn1.FieldName = "Код";
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.Visible = true;
            this.treeListColumn1.VisibleIndex = 0;
            this.treeListColumn1.Width = 130;
            // 
            // treeListColumn2
            // 
            this.treeListColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.Caption = "Наименование";
            this.treeListColumn2.FieldName = "Наименование";
            this.treeListColumn2.Name = "treeListColumn2";
            this.treeListColumn2.Visible = true;
            this.treeListColumn2.VisibleIndex = 1;
            this.treeListColumn2.Width = 500;
            // 
            // treeListColumn3
            // 
            this.treeListColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.Caption = "Номер док.";
            this.treeListColumn3.FieldName = "МинюстНомер";
            this.treeListColumn3.Name = "treeListColumn3";
            this.treeListColumn3.Visible = true;
            this.treeListColumn3.VisibleIndex = 2;
            // 
            // treeListColumn4
            // 
            this.treeListColumn4.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn4.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn4.Caption = "Дата";
            this.treeListColumn4.FieldName = "МинюстДата";
            this.treeListColumn4.Name = "treeListColumn4";
            this.treeListColumn4.Visible = true;
            this.treeListColumn4.VisibleIndex = 3;
            // 
            // treeListColumn5
            // 
            this.treeListColumn5.Caption = "х";
            this.treeListColumn5.FieldName = "НеДействует";
            this.treeListColumn5.Name = "treeListColumn5";
            this.treeListColumn5.OptionsColumn.ShowInCustomizationForm = false;
            // 
            // MainBars
            // 
            this.MainBars.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1,
            this.barSearch});
            this.MainBars.DockControls.Add(this.barDockControlTop);
            this.MainBars.DockControls.Add(this.barDockControlBottom);
            this.MainBars.DockControls.Add(this.barDockControlLeft);
            this.MainBars.DockControls.Add(this.barDockControlRight);
            this.MainBars.Form = this;
            this.MainBars.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.tsbDel,
            this.tsmiImportHB,
            this.tsmiSaveHb,
            this.tsbImportHB,
            this.txtSearch,
            this.bSearch,
            this.bVisSearch,
            this.txtSearchCount,
            this.bPrew,
            this.bNext,
            this.barCheckItem1,
            this.barEditItem1,
            this.barToggleSwitchItem1,
            this.chkOnlyEnabled});
            this.MainBars.MaxItemId = 33;
            this.MainBars.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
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
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbImportHB, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsmiSaveHb, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bVisSearch, true),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbDel, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.chkOnlyEnabled, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // tsbImportHB
            // 
            this.tsbImportHB.Caption = "Синхронизировать данные (ММИС)";
            this.tsbImportHB.Id = 13;
            this.tsbImportHB.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsbImportHB.Name = "tsbImportHB";
            toolTipTitleItem1.Appearance.Image = global::DRANOLOR.Properties.Resources.help;
            toolTipTitleItem1.Appearance.Options.UseImage = true;
            toolTipTitleItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.help;
            toolTipTitleItem1.Text = "Синхронизация данных с базой ММИС";
            toolTipItem1.LeftIndent = 6;
            superToolTip1.Items.Add(toolTipTitleItem1);
            superToolTip1.Items.Add(toolTipItem1);
            this.tsbImportHB.SuperTip = superToolTip1;
            this.tsbImportHB.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbImportHB_ItemClick);
            // 
            // tsmiSaveHb
            // 
            this.tsmiSaveHb.Caption = "Применить изменения";
            this.tsmiSaveHb.Id = 8;
            this.tsmiSaveHb.ImageOptions.Image = global::DRANOLOR.Properties.Resources.disk;
            this.tsmiSaveHb.Name = "tsmiSaveHb";
            this.tsmiSaveHb.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsmiSaveHb_ItemClick);
            // 
            // bVisSearch
            // 
            this.bVisSearch.Caption = "Отобразить/скрыть панель поиска";
            this.bVisSearch.Id = 24;
            this.bVisSearch.ImageOptions.Image = global::DRANOLOR.Properties.Resources.search;
            this.bVisSearch.Name = "bVisSearch";
            this.bVisSearch.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bVisSearch_ItemClick);
            // 
            // tsbDel
            // 
            this.tsbDel.Caption = "Удалить";
            this.tsbDel.Id = 2;
            this.tsbDel.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsbDel.Name = "tsbDel";
            toolTipTitleItem2.Appearance.Image = global::DRANOLOR.Properties.Resources.delete;
            toolTipTitleItem2.Appearance.Options.UseImage = true;
            toolTipTitleItem2.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            toolTipTitleItem2.Text = "Удалить";
            toolTipItem2.LeftIndent = 6;
            toolTipItem2.Text = "Позволяет удалить выбранный объект: направление, профиль, вид деятельности или ко" +
    "мпетенцию. Удалению подлежат только объекты таблицы, находящейся в фокусе (актив" +
    "ной в текущий момент).";
            superToolTip2.Items.Add(toolTipTitleItem2);
            superToolTip2.Items.Add(toolTipItem2);
            this.tsbDel.SuperTip = superToolTip2;
            this.tsbDel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            this.tsbDel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbDel_ItemClick);
            // 
            // barSearch
            // 
            this.barSearch.BarName = "Поиск";
            this.barSearch.DockCol = 0;
            this.barSearch.DockRow = 1;
            this.barSearch.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.barSearch.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.txtSearch),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bSearch, DevExpress.XtraBars.BarItemPaintStyle.Standard),
            new DevExpress.XtraBars.LinkPersistInfo(this.txtSearchCount, true),
            new DevExpress.XtraBars.LinkPersistInfo(this.bPrew),
            new DevExpress.XtraBars.LinkPersistInfo(this.bNext)});
            this.barSearch.OptionsBar.AllowQuickCustomization = false;
            this.barSearch.OptionsBar.UseWholeRow = true;
            this.barSearch.Text = "Поиск";
            this.barSearch.Visible = false;
            // 
            // txtSearch
            // 
            this.txtSearch.Edit = this.repositoryItemTextEdit1;
            this.txtSearch.EditWidth = 300;
            this.txtSearch.Id = 22;
            this.txtSearch.Name = "txtSearch";
            this.txtSearch.EditValueChanged += new System.EventHandler(this.txtSearch_EditValueChanged);
            // 
            // repositoryItemTextEdit1
            // 
            this.repositoryItemTextEdit1.AutoHeight = false;
            this.repositoryItemTextEdit1.Name = "repositoryItemTextEdit1";
            // 
            // bSearch
            // 
            this.bSearch.Caption = "Поиск";
            this.bSearch.Id = 23;
            this.bSearch.ImageOptions.Image = global::DRANOLOR.Properties.Resources.search;
            this.bSearch.Name = "bSearch";
            this.bSearch.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bSearch_ItemClick);
            // 
            // txtSearchCount
            // 
            this.txtSearchCount.Caption = "Найдено:";
            this.txtSearchCount.Id = 25;
            this.txtSearchCount.Name = "txtSearchCount";
            // 
            // bPrew
            // 
            this.bPrew.Caption = "Предыдущий";
            this.bPrew.Id = 26;
            this.bPrew.ImageOptions.Image = global::DRANOLOR.Properties.Resources.navigate_left;
            this.bPrew.Name = "bPrew";
            this.bPrew.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bPrew_ItemClick);
            // 
            // bNext
            // 
            this.bNext.Caption = "Следующий";
            this.bNext.Id = 27;
            this.bNext.ImageOptions.Image = global::DRANOLOR.Properties.Resources.navigate_right;
            this.bNext.Name = "bNext";
            this.bNext.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bNext_ItemClick);
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.MainBars;
            this.barDockControlTop.Size = new System.Drawing.Size(828, 62);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 513);
            this.barDockControlBottom.Manager = this.MainBars;
            this.barDockControlBottom.Size = new System.Drawing.Size(828, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 62);
            this.barDockControlLeft.Manager = this.MainBars;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 451);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(828, 62);
            this.barDockControlRight.Manager = this.MainBars;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 451);
            // 
            // tsmiImportHB
            // 
            this.tsmiImportHB.Caption = "Импортировать справочник из локальной базы";
            this.tsmiImportHB.Id = 7;
            this.tsmiImportHB.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsmiImportHB.Name = "tsmiImportHB";
            // 
            // repositoryItemComboBox1
            // 
            this.repositoryItemComboBox1.AutoHeight = false;
            this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
            // 
            // pLoading
            // 
            this.pLoading.BackColor = System.Drawing.Color.White;
            this.pLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pLoading.Controls.Add(this.label1);
            this.pLoading.Controls.Add(this.pictureBox2);
            this.pLoading.Location = new System.Drawing.Point(205, 185);
            this.pLoading.Name = "pLoading";
            this.pLoading.Size = new System.Drawing.Size(152, 81);
            this.pLoading.TabIndex = 13;
            this.pLoading.Visible = false;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(150, 26);
            this.label1.TabIndex = 1;
            this.label1.Text = "Данные загружаются.\r\nПожалуйста, подождите...";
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
            // barCheckItem1
            // 
            this.barCheckItem1.Caption = "Показывать только действующие";
            this.barCheckItem1.Id = 29;
            this.barCheckItem1.Name = "barCheckItem1";
            // 
            // barEditItem1
            // 
            this.barEditItem1.Caption = "Показывать только действующие";
            this.barEditItem1.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.barEditItem1.Edit = this.repositoryItemCheckEdit1;
            this.barEditItem1.Id = 30;
            this.barEditItem1.Name = "barEditItem1";
            this.barEditItem1.Size = new System.Drawing.Size(22, 0);
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // barToggleSwitchItem1
            // 
            this.barToggleSwitchItem1.BindableChecked = true;
            this.barToggleSwitchItem1.Caption = "Показывать только действующие";
            this.barToggleSwitchItem1.Checked = true;
            this.barToggleSwitchItem1.Id = 31;
            this.barToggleSwitchItem1.Name = "barToggleSwitchItem1";
            // 
            // chkOnlyEnabled
            // 
            this.chkOnlyEnabled.Caption = "Показывать только действующие";
            this.chkOnlyEnabled.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.chkOnlyEnabled.Edit = this.repositoryItemCheckEdit2;
            this.chkOnlyEnabled.EditValue = true;
            this.chkOnlyEnabled.EditWidth = 20;
            this.chkOnlyEnabled.Id = 32;
            this.chkOnlyEnabled.Name = "chkOnlyEnabled";
            this.chkOnlyEnabled.EditValueChanged += new System.EventHandler(this.chkOnlyEnabled_EditValueChanged);
            // 
            // repositoryItemCheckEdit2
            // 
            this.repositoryItemCheckEdit2.AutoHeight = false;
            this.repositoryItemCheckEdit2.Name = "repositoryItemCheckEdit2";
            this.repositoryItemCheckEdit2.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked;
            this.repositoryItemCheckEdit2.ValueGrayed = false;
            // 
            // ucProfStd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pLoading);
            this.Controls.Add(this.tListPS);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucProfStd";
            this.Size = new System.Drawing.Size(828, 513);
            this.VisibleChanged += new System.EventHandler(this.ucProfStd_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.tListPS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainBars)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            this.pLoading.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
