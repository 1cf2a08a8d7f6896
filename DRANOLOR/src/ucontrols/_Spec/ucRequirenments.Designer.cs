namespace DRANOLOR.ucontrols._Spec
{
    partial class ucRequirenments
    {
        /// <summary> 
        /// Требуется переменная конструктора.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private DevExpress.XtraGrid.GridControl gcRequirenments;
        private DevExpress.XtraGrid.Views.Grid.GridView gvRequirenments;
        private DevExpress.XtraGrid.Columns.GridColumn clId;
        private DevExpress.XtraGrid.Columns.GridColumn clPost;
        private DevExpress.XtraGrid.Columns.GridColumn clDate;
        private DevExpress.XtraGrid.Columns.GridColumn clType;
        private DevExpress.XtraGrid.Columns.GridColumn clCareer;
        private DevExpress.XtraGrid.Columns.GridColumn clMoney;
        private DevExpress.XtraGrid.Columns.GridColumn clPerspective;
        private DevExpress.XtraGrid.Columns.GridColumn clOrg;
        private System.Windows.Forms.SplitContainer splitMain;
        private System.Windows.Forms.SplitContainer splitRight;
        private DevExpress.XtraGrid.GridControl gcSkills;
        private DevExpress.XtraGrid.Views.Grid.GridView gvSkills;
        private DevExpress.XtraGrid.Columns.GridColumn bandedGridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn bandedGridColumn2;
        private DevExpress.XtraGrid.GridControl gcFunctions;
        private DevExpress.XtraGrid.Views.Grid.GridView gvFunctions;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem bbiAdd;
        private DevExpress.XtraBars.BarButtonItem bbiEdit;
        private DevExpress.XtraBars.BarSubItem subSetParent;
        private DevExpress.XtraBars.BarButtonItem bbiSetOOPtoSelected;
        private DevExpress.XtraBars.BarButtonItem bbiSetKafToSelected;
        private DevExpress.XtraBars.BarButtonItem bbiDelete;
        private DevExpress.XtraBars.BarButtonItem bbiSave;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarButtonItem bbiOrgEditor;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl1;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit3;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit4;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit5;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit6;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit7;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit2;
        private DevExpress.XtraBars.Bar bar2;
        private DevExpress.XtraBars.BarButtonItem bbiAddOOP;
        private DevExpress.XtraBars.BarButtonItem bbiDelOOP;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl2;
        private System.Windows.Forms.SplitContainer splitOOP;
        private DevExpress.XtraTreeList.TreeList tList;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn6;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn5;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn3;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn4;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;

        #region Код, автоматически созданный конструктором компонентов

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

        /// <summary> 
        /// Обязательный метод для поддержки конструктора - не изменяйте 
        /// содержимое данного метода при помощи редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.gcRequirenments = new DevExpress.XtraGrid.GridControl();
            this.gvRequirenments = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clId = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clDate = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clPost = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.clCareer = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit5 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.clMoney = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit6 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.clPerspective = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit7 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.clType = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.clOrg = new DevExpress.XtraGrid.Columns.GridColumn();
            this.splitMain = new System.Windows.Forms.SplitContainer();
            this.standaloneBarDockControl1 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.bbiOrgEditor = new DevExpress.XtraBars.BarButtonItem();
            this.bbiAdd = new DevExpress.XtraBars.BarButtonItem();
            this.bbiEdit = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDelete = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSave = new DevExpress.XtraBars.BarButtonItem();
            this.bar2 = new DevExpress.XtraBars.Bar();
            this.bbiAddOOP = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDelOOP = new DevExpress.XtraBars.BarButtonItem();
            this.standaloneBarDockControl2 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.bbiSetOOPtoSelected = new DevExpress.XtraBars.BarButtonItem();
            this.subSetParent = new DevExpress.XtraBars.BarSubItem();
            this.bbiSetKafToSelected = new DevExpress.XtraBars.BarButtonItem();
            this.splitRight = new System.Windows.Forms.SplitContainer();
            this.gcSkills = new DevExpress.XtraGrid.GridControl();
            this.gvSkills = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.bandedGridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.bandedGridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.gcFunctions = new DevExpress.XtraGrid.GridControl();
            this.gvFunctions = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.splitOOP = new System.Windows.Forms.SplitContainer();
            this.tList = new DevExpress.XtraTreeList.TreeList();
            this.treeListColumn6 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn5 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn4 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            ((System.ComponentModel.ISupportInitialize)(this.gcRequirenments)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvRequirenments)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitMain)).BeginInit();
            this.splitMain.Panel1.SuspendLayout();
            this.splitMain.Panel2.SuspendLayout();
            this.splitMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitRight)).BeginInit();
            this.splitRight.Panel1.SuspendLayout();
            this.splitRight.Panel2.SuspendLayout();
            this.splitRight.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcSkills)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvSkills)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcFunctions)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvFunctions)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitOOP)).BeginInit();
            this.splitOOP.Panel1.SuspendLayout();
            this.splitOOP.Panel2.SuspendLayout();
            this.splitOOP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tList)).BeginInit();
            this.SuspendLayout();
            // 
            // gcRequirenments
            // 
            this.gcRequirenments.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcRequirenments.Location = new System.Drawing.Point(0, 31);
            this.gcRequirenments.MainView = this.gvRequirenments;
            this.gcRequirenments.Name = "gcRequirenments";
            this.gcRequirenments.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemMemoEdit3,
            this.repositoryItemMemoEdit4,
            this.repositoryItemMemoEdit5,
            this.repositoryItemMemoEdit6,
            this.repositoryItemMemoEdit7});
            this.gcRequirenments.Size = new System.Drawing.Size(583, 450);
            this.gcRequirenments.TabIndex = 58;
            this.gcRequirenments.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvRequirenments});
            this.gcRequirenments.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gcRequirenments_KeyDown);
            // 
            // gvRequirenments
            // 
            this.gvRequirenments.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvRequirenments.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvRequirenments.ColumnPanelRowHeight = 40;
            this.gvRequirenments.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clId,
            this.clDate,
            this.clPost,
            this.clCareer,
            this.clMoney,
            this.clPerspective,
            this.clType,
            this.clOrg});
            this.gvRequirenments.GridControl = this.gcRequirenments;
            this.gvRequirenments.GroupCount = 1;
            this.gvRequirenments.Name = "gvRequirenments";
            this.gvRequirenments.NewItemRowText = "Добавьте новую запись, начиная с формы обучения";
            this.gvRequirenments.OptionsBehavior.AutoExpandAllGroups = true;
            this.gvRequirenments.OptionsBehavior.Editable = false;
            this.gvRequirenments.OptionsSelection.MultiSelect = true;
            this.gvRequirenments.OptionsView.RowAutoHeight = true;
            this.gvRequirenments.OptionsView.ShowDetailButtons = false;
            this.gvRequirenments.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvRequirenments.OptionsView.ShowGroupPanel = false;
            this.gvRequirenments.OptionsView.ShowIndicator = false;
            this.gvRequirenments.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.clOrg, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvRequirenments.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gvRequirenments_FocusedRowChanged);
            this.gvRequirenments.DoubleClick += new System.EventHandler(this.gvRequirenments_DoubleClick);
            // 
            // clId
            // 
            this.clId.Caption = "Id";
            this.clId.Name = "clId";
            // 
            // clDate
            // 
            this.clDate.AppearanceCell.Options.UseTextOptions = true;
            this.clDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clDate.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clDate.AppearanceHeader.Options.UseTextOptions = true;
            this.clDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clDate.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clDate.Caption = "Дата записи";
            this.clDate.FieldName = "Date";
            this.clDate.Name = "clDate";
            this.clDate.Visible = true;
            this.clDate.VisibleIndex = 0;
            // 
            // clPost
            // 
            this.clPost.AppearanceCell.Options.UseTextOptions = true;
            this.clPost.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clPost.AppearanceHeader.Options.UseTextOptions = true;
            this.clPost.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPost.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clPost.Caption = "Востребованная должность";
            this.clPost.ColumnEdit = this.repositoryItemMemoEdit3;
            this.clPost.FieldName = "Post";
            this.clPost.Name = "clPost";
            this.clPost.Visible = true;
            this.clPost.VisibleIndex = 1;
            // 
            // repositoryItemMemoEdit3
            // 
            this.repositoryItemMemoEdit3.Name = "repositoryItemMemoEdit3";
            // 
            // clCareer
            // 
            this.clCareer.AppearanceCell.Options.UseTextOptions = true;
            this.clCareer.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clCareer.AppearanceHeader.Options.UseTextOptions = true;
            this.clCareer.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clCareer.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clCareer.Caption = "Карьерные возможности";
            this.clCareer.ColumnEdit = this.repositoryItemMemoEdit5;
            this.clCareer.FieldName = "Career";
            this.clCareer.Name = "clCareer";
            this.clCareer.Visible = true;
            this.clCareer.VisibleIndex = 2;
            // 
            // repositoryItemMemoEdit5
            // 
            this.repositoryItemMemoEdit5.Name = "repositoryItemMemoEdit5";
            // 
            // clMoney
            // 
            this.clMoney.AppearanceCell.Options.UseTextOptions = true;
            this.clMoney.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clMoney.AppearanceHeader.Options.UseTextOptions = true;
            this.clMoney.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clMoney.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clMoney.Caption = "Уровень заработной платы";
            this.clMoney.ColumnEdit = this.repositoryItemMemoEdit6;
            this.clMoney.FieldName = "Money";
            this.clMoney.Name = "clMoney";
            this.clMoney.Visible = true;
            this.clMoney.VisibleIndex = 3;
            // 
            // repositoryItemMemoEdit6
            // 
            this.repositoryItemMemoEdit6.Name = "repositoryItemMemoEdit6";
            // 
            // clPerspective
            // 
            this.clPerspective.AppearanceCell.Options.UseTextOptions = true;
            this.clPerspective.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clPerspective.AppearanceHeader.Options.UseTextOptions = true;
            this.clPerspective.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPerspective.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clPerspective.Caption = "Перспективы востребованности специалистов";
            this.clPerspective.ColumnEdit = this.repositoryItemMemoEdit7;
            this.clPerspective.FieldName = "Perspective";
            this.clPerspective.Name = "clPerspective";
            this.clPerspective.Visible = true;
            this.clPerspective.VisibleIndex = 4;
            // 
            // repositoryItemMemoEdit7
            // 
            this.repositoryItemMemoEdit7.Name = "repositoryItemMemoEdit7";
            // 
            // clType
            // 
            this.clType.AppearanceCell.Options.UseTextOptions = true;
            this.clType.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clType.AppearanceHeader.Options.UseTextOptions = true;
            this.clType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clType.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clType.Caption = "Программное обеспечение";
            this.clType.ColumnEdit = this.repositoryItemMemoEdit4;
            this.clType.FieldName = "Soft";
            this.clType.Name = "clType";
            this.clType.Visible = true;
            this.clType.VisibleIndex = 5;
            // 
            // repositoryItemMemoEdit4
            // 
            this.repositoryItemMemoEdit4.Name = "repositoryItemMemoEdit4";
            // 
            // clOrg
            // 
            this.clOrg.AppearanceCell.Options.UseTextOptions = true;
            this.clOrg.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clOrg.AppearanceHeader.Options.UseTextOptions = true;
            this.clOrg.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clOrg.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.clOrg.Caption = "Организация";
            this.clOrg.FieldName = "OrgId";
            this.clOrg.Name = "clOrg";
            this.clOrg.Visible = true;
            this.clOrg.VisibleIndex = 7;
            // 
            // splitMain
            // 
            this.splitMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitMain.Location = new System.Drawing.Point(0, 0);
            this.splitMain.Name = "splitMain";
            // 
            // splitMain.Panel1
            // 
            this.splitMain.Panel1.Controls.Add(this.gcRequirenments);
            this.splitMain.Panel1.Controls.Add(this.standaloneBarDockControl1);
            // 
            // splitMain.Panel2
            // 
            this.splitMain.Panel2.Controls.Add(this.splitRight);
            this.splitMain.Size = new System.Drawing.Size(940, 481);
            this.splitMain.SplitterDistance = 583;
            this.splitMain.TabIndex = 59;
            // 
            // standaloneBarDockControl1
            // 
            this.standaloneBarDockControl1.AutoSize = true;
            this.standaloneBarDockControl1.CausesValidation = false;
            this.standaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl1.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl1.Manager = this.barManager1;
            this.standaloneBarDockControl1.Name = "standaloneBarDockControl1";
            this.standaloneBarDockControl1.Size = new System.Drawing.Size(583, 31);
            this.standaloneBarDockControl1.Text = "standaloneBarDockControl1";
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
            this.barManager1.DockControls.Add(this.standaloneBarDockControl2);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bbiAdd,
            this.bbiEdit,
            this.bbiDelete,
            this.bbiSetOOPtoSelected,
            this.bbiSave,
            this.subSetParent,
            this.bbiSetKafToSelected,
            this.bbiOrgEditor,
            this.bbiAddOOP,
            this.bbiDelOOP});
            this.barManager1.MaxItemId = 10;
            // 
            // bar1
            // 
            this.bar1.BarName = "Сервис";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiOrgEditor, true),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiAdd, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiDelete, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiSave, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu)});
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.StandaloneBarDockControl = this.standaloneBarDockControl1;
            this.bar1.Text = "Сервис";
            // 
            // bbiOrgEditor
            // 
            this.bbiOrgEditor.Caption = "Редактор предприятий";
            this.bbiOrgEditor.Id = 7;
            this.bbiOrgEditor.ImageOptions.Image = global::DRANOLOR.Properties.Resources.building;
            this.bbiOrgEditor.Name = "bbiOrgEditor";
            this.bbiOrgEditor.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiOrgEditor_ItemClick);
            // 
            // bbiAdd
            // 
            this.bbiAdd.Caption = "Добавить";
            this.bbiAdd.Id = 0;
            this.bbiAdd.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.bbiAdd.Name = "bbiAdd";
            this.bbiAdd.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAdd_ItemClick);
            // 
            // bbiEdit
            // 
            this.bbiEdit.Caption = "Изменить";
            this.bbiEdit.Id = 1;
            this.bbiEdit.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            this.bbiEdit.Name = "bbiEdit";
            this.bbiEdit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiEdit_ItemClick);
            // 
            // bbiDelete
            // 
            this.bbiDelete.Caption = "Удалить";
            this.bbiDelete.Id = 2;
            this.bbiDelete.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bbiDelete.Name = "bbiDelete";
            this.bbiDelete.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDelete_ItemClick);
            // 
            // bbiSave
            // 
            this.bbiSave.Caption = "Применить изменения";
            this.bbiSave.Id = 4;
            this.bbiSave.ImageOptions.Image = global::DRANOLOR.Properties.Resources.disk;
            this.bbiSave.Name = "bbiSave";
            this.bbiSave.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSave_ItemClick);
            // 
            // bar2
            // 
            this.bar2.BarName = "Пользовательская 3";
            this.bar2.DockCol = 0;
            this.bar2.DockRow = 0;
            this.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            this.bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiAddOOP),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiDelOOP)});
            this.bar2.OptionsBar.AllowQuickCustomization = false;
            this.bar2.OptionsBar.DrawDragBorder = false;
            this.bar2.OptionsBar.RotateWhenVertical = false;
            this.bar2.OptionsBar.UseWholeRow = true;
            this.bar2.StandaloneBarDockControl = this.standaloneBarDockControl2;
            this.bar2.Text = "Пользовательская 3";
            // 
            // bbiAddOOP
            // 
            this.bbiAddOOP.Caption = "Изменить выбор ООП";
            this.bbiAddOOP.Id = 8;
            this.bbiAddOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            this.bbiAddOOP.Name = "bbiAddOOP";
            this.bbiAddOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAddOOP_ItemClick);
            // 
            // bbiDelOOP
            // 
            this.bbiDelOOP.Caption = "Удалить ООП";
            this.bbiDelOOP.Id = 9;
            this.bbiDelOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bbiDelOOP.Name = "bbiDelOOP";
            this.bbiDelOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDelOOP_ItemClick);
            // 
            // standaloneBarDockControl2
            // 
            this.standaloneBarDockControl2.AutoSize = true;
            this.standaloneBarDockControl2.CausesValidation = false;
            this.standaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Left;
            this.standaloneBarDockControl2.IsVertical = true;
            this.standaloneBarDockControl2.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl2.Manager = this.barManager1;
            this.standaloneBarDockControl2.Name = "standaloneBarDockControl2";
            this.standaloneBarDockControl2.Size = new System.Drawing.Size(35, 73);
            this.standaloneBarDockControl2.Text = "standaloneBarDockControl2";
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(940, 0);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 558);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(940, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 0);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 558);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(940, 0);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 558);
            // 
            // bbiSetOOPtoSelected
            // 
            this.bbiSetOOPtoSelected.Caption = "образовательной программой";
            this.bbiSetOOPtoSelected.Id = 3;
            this.bbiSetOOPtoSelected.Name = "bbiSetOOPtoSelected";
            // 
            // subSetParent
            // 
            this.subSetParent.Caption = "Закрепить выбранные за ...";
            this.subSetParent.Id = 5;
            this.subSetParent.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_child;
            this.subSetParent.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiSetOOPtoSelected, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiSetKafToSelected)});
            this.subSetParent.Name = "subSetParent";
            // 
            // bbiSetKafToSelected
            // 
            this.bbiSetKafToSelected.Caption = "кафедрой";
            this.bbiSetKafToSelected.Id = 6;
            this.bbiSetKafToSelected.Name = "bbiSetKafToSelected";
            // 
            // splitRight
            // 
            this.splitRight.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitRight.Location = new System.Drawing.Point(0, 0);
            this.splitRight.Name = "splitRight";
            this.splitRight.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitRight.Panel1
            // 
            this.splitRight.Panel1.Controls.Add(this.gcSkills);
            // 
            // splitRight.Panel2
            // 
            this.splitRight.Panel2.Controls.Add(this.gcFunctions);
            this.splitRight.Size = new System.Drawing.Size(353, 481);
            this.splitRight.SplitterDistance = 226;
            this.splitRight.TabIndex = 0;
            // 
            // gcSkills
            // 
            this.gcSkills.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcSkills.Location = new System.Drawing.Point(0, 0);
            this.gcSkills.MainView = this.gvSkills;
            this.gcSkills.Name = "gcSkills";
            this.gcSkills.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemMemoEdit1});
            this.gcSkills.Size = new System.Drawing.Size(353, 226);
            this.gcSkills.TabIndex = 59;
            this.gcSkills.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvSkills});
            // 
            // gvSkills
            // 
            this.gvSkills.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvSkills.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvSkills.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.bandedGridColumn1,
            this.bandedGridColumn2});
            this.gvSkills.GridControl = this.gcSkills;
            this.gvSkills.Name = "gvSkills";
            this.gvSkills.NewItemRowText = "Добавьте новую запись";
            this.gvSkills.OptionsSelection.MultiSelect = true;
            this.gvSkills.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top;
            this.gvSkills.OptionsView.RowAutoHeight = true;
            this.gvSkills.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvSkills.OptionsView.ShowGroupPanel = false;
            this.gvSkills.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvSkills_ShowingEditor);
            this.gvSkills.InitNewRow += new DevExpress.XtraGrid.Views.Grid.InitNewRowEventHandler(this.gvSkills_InitNewRow);
            this.gvSkills.ValidateRow += new DevExpress.XtraGrid.Views.Base.ValidateRowEventHandler(this.gvSkills_ValidateRow);
            this.gvSkills.RowUpdated += new DevExpress.XtraGrid.Views.Base.RowObjectEventHandler(this.gvSkills_RowUpdated);
            this.gvSkills.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gvSkills_KeyDown);
            // 
            // bandedGridColumn1
            // 
            this.bandedGridColumn1.Caption = "Id";
            this.bandedGridColumn1.Name = "bandedGridColumn1";
            // 
            // bandedGridColumn2
            // 
            this.bandedGridColumn2.AppearanceCell.Options.UseTextOptions = true;
            this.bandedGridColumn2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.bandedGridColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.bandedGridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.bandedGridColumn2.Caption = "Ключевые знания, умения и навыки";
            this.bandedGridColumn2.ColumnEdit = this.repositoryItemMemoEdit1;
            this.bandedGridColumn2.FieldName = "Name";
            this.bandedGridColumn2.Name = "bandedGridColumn2";
            this.bandedGridColumn2.Visible = true;
            this.bandedGridColumn2.VisibleIndex = 0;
            // 
            // repositoryItemMemoEdit1
            // 
            this.repositoryItemMemoEdit1.Name = "repositoryItemMemoEdit1";
            // 
            // gcFunctions
            // 
            this.gcFunctions.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcFunctions.Location = new System.Drawing.Point(0, 0);
            this.gcFunctions.MainView = this.gvFunctions;
            this.gcFunctions.Name = "gcFunctions";
            this.gcFunctions.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemMemoEdit2});
            this.gcFunctions.Size = new System.Drawing.Size(353, 251);
            this.gcFunctions.TabIndex = 60;
            this.gcFunctions.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvFunctions});
            // 
            // gvFunctions
            // 
            this.gvFunctions.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvFunctions.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvFunctions.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn1,
            this.gridColumn2});
            this.gvFunctions.GridControl = this.gcFunctions;
            this.gvFunctions.Name = "gvFunctions";
            this.gvFunctions.NewItemRowText = "Добавьте новую запись";
            this.gvFunctions.OptionsSelection.MultiSelect = true;
            this.gvFunctions.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top;
            this.gvFunctions.OptionsView.RowAutoHeight = true;
            this.gvFunctions.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvFunctions.OptionsView.ShowGroupPanel = false;
            this.gvFunctions.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.gvFunctions_ShowingEditor);
            this.gvFunctions.InitNewRow += new DevExpress.XtraGrid.Views.Grid.InitNewRowEventHandler(this.gvFunctions_InitNewRow);
            this.gvFunctions.ValidateRow += new DevExpress.XtraGrid.Views.Base.ValidateRowEventHandler(this.gvFunctions_ValidateRow);
            this.gvFunctions.RowUpdated += new DevExpress.XtraGrid.Views.Base.RowObjectEventHandler(this.gvFunctions_RowUpdated);
            this.gvFunctions.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gvFunctions_KeyDown);
            // 
            // gridColumn1
            // 
            this.gridColumn1.Caption = "Id";
            this.gridColumn1.Name = "gridColumn1";
            // 
            // gridColumn2
            // 
            this.gridColumn2.AppearanceCell.Options.UseTextOptions = true;
            this.gridColumn2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn2.Caption = "Должностные функции";
            this.gridColumn2.ColumnEdit = this.repositoryItemMemoEdit2;
            this.gridColumn2.FieldName = "Name";
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.Visible = true;
            this.gridColumn2.VisibleIndex = 0;
            // 
            // repositoryItemMemoEdit2
            // 
            this.repositoryItemMemoEdit2.Name = "repositoryItemMemoEdit2";
            // 
            // splitOOP
            // 
            this.splitOOP.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitOOP.Location = new System.Drawing.Point(0, 0);
            this.splitOOP.Name = "splitOOP";
            this.splitOOP.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitOOP.Panel1
            // 
            this.splitOOP.Panel1.Controls.Add(this.splitMain);
            // 
            // splitOOP.Panel2
            // 
            this.splitOOP.Panel2.Controls.Add(this.tList);
            this.splitOOP.Panel2.Controls.Add(this.standaloneBarDockControl2);
            this.splitOOP.Size = new System.Drawing.Size(940, 558);
            this.splitOOP.SplitterDistance = 481;
            this.splitOOP.TabIndex = 60;
            // 
            // tList
            // 
            this.tList.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent;
            this.tList.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.White;
            this.tList.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.tList.Appearance.SelectedRow.Options.UseBackColor = true;
            this.tList.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.treeListColumn6,
            this.treeListColumn5,
            this.treeListColumn2,
            this.treeListColumn3,
            this.treeListColumn4,
            this.treeListColumn1});
            this.tList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tList.Location = new System.Drawing.Point(35, 0);
            this.tList.Name = "tList";
            this.tList.OptionsFind.AllowIncrementalSearch = true;
            this.tList.OptionsNavigation.AutoMoveRowFocus = true;
            this.tList.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tList.OptionsView.AutoWidth = false;
            this.tList.OptionsView.ShowCheckBoxes = true;
            this.tList.Size = new System.Drawing.Size(905, 73);
            this.tList.TabIndex = 41;
            // 
            // treeListColumn6
            // 
            this.treeListColumn6.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn6.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn6.Caption = "Используется в ОУ";
            this.treeListColumn6.FieldName = "Используется в ОУ";
            this.treeListColumn6.Name = "treeListColumn6";
            this.treeListColumn6.OptionsColumn.AllowEdit = false;
            this.treeListColumn6.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.Boolean;
            this.treeListColumn6.Visible = true;
            this.treeListColumn6.VisibleIndex = 5;
            this.treeListColumn6.Width = 46;
            // 
            // treeListColumn5
            // 
            this.treeListColumn5.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn5.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn5.Caption = "Шифр";
            this.treeListColumn5.FieldName = "Шифр";
            this.treeListColumn5.MinWidth = 32;
            this.treeListColumn5.Name = "treeListColumn5";
            this.treeListColumn5.OptionsColumn.AllowEdit = false;
            this.treeListColumn5.Visible = true;
            this.treeListColumn5.VisibleIndex = 0;
            this.treeListColumn5.Width = 130;
            // 
            // treeListColumn2
            // 
            this.treeListColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.Caption = "Наименование";
            this.treeListColumn2.FieldName = "Наименование";
            this.treeListColumn2.Name = "treeListColumn2";
            this.treeListColumn2.OptionsColumn.AllowEdit = false;
            this.treeListColumn2.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.String;
            this.treeListColumn2.Visible = true;
            this.treeListColumn2.VisibleIndex = 1;
            this.treeListColumn2.Width = 317;
            // 
            // treeListColumn3
            // 
            this.treeListColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.Caption = "Тип ГОСа";
            this.treeListColumn3.FieldName = "Тип ГОСа";
            this.treeListColumn3.Name = "treeListColumn3";
            this.treeListColumn3.OptionsColumn.AllowEdit = false;
            this.treeListColumn3.Visible = true;
            this.treeListColumn3.VisibleIndex = 3;
            this.treeListColumn3.Width = 85;
            // 
            // treeListColumn4
            // 
            this.treeListColumn4.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn4.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn4.Caption = "Уровень подготовки";
            this.treeListColumn4.FieldName = "Уровень подготовки";
            this.treeListColumn4.Name = "treeListColumn4";
            this.treeListColumn4.OptionsColumn.AllowEdit = false;
            this.treeListColumn4.Visible = true;
            this.treeListColumn4.VisibleIndex = 2;
            this.treeListColumn4.Width = 143;
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.Caption = "Источник";
            this.treeListColumn1.FieldName = "Источник";
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.OptionsColumn.AllowEdit = false;
            this.treeListColumn1.Visible = true;
            this.treeListColumn1.VisibleIndex = 4;
            this.treeListColumn1.Width = 70;
            // 
            // ucRequirenments
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitOOP);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucRequirenments";
            this.Size = new System.Drawing.Size(940, 558);
            this.VisibleChanged += new System.EventHandler(this.ucRequirenments_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.gcRequirenments)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvRequirenments)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit4)).EndInit();
            this.splitMain.Panel1.ResumeLayout(false);
            this.splitMain.Panel1.PerformLayout();
            this.splitMain.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitMain)).EndInit();
            this.splitMain.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            this.splitRight.Panel1.ResumeLayout(false);
            this.splitRight.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitRight)).EndInit();
            this.splitRight.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gcSkills)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvSkills)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcFunctions)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvFunctions)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit2)).EndInit();
            this.splitOOP.Panel1.ResumeLayout(false);
            this.splitOOP.Panel2.ResumeLayout(false);
            this.splitOOP.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitOOP)).EndInit();
            this.splitOOP.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.tList)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}
