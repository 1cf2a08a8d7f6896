namespace DRANOLOR
{
    partial class ucOOPTree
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
            DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition styleFormatCondition13 = new DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition();
            DevExpress.Utils.SuperToolTip superToolTip7 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem13 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem13 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip8 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem14 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem14 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip9 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem15 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip10 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem15 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem16 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip11 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem16 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem17 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip12 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipTitleItem toolTipTitleItem17 = new DevExpress.Utils.ToolTipTitleItem();
            DevExpress.Utils.ToolTipItem toolTipItem18 = new DevExpress.Utils.ToolTipItem();
            DevExpress.Utils.SuperToolTip superToolTip13 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem19 = new DevExpress.Utils.ToolTipItem();
            this.clOOP_Code = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.tListOOP = new DevExpress.XtraTreeList.TreeList();
            this.clOOP_Used = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clOOP_Name = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clOOP_EduLevel = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clOOP_OST = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clOOP_Pref = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clOOP_IP = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clSrcOOP = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.MainBars = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.smAdd = new DevExpress.XtraBars.BarSubItem();
            this.tsbAddOOP = new DevExpress.XtraBars.BarButtonItem();
            this.tsbAddProfile = new DevExpress.XtraBars.BarButtonItem();
            this.bAddVD = new DevExpress.XtraBars.BarButtonItem();
            this.bAddCmpt = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDuplicate = new DevExpress.XtraBars.BarButtonItem();
            this.smWizards = new DevExpress.XtraBars.BarSubItem();
            this.bVDEditor = new DevExpress.XtraBars.BarButtonItem();
            this.bCmptEditor = new DevExpress.XtraBars.BarButtonItem();
            this.bbiEdit = new DevExpress.XtraBars.BarButtonItem();
            this.tsbDel = new DevExpress.XtraBars.BarButtonItem();
            this.tsmiSaveHb = new DevExpress.XtraBars.BarButtonItem();
            this.bbiAutocheckSelected = new DevExpress.XtraBars.BarButtonItem();
            this.bbiFilter = new DevExpress.XtraBars.BarButtonItem();
            this.bVisSearch = new DevExpress.XtraBars.BarButtonItem();
            this.barSubItem1 = new DevExpress.XtraBars.BarSubItem();
            this.tsbImportHB = new DevExpress.XtraBars.BarButtonItem();
            this.tsbImportHBSPO = new DevExpress.XtraBars.BarButtonItem();
            this.barSearch = new DevExpress.XtraBars.Bar();
            this.txtSearch = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.bSearch = new DevExpress.XtraBars.BarButtonItem();
            this.txtSearchCount = new DevExpress.XtraBars.BarStaticItem();
            this.bPrew = new DevExpress.XtraBars.BarButtonItem();
            this.bNext = new DevExpress.XtraBars.BarButtonItem();
            this.bar2 = new DevExpress.XtraBars.Bar();
            this.bAddVDInOOP = new DevExpress.XtraBars.BarButtonItem();
            this.bAddCmptInOOP = new DevExpress.XtraBars.BarButtonItem();
            this.bAddIndInOOP = new DevExpress.XtraBars.BarButtonItem();
            this.bEditCmptInOOP = new DevExpress.XtraBars.BarButtonItem();
            this.bDelCmptInOOP = new DevExpress.XtraBars.BarButtonItem();
            this.standaloneBarDockControl1 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.tsmiImportHB = new DevExpress.XtraBars.BarButtonItem();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.pLoading = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.pFilter = new System.Windows.Forms.Panel();
            this.editSrc = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.bReset = new System.Windows.Forms.Button();
            this.bAccept = new System.Windows.Forms.Button();
            this.txtCode = new DevExpress.XtraEditors.TextEdit();
            this.txtName = new DevExpress.XtraEditors.TextEdit();
            this.chkUseInOO = new System.Windows.Forms.CheckBox();
            this.labelControl4 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.editOST = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.editLevel = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.tListCmpt = new DevExpress.XtraTreeList.TreeList();
            this.clIndex = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clName = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clSrc = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clTypeCmpt = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clVidCmpt = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            ((System.ComponentModel.ISupportInitialize)(this.tListOOP)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainBars)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.pLoading.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            this.pFilter.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editSrc.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCode.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editOST.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editLevel.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tListCmpt)).BeginInit();
            this.SuspendLayout();
            // 
            // clOOP_Code
            // 
            this.clOOP_Code.Caption = "Шифр";
            this.clOOP_Code.FieldName = "Шифр";
            this.clOOP_Code.Name = "clOOP_Code";
            this.clOOP_Code.OptionsColumn.AllowEdit = false;
            this.clOOP_Code.Visible = true;
            this.clOOP_Code.VisibleIndex = 1;
            this.clOOP_Code.Width = 90;
            // 
            // tListOOP
            // 
            this.tListOOP.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.clOOP_Used,
            this.clOOP_Code,
            this.clOOP_Name,
            this.clOOP_EduLevel,
            this.clOOP_OST,
            this.clOOP_Pref,
            this.clOOP_IP,
            this.clSrcOOP,
            this.treeListColumn1,
            this.treeListColumn2});
            this.tListOOP.Cursor = System.Windows.Forms.Cursors.Default;
            this.tListOOP.Dock = System.Windows.Forms.DockStyle.Fill;
            styleFormatCondition13.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            styleFormatCondition13.Appearance.Options.UseBackColor = true;
            styleFormatCondition13.ApplyToRow = true;
            styleFormatCondition13.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition13.Expression = "[Код] <= 0";
            this.tListOOP.FormatConditions.AddRange(new DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition[] {
            styleFormatCondition13});
            this.tListOOP.Location = new System.Drawing.Point(0, 138);
            this.tListOOP.Name = "tListOOP";
            this.tListOOP.OptionsBehavior.Editable = false;
            this.tListOOP.OptionsBehavior.PopulateServiceColumns = true;
            this.tListOOP.OptionsFind.AllowIncrementalSearch = true;
            this.tListOOP.OptionsNavigation.AutoFocusNewNode = true;
            this.tListOOP.OptionsNavigation.AutoMoveRowFocus = true;
            this.tListOOP.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tListOOP.OptionsSelection.MultiSelect = true;
            this.tListOOP.OptionsView.AutoWidth = false;
            this.tListOOP.Size = new System.Drawing.Size(715, 313);
            this.tListOOP.TabIndex = 1;
            this.tListOOP.FocusedNodeChanged += new DevExpress.XtraTreeList.FocusedNodeChangedEventHandler(this.tListOOP_FocusedNodeChanged);
            this.tListOOP.CustomColumnDisplayText += new DevExpress.XtraTreeList.CustomColumnDisplayTextEventHandler(this.tListOOP_CustomColumnDisplayText);
            this.tListOOP.CellValueChanging += new DevExpress.XtraTreeList.CellValueChangedEventHandler(this.tListOOP_CellValueChanging);
            this.tListOOP.KeyDown += new System.Windows.Forms.KeyEventHandler(this.tListOOP_KeyDown);
            this.tListOOP.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.tListOOP_MouseDoubleClick);
            // 
            // clOOP_Used
            // 
            this.clOOP_Used.Caption = "Используется";
            this.clOOP_Used.FieldName = "Используется";
            this.clOOP_Used.Name = "clOOP_Used";
            this.clOOP_Used.Visible = true;
            this.clOOP_Used.VisibleIndex = 0;
            this.clOOP_Used.Width = 50;
            // 
            // clOOP_Name
            // 
            this.clOOP_Name.Caption = "Название";
            this.clOOP_Name.FieldName = "Название";
            this.clOOP_Name.Name = "clOOP_Name";
            this.clOOP_Name.OptionsColumn.ReadOnly = true;
            this.clOOP_Name.Visible = true;
            this.clOOP_Name.VisibleIndex = 2;
            this.clOOP_Name.Width = 300;
            // 
            // clOOP_EduLevel
            // 
            this.clOOP_EduLevel.Caption = "Уровень подготовки";
            this.clOOP_EduLevel.FieldName = "Квалификация";
            this.clOOP_EduLevel.Name = "clOOP_EduLevel";
            this.clOOP_EduLevel.OptionsColumn.AllowEdit = false;
            this.clOOP_EduLevel.OptionsColumn.ReadOnly = true;
            this.clOOP_EduLevel.Visible = true;
            this.clOOP_EduLevel.VisibleIndex = 4;
            this.clOOP_EduLevel.Width = 120;
            // 
            // clOOP_OST
            // 
            this.clOOP_OST.Caption = "ТипГОСа";
            this.clOOP_OST.FieldName = "ТипГОСа";
            this.clOOP_OST.Name = "clOOP_OST";
            this.clOOP_OST.OptionsColumn.AllowEdit = false;
            this.clOOP_OST.OptionsColumn.ReadOnly = true;
            this.clOOP_OST.Visible = true;
            this.clOOP_OST.VisibleIndex = 5;
            this.clOOP_OST.Width = 70;
            // 
            // clOOP_Pref
            // 
            this.clOOP_Pref.Caption = "Префикс";
            this.clOOP_Pref.FieldName = "Префикс";
            this.clOOP_Pref.Name = "clOOP_Pref";
            this.clOOP_Pref.Visible = true;
            this.clOOP_Pref.VisibleIndex = 3;
            // 
            // clOOP_IP
            // 
            this.clOOP_IP.Caption = "Код";
            this.clOOP_IP.FieldName = "Код";
            this.clOOP_IP.Name = "clOOP_IP";
            // 
            // clSrcOOP
            // 
            this.clSrcOOP.Caption = "Источник";
            this.clSrcOOP.FieldName = "Источник";
            this.clSrcOOP.Name = "clSrcOOP";
            this.clSrcOOP.OptionsColumn.AllowEdit = false;
            this.clSrcOOP.OptionsColumn.ReadOnly = true;
            this.clSrcOOP.Visible = true;
            this.clSrcOOP.VisibleIndex = 6;
            this.clSrcOOP.Width = 60;
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.Caption = "Ном. док.";
            this.treeListColumn1.FieldName = "НомерДокумента";
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.OptionsColumn.ReadOnly = true;
            this.treeListColumn1.Visible = true;
            this.treeListColumn1.VisibleIndex = 7;
            // 
            // treeListColumn2
            // 
            this.treeListColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.Caption = "Дата док.";
            this.treeListColumn2.FieldName = "ДатаДокумента";
            this.treeListColumn2.Name = "treeListColumn2";
            this.treeListColumn2.OptionsColumn.ReadOnly = true;
            this.treeListColumn2.Visible = true;
            this.treeListColumn2.VisibleIndex = 8;
            // 
            // MainBars
            // 
            this.MainBars.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1,
            this.barSearch,
            this.bar2});
            this.MainBars.DockControls.Add(this.barDockControlTop);
            this.MainBars.DockControls.Add(this.barDockControlBottom);
            this.MainBars.DockControls.Add(this.barDockControlLeft);
            this.MainBars.DockControls.Add(this.barDockControlRight);
            this.MainBars.DockControls.Add(this.standaloneBarDockControl1);
            this.MainBars.Form = this;
            this.MainBars.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.tsbDel,
            this.tsmiImportHB,
            this.tsmiSaveHb,
            this.smAdd,
            this.tsbAddOOP,
            this.tsbAddProfile,
            this.tsbImportHB,
            this.bAddCmpt,
            this.bAddVD,
            this.txtSearch,
            this.bSearch,
            this.bVisSearch,
            this.txtSearchCount,
            this.bPrew,
            this.bNext,
            this.bVDEditor,
            this.bCmptEditor,
            this.smWizards,
            this.bbiFilter,
            this.bbiEdit,
            this.bbiDuplicate,
            this.bAddCmptInOOP,
            this.bEditCmptInOOP,
            this.bDelCmptInOOP,
            this.bAddVDInOOP,
            this.bAddIndInOOP,
            this.bbiAutocheckSelected,
            this.barSubItem1,
            this.tsbImportHBSPO});
            this.MainBars.MaxItemId = 43;
            this.MainBars.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemComboBox1});
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.smAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.smWizards, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbDel, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsmiSaveHb, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiAutocheckSelected, true),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiFilter, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(this.bVisSearch),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem1, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // smAdd
            // 
            this.smAdd.Caption = "Добавить";
            this.smAdd.Id = 10;
            this.smAdd.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.smAdd.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.tsbAddOOP),
            new DevExpress.XtraBars.LinkPersistInfo(this.tsbAddProfile),
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddVD),
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddCmpt),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiDuplicate)});
            this.smAdd.Name = "smAdd";
            // 
            // tsbAddOOP
            // 
            this.tsbAddOOP.Caption = "направление/специальность";
            this.tsbAddOOP.Id = 11;
            this.tsbAddOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsbAddOOP.Name = "tsbAddOOP";
            this.tsbAddOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbAddOOP_ItemClick);
            // 
            // tsbAddProfile
            // 
            this.tsbAddProfile.Caption = "профиль";
            this.tsbAddProfile.Id = 12;
            this.tsbAddProfile.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsbAddProfile.Name = "tsbAddProfile";
            this.tsbAddProfile.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbAddProfile_ItemClick);
            // 
            // bAddVD
            // 
            this.bAddVD.Caption = "вид деятельности для нескольких объектов";
            this.bAddVD.Id = 18;
            this.bAddVD.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.bAddVD.Name = "bAddVD";
            this.bAddVD.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            this.bAddVD.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddVD_ItemClick);
            // 
            // bAddCmpt
            // 
            this.bAddCmpt.Caption = "компетенцию для нескольких объектов";
            this.bAddCmpt.Id = 17;
            this.bAddCmpt.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.bAddCmpt.Name = "bAddCmpt";
            this.bAddCmpt.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            this.bAddCmpt.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddCmpt_ItemClick);
            // 
            // bbiDuplicate
            // 
            this.bbiDuplicate.Caption = "Дублировать выделенный";
            this.bbiDuplicate.Id = 32;
            this.bbiDuplicate.ImageOptions.Image = global::DRANOLOR.Properties.Resources.page_white_stack;
            this.bbiDuplicate.Name = "bbiDuplicate";
            this.bbiDuplicate.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDuplicate_ItemClick);
            // 
            // smWizards
            // 
            this.smWizards.Caption = "Редактор";
            this.smWizards.Id = 26;
            this.smWizards.ImageOptions.Image = global::DRANOLOR.Properties.Resources.text_signature;
            this.smWizards.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bVDEditor),
            new DevExpress.XtraBars.LinkPersistInfo(this.bCmptEditor)});
            this.smWizards.Name = "smWizards";
            this.smWizards.Visibility = DevExpress.XtraBars.BarItemVisibility.Never;
            // 
            // bVDEditor
            // 
            this.bVDEditor.Caption = "видов деятельности для выбранного объекта";
            this.bVDEditor.Id = 24;
            this.bVDEditor.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_vd;
            this.bVDEditor.ItemShortcut = new DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.Shift) 
            | System.Windows.Forms.Keys.V);
            this.bVDEditor.Name = "bVDEditor";
            this.bVDEditor.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bVDEditor_ItemClick);
            // 
            // bCmptEditor
            // 
            this.bCmptEditor.Caption = "компетенций для выбранного объекта";
            this.bCmptEditor.Id = 25;
            this.bCmptEditor.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_cmpt;
            this.bCmptEditor.ItemShortcut = new DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.Shift) 
            | System.Windows.Forms.Keys.C);
            this.bCmptEditor.Name = "bCmptEditor";
            this.bCmptEditor.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bCmptEditor_ItemClick);
            // 
            // bbiEdit
            // 
            this.bbiEdit.Caption = "Изменить";
            this.bbiEdit.Id = 31;
            this.bbiEdit.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            this.bbiEdit.Name = "bbiEdit";
            toolTipTitleItem13.Appearance.Image = global::DRANOLOR.Properties.Resources.edit;
            toolTipTitleItem13.Appearance.Options.UseImage = true;
            toolTipTitleItem13.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            toolTipTitleItem13.Text = "Изменить запись";
            superToolTip7.Items.Add(toolTipTitleItem13);
            toolTipItem13.LeftIndent = 6;
            superToolTip7.Items.Add(toolTipItem13);
            this.bbiEdit.SuperTip = superToolTip7;
            this.bbiEdit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiEdit_ItemClick);
            // 
            // tsbDel
            // 
            this.tsbDel.Caption = "Удалить";
            this.tsbDel.Id = 2;
            this.tsbDel.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsbDel.Name = "tsbDel";
            toolTipTitleItem14.Appearance.Image = global::DRANOLOR.Properties.Resources.delete;
            toolTipTitleItem14.Appearance.Options.UseImage = true;
            toolTipTitleItem14.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            toolTipTitleItem14.Text = "Удалить";
            superToolTip8.Items.Add(toolTipTitleItem14);
            toolTipItem14.LeftIndent = 6;
            toolTipItem14.Text = "Позволяет удалить выбранный объект: направление, профиль, вид деятельности или ком" +
    "петенцию. Удалению подлежат только объекты таблицы, находящейся в фокусе (активн" +
    "ой в текущий момент).";
            superToolTip8.Items.Add(toolTipItem14);
            this.tsbDel.SuperTip = superToolTip8;
            this.tsbDel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbDel_ItemClick);
            // 
            // tsmiSaveHb
            // 
            this.tsmiSaveHb.Caption = "Применить изменения";
            this.tsmiSaveHb.Id = 8;
            this.tsmiSaveHb.ImageOptions.Image = global::DRANOLOR.Properties.Resources.disk;
            this.tsmiSaveHb.Name = "tsmiSaveHb";
            this.tsmiSaveHb.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsmiSaveHb_ItemClick);
            // 
            // bbiAutocheckSelected
            // 
            this.bbiAutocheckSelected.Caption = "Отметить используемые ОП";
            this.bbiAutocheckSelected.Id = 40;
            this.bbiAutocheckSelected.ImageOptions.Image = global::DRANOLOR.Properties.Resources.checkedcombobox_edit;
            this.bbiAutocheckSelected.Name = "bbiAutocheckSelected";
            toolTipItem15.Text = "Автоматически отмечает ОП, используемые образовательной организацией, на основе и" +
    "меющихся в базе учебных планов. Уже отмеченные ОП не затрагиваются, даже если не" +
    " входят в полученный перечень.";
            superToolTip9.Items.Add(toolTipItem15);
            this.bbiAutocheckSelected.SuperTip = superToolTip9;
            this.bbiAutocheckSelected.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAutocheckSelected_ItemClick);
            // 
            // bbiFilter
            // 
            this.bbiFilter.Caption = "Показать/скрыть панель фильтров";
            this.bbiFilter.Id = 30;
            this.bbiFilter.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Filter;
            this.bbiFilter.Name = "bbiFilter";
            this.bbiFilter.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiFilter_ItemClick);
            // 
            // bVisSearch
            // 
            this.bVisSearch.Caption = "Отобразить/скрыть панель поиска";
            this.bVisSearch.Id = 24;
            this.bVisSearch.ImageOptions.Image = global::DRANOLOR.Properties.Resources.search;
            this.bVisSearch.Name = "bVisSearch";
            this.bVisSearch.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bVisSearch_ItemClick);
            // 
            // barSubItem1
            // 
            this.barSubItem1.Caption = "Синхронизация";
            this.barSubItem1.Id = 41;
            this.barSubItem1.ImageOptions.Image = global::DRANOLOR.Properties.Resources.arrow_refresh;
            this.barSubItem1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbImportHB, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.tsbImportHBSPO)});
            this.barSubItem1.Name = "barSubItem1";
            // 
            // tsbImportHB
            // 
            this.tsbImportHB.Caption = "Синхронизация данных (база ВО)";
            this.tsbImportHB.Id = 13;
            this.tsbImportHB.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsbImportHB.Name = "tsbImportHB";
            toolTipTitleItem15.Appearance.Image = global::DRANOLOR.Properties.Resources.help;
            toolTipTitleItem15.Appearance.Options.UseImage = true;
            toolTipTitleItem15.ImageOptions.Image = global::DRANOLOR.Properties.Resources.help;
            toolTipTitleItem15.Text = "Синхронизация данных";
            superToolTip10.Items.Add(toolTipTitleItem15);
            toolTipItem16.LeftIndent = 6;
            superToolTip10.Items.Add(toolTipItem16);
            this.tsbImportHB.SuperTip = superToolTip10;
            this.tsbImportHB.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbImportHB_ItemClick);
            // 
            // tsbImportHBSPO
            // 
            this.tsbImportHBSPO.Caption = "Синхронизация данных (база СПО)";
            this.tsbImportHBSPO.Id = 42;
            this.tsbImportHBSPO.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsbImportHBSPO.Name = "tsbImportHBSPO";
            this.tsbImportHBSPO.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbImportHBSPO_ItemClick);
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
            // bar2
            // 
            this.bar2.BarName = "CmptTools";
            this.bar2.DockCol = 0;
            this.bar2.DockRow = 0;
            this.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddVDInOOP),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bAddCmptInOOP, DevExpress.XtraBars.BarItemPaintStyle.Standard),
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddIndInOOP),
            new DevExpress.XtraBars.LinkPersistInfo(this.bEditCmptInOOP, true),
            new DevExpress.XtraBars.LinkPersistInfo(this.bDelCmptInOOP)});
            this.bar2.OptionsBar.AllowQuickCustomization = false;
            this.bar2.OptionsBar.AllowRename = true;
            this.bar2.OptionsBar.DisableCustomization = true;
            this.bar2.OptionsBar.DrawDragBorder = false;
            this.bar2.OptionsBar.UseWholeRow = true;
            this.bar2.StandaloneBarDockControl = this.standaloneBarDockControl1;
            this.bar2.Text = "CmptTools";
            // 
            // bAddVDInOOP
            // 
            this.bAddVDInOOP.Caption = "Редактор видов деятельности";
            this.bAddVDInOOP.Id = 38;
            this.bAddVDInOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_vd;
            this.bAddVDInOOP.Name = "bAddVDInOOP";
            this.bAddVDInOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddVDInOOP_ItemClick);
            // 
            // bAddCmptInOOP
            // 
            this.bAddCmptInOOP.Caption = "Редактор  компетенций";
            this.bAddCmptInOOP.Id = 35;
            this.bAddCmptInOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_cmpt;
            this.bAddCmptInOOP.Name = "bAddCmptInOOP";
            toolTipTitleItem16.Text = "Добавить компетенцию";
            superToolTip11.Items.Add(toolTipTitleItem16);
            toolTipItem17.LeftIndent = 6;
            toolTipItem17.Text = "Запускает редактор компетенций выбраного направления";
            superToolTip11.Items.Add(toolTipItem17);
            this.bAddCmptInOOP.SuperTip = superToolTip11;
            this.bAddCmptInOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddCmptInOOP_ItemClick);
            // 
            // bAddIndInOOP
            // 
            this.bAddIndInOOP.Caption = "Редактор индикаторов";
            this.bAddIndInOOP.Id = 39;
            this.bAddIndInOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_ind;
            this.bAddIndInOOP.Name = "bAddIndInOOP";
            this.bAddIndInOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddIndInOOP_ItemClick);
            // 
            // bEditCmptInOOP
            // 
            this.bEditCmptInOOP.Caption = "Изменить";
            this.bEditCmptInOOP.Id = 36;
            this.bEditCmptInOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            this.bEditCmptInOOP.Name = "bEditCmptInOOP";
            toolTipTitleItem17.Text = "Изменить объект";
            superToolTip12.Items.Add(toolTipTitleItem17);
            toolTipItem18.LeftIndent = 6;
            toolTipItem18.Text = "В зависимости от того, какой объект выбран в текущий момент, запускает соответств" +
    "ующий редактор";
            superToolTip12.Items.Add(toolTipItem18);
            this.bEditCmptInOOP.SuperTip = superToolTip12;
            this.bEditCmptInOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bEditCmptInOOP_ItemClick);
            // 
            // bDelCmptInOOP
            // 
            this.bDelCmptInOOP.Caption = "Удалить выбранный объект";
            this.bDelCmptInOOP.Id = 37;
            this.bDelCmptInOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bDelCmptInOOP.Name = "bDelCmptInOOP";
            toolTipItem19.Text = "Удалить выбранный объект";
            superToolTip13.Items.Add(toolTipItem19);
            this.bDelCmptInOOP.SuperTip = superToolTip13;
            this.bDelCmptInOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDelCmptInOOP_ItemClick);
            // 
            // standaloneBarDockControl1
            // 
            this.standaloneBarDockControl1.AutoSize = true;
            this.standaloneBarDockControl1.CausesValidation = false;
            this.standaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl1.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl1.Manager = this.MainBars;
            this.standaloneBarDockControl1.Name = "standaloneBarDockControl1";
            this.standaloneBarDockControl1.Size = new System.Drawing.Size(335, 31);
            this.standaloneBarDockControl1.Text = "standaloneBarDockControl1";
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.MainBars;
            this.barDockControlTop.Size = new System.Drawing.Size(1054, 62);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 513);
            this.barDockControlBottom.Manager = this.MainBars;
            this.barDockControlBottom.Size = new System.Drawing.Size(1054, 0);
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
            this.barDockControlRight.Location = new System.Drawing.Point(1054, 62);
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
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 62);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.pLoading);
            this.splitContainer1.Panel1.Controls.Add(this.tListOOP);
            this.splitContainer1.Panel1.Controls.Add(this.pFilter);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.tListCmpt);
            this.splitContainer1.Panel2.Controls.Add(this.standaloneBarDockControl1);
            this.splitContainer1.Size = new System.Drawing.Size(1054, 451);
            this.splitContainer1.SplitterDistance = 715;
            this.splitContainer1.TabIndex = 6;
            // 
            // pLoading
            // 
            this.pLoading.BackColor = System.Drawing.Color.White;
            this.pLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pLoading.Controls.Add(this.label1);
            this.pLoading.Controls.Add(this.pictureBox2);
            this.pLoading.Location = new System.Drawing.Point(232, 180);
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
            // pFilter
            // 
            this.pFilter.Controls.Add(this.editSrc);
            this.pFilter.Controls.Add(this.labelControl5);
            this.pFilter.Controls.Add(this.bReset);
            this.pFilter.Controls.Add(this.bAccept);
            this.pFilter.Controls.Add(this.txtCode);
            this.pFilter.Controls.Add(this.txtName);
            this.pFilter.Controls.Add(this.chkUseInOO);
            this.pFilter.Controls.Add(this.labelControl4);
            this.pFilter.Controls.Add(this.labelControl3);
            this.pFilter.Controls.Add(this.labelControl2);
            this.pFilter.Controls.Add(this.editOST);
            this.pFilter.Controls.Add(this.labelControl1);
            this.pFilter.Controls.Add(this.editLevel);
            this.pFilter.Dock = System.Windows.Forms.DockStyle.Top;
            this.pFilter.Location = new System.Drawing.Point(0, 0);
            this.pFilter.Name = "pFilter";
            this.pFilter.Size = new System.Drawing.Size(715, 138);
            this.pFilter.TabIndex = 2;
            this.pFilter.Visible = false;
            // 
            // editSrc
            // 
            this.editSrc.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editSrc.Location = new System.Drawing.Point(140, 48);
            this.editSrc.Name = "editSrc";
            this.editSrc.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editSrc.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editSrc.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editSrc.Properties.Appearance.Options.UseBackColor = true;
            this.editSrc.Properties.Appearance.Options.UseFont = true;
            this.editSrc.Properties.Appearance.Options.UseTextOptions = true;
            this.editSrc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editSrc.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editSrc.Size = new System.Drawing.Size(572, 20);
            this.editSrc.TabIndex = 292;
            // 
            // labelControl5
            // 
            this.labelControl5.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl5.Appearance.Options.UseFont = true;
            this.labelControl5.Appearance.Options.UseTextOptions = true;
            this.labelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl5.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.labelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl5.Location = new System.Drawing.Point(3, 48);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(131, 21);
            this.labelControl5.TabIndex = 291;
            this.labelControl5.Text = "Источник";
            // 
            // bReset
            // 
            this.bReset.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bReset.Location = new System.Drawing.Point(535, 114);
            this.bReset.Name = "bReset";
            this.bReset.Size = new System.Drawing.Size(86, 22);
            this.bReset.TabIndex = 290;
            this.bReset.Text = "Сбросить";
            this.bReset.UseVisualStyleBackColor = true;
            this.bReset.Click += new System.EventHandler(this.bReset_Click);
            // 
            // bAccept
            // 
            this.bAccept.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bAccept.Location = new System.Drawing.Point(627, 114);
            this.bAccept.Name = "bAccept";
            this.bAccept.Size = new System.Drawing.Size(86, 22);
            this.bAccept.TabIndex = 289;
            this.bAccept.Text = "Применить";
            this.bAccept.UseVisualStyleBackColor = true;
            this.bAccept.Click += new System.EventHandler(this.bAccept_Click);
            // 
            // txtCode
            // 
            this.txtCode.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtCode.Location = new System.Drawing.Point(140, 93);
            this.txtCode.MenuManager = this.MainBars;
            this.txtCode.Name = "txtCode";
            this.txtCode.Size = new System.Drawing.Size(572, 20);
            this.txtCode.TabIndex = 288;
            // 
            // txtName
            // 
            this.txtName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtName.Location = new System.Drawing.Point(140, 71);
            this.txtName.MenuManager = this.MainBars;
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(572, 20);
            this.txtName.TabIndex = 287;
            // 
            // chkUseInOO
            // 
            this.chkUseInOO.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkUseInOO.AutoSize = true;
            this.chkUseInOO.Location = new System.Drawing.Point(3, 119);
            this.chkUseInOO.Name = "chkUseInOO";
            this.chkUseInOO.Size = new System.Drawing.Size(269, 17);
            this.chkUseInOO.TabIndex = 284;
            this.chkUseInOO.Text = "Используются в образовательной организации";
            this.chkUseInOO.UseVisualStyleBackColor = true;
            // 
            // labelControl4
            // 
            this.labelControl4.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl4.Appearance.Options.UseFont = true;
            this.labelControl4.Appearance.Options.UseTextOptions = true;
            this.labelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl4.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.labelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl4.Location = new System.Drawing.Point(3, 92);
            this.labelControl4.Name = "labelControl4";
            this.labelControl4.Size = new System.Drawing.Size(131, 21);
            this.labelControl4.TabIndex = 283;
            this.labelControl4.Text = "Шифр";
            // 
            // labelControl3
            // 
            this.labelControl3.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl3.Appearance.Options.UseFont = true;
            this.labelControl3.Appearance.Options.UseTextOptions = true;
            this.labelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl3.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.labelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl3.Location = new System.Drawing.Point(3, 70);
            this.labelControl3.Name = "labelControl3";
            this.labelControl3.Size = new System.Drawing.Size(131, 21);
            this.labelControl3.TabIndex = 281;
            this.labelControl3.Text = "Название";
            // 
            // labelControl2
            // 
            this.labelControl2.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl2.Appearance.Options.UseFont = true;
            this.labelControl2.Appearance.Options.UseTextOptions = true;
            this.labelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.labelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl2.Location = new System.Drawing.Point(3, 26);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(131, 21);
            this.labelControl2.TabIndex = 279;
            this.labelControl2.Text = "Тип ГОСа";
            // 
            // editOST
            // 
            this.editOST.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editOST.Location = new System.Drawing.Point(140, 26);
            this.editOST.Name = "editOST";
            this.editOST.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editOST.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editOST.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editOST.Properties.Appearance.Options.UseBackColor = true;
            this.editOST.Properties.Appearance.Options.UseFont = true;
            this.editOST.Properties.Appearance.Options.UseTextOptions = true;
            this.editOST.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editOST.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editOST.Size = new System.Drawing.Size(572, 20);
            this.editOST.TabIndex = 278;
            // 
            // labelControl1
            // 
            this.labelControl1.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl1.Appearance.Options.UseFont = true;
            this.labelControl1.Appearance.Options.UseTextOptions = true;
            this.labelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.labelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl1.Location = new System.Drawing.Point(3, 4);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(131, 21);
            this.labelControl1.TabIndex = 277;
            this.labelControl1.Text = "Уровень образования";
            // 
            // editLevel
            // 
            this.editLevel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editLevel.Location = new System.Drawing.Point(140, 4);
            this.editLevel.Name = "editLevel";
            this.editLevel.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editLevel.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editLevel.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editLevel.Properties.Appearance.Options.UseBackColor = true;
            this.editLevel.Properties.Appearance.Options.UseFont = true;
            this.editLevel.Properties.Appearance.Options.UseTextOptions = true;
            this.editLevel.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editLevel.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editLevel.Size = new System.Drawing.Size(572, 20);
            this.editLevel.TabIndex = 276;
            // 
            // tListCmpt
            // 
            this.tListCmpt.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.clIndex,
            this.clName,
            this.clSrc,
            this.clTypeCmpt,
            this.clVidCmpt});
            this.tListCmpt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tListCmpt.Location = new System.Drawing.Point(0, 31);
            this.tListCmpt.Name = "tListCmpt";
            this.tListCmpt.OptionsBehavior.Editable = false;
            this.tListCmpt.OptionsFind.AllowIncrementalSearch = true;
            this.tListCmpt.OptionsNavigation.AutoFocusNewNode = true;
            this.tListCmpt.OptionsNavigation.AutoMoveRowFocus = true;
            this.tListCmpt.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tListCmpt.OptionsSelection.MultiSelect = true;
            this.tListCmpt.OptionsView.AutoWidth = false;
            this.tListCmpt.Size = new System.Drawing.Size(335, 420);
            this.tListCmpt.TabIndex = 2;
            this.tListCmpt.KeyDown += new System.Windows.Forms.KeyEventHandler(this.tListOOP_KeyDown);
            this.tListCmpt.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.tListCmpt_MouseDoubleClick);
            // 
            // clIndex
            // 
            this.clIndex.Caption = "Индекс";
            this.clIndex.FieldName = "Индекс";
            this.clIndex.Name = "clIndex";
            this.clIndex.Visible = true;
            this.clIndex.VisibleIndex = 0;
            // 
            // clName
            // 
            this.clName.Caption = "Наименование";
            this.clName.FieldName = "Наименование";
            this.clName.Name = "clName";
            this.clName.Visible = true;
            this.clName.VisibleIndex = 1;
            this.clName.Width = 300;
            // 
            // clSrc
            // 
            this.clSrc.Caption = "Источник";
            this.clSrc.FieldName = "Источник";
            this.clSrc.Name = "clSrc";
            this.clSrc.Visible = true;
            this.clSrc.VisibleIndex = 2;
            this.clSrc.Width = 40;
            // 
            // clTypeCmpt
            // 
            this.clTypeCmpt.Caption = "Тип";
            this.clTypeCmpt.FieldName = "Тип";
            this.clTypeCmpt.Name = "clTypeCmpt";
            this.clTypeCmpt.Visible = true;
            this.clTypeCmpt.VisibleIndex = 3;
            this.clTypeCmpt.Width = 40;
            // 
            // clVidCmpt
            // 
            this.clVidCmpt.Caption = "Вид";
            this.clVidCmpt.FieldName = "Вид";
            this.clVidCmpt.Name = "clVidCmpt";
            this.clVidCmpt.Visible = true;
            this.clVidCmpt.VisibleIndex = 4;
            this.clVidCmpt.Width = 40;
            // 
            // ucOOPTree
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucOOPTree";
            this.Size = new System.Drawing.Size(1054, 513);
            this.VisibleChanged += new System.EventHandler(this.ucOOPTree_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.tListOOP)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.MainBars)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.pLoading.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            this.pFilter.ResumeLayout(false);
            this.pFilter.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editSrc.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCode.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editOST.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editLevel.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tListCmpt)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_Code;
        private DevExpress.XtraTreeList.TreeList tListOOP;
        private DevExpress.XtraBars.BarManager MainBars;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarButtonItem tsbDel;
        private DevExpress.XtraBars.BarButtonItem tsmiImportHB;
        private DevExpress.XtraBars.BarButtonItem tsmiSaveHb;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraBars.BarSubItem smAdd;
        private DevExpress.XtraBars.BarButtonItem tsbAddOOP;
        private DevExpress.XtraBars.BarButtonItem tsbImportHB;
        private DevExpress.XtraBars.BarButtonItem tsbAddProfile;

        private DevExpress.XtraBars.BarEditItem txtSearch;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraBars.BarButtonItem bSearch;
        private DevExpress.XtraBars.BarButtonItem bVisSearch;
        private DevExpress.XtraBars.Bar barSearch;
        private DevExpress.XtraBars.BarStaticItem txtSearchCount;
        private DevExpress.XtraBars.BarButtonItem bPrew;
        private DevExpress.XtraBars.BarButtonItem bNext;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private DevExpress.XtraBars.BarButtonItem bAddCmpt;
        private DevExpress.XtraBars.BarButtonItem bAddVD;
        private DevExpress.XtraTreeList.TreeList tListCmpt;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clIndex;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clName;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_Used;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_Name;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_EduLevel;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_OST;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_Pref;
        private DevExpress.XtraBars.BarButtonItem bVDEditor;
        private DevExpress.XtraBars.BarButtonItem bCmptEditor;
        private DevExpress.XtraBars.BarSubItem smWizards;
        private System.Windows.Forms.Panel pLoading;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.PictureBox pictureBox2;

	private DevExpress.XtraTreeList.Columns.TreeListColumn clOOP_IP;
	private System.Windows.Forms.Panel pFilter;
	private DevExpress.XtraEditors.TextEdit txtCode;
	private DevExpress.XtraEditors.TextEdit txtName;
	private System.Windows.Forms.CheckBox chkUseInOO;
	internal DevExpress.XtraEditors.LabelControl labelControl4;
	internal DevExpress.XtraEditors.LabelControl labelControl3;
	internal DevExpress.XtraEditors.LabelControl labelControl2;
	private DevExpress.XtraEditors.CheckedComboBoxEdit editOST;
	internal DevExpress.XtraEditors.LabelControl labelControl1;
	private DevExpress.XtraEditors.CheckedComboBoxEdit editLevel;
    private System.Windows.Forms.Button bReset;
    private System.Windows.Forms.Button bAccept;
    private DevExpress.XtraBars.BarButtonItem bbiFilter;
    private DevExpress.XtraBars.BarButtonItem bbiEdit;
    private DevExpress.XtraTreeList.Columns.TreeListColumn clSrc;
    private DevExpress.XtraTreeList.Columns.TreeListColumn clTypeCmpt;
    private DevExpress.XtraTreeList.Columns.TreeListColumn clVidCmpt;
    private DevExpress.XtraEditors.CheckedComboBoxEdit editSrc;
    internal DevExpress.XtraEditors.LabelControl labelControl5;
    private DevExpress.XtraTreeList.Columns.TreeListColumn clSrcOOP;
    private DevExpress.XtraBars.BarButtonItem bbiDuplicate;
        private DevExpress.XtraBars.Bar bar2;
        private DevExpress.XtraBars.BarButtonItem bAddCmptInOOP;
        private DevExpress.XtraBars.BarButtonItem bEditCmptInOOP;
        private DevExpress.XtraBars.BarButtonItem bDelCmptInOOP;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl1;
        private DevExpress.XtraBars.BarButtonItem bAddVDInOOP;
        private DevExpress.XtraBars.BarButtonItem bAddIndInOOP;
        private DevExpress.XtraBars.BarButtonItem bbiAutocheckSelected;
        private DevExpress.XtraBars.BarSubItem barSubItem1;
        private DevExpress.XtraBars.BarButtonItem tsbImportHBSPO;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
    }
}
