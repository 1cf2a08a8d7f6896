using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.Utils;

namespace DRANOLOR
{
    partial class ucPodr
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

        private System.Windows.Forms.Panel panel1;
        private Panel pYear;
        internal SpinEdit SpinEdit1;
        internal TextEdit txtUchYearEdit;
        private System.Windows.Forms.Button bGetReport;

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucPodr));
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            this.tList = new DevExpress.XtraTreeList.TreeList();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clType = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clID = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.imageCollection1 = new DevExpress.Utils.ImageCollection(this.components);
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.smAdd = new DevExpress.XtraBars.BarSubItem();
            this.tsbImportHB = new DevExpress.XtraBars.BarButtonItem();
            this.tsbAddFilial = new DevExpress.XtraBars.BarButtonItem();
            this.bAddFacultet = new DevExpress.XtraBars.BarButtonItem();
            this.bAddKafedra = new DevExpress.XtraBars.BarButtonItem();
            this.smAddToSelect = new DevExpress.XtraBars.BarSubItem();
            this.bFilial = new DevExpress.XtraBars.BarButtonItem();
            this.bFakultet = new DevExpress.XtraBars.BarButtonItem();
            this.bKafedra = new DevExpress.XtraBars.BarButtonItem();
            this.tsbEdit = new DevExpress.XtraBars.BarButtonItem();
            this.barSubItem2 = new DevExpress.XtraBars.BarSubItem();
            this.bDestruct = new DevExpress.XtraBars.BarButtonItem();
            this.tsbDel = new DevExpress.XtraBars.BarButtonItem();
            this.bFilter = new DevExpress.XtraBars.BarSubItem();
            this.chkViewActualPodr = new DevExpress.XtraBars.BarCheckItem();
            this.bbiShowID = new DevExpress.XtraBars.BarButtonItem();
            this.bbiShowType = new DevExpress.XtraBars.BarButtonItem();
            this.chkKafNameWithFaculty = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemCheckEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.tsmiSaveHb = new DevExpress.XtraBars.BarButtonItem();
            this.bVisSearch = new DevExpress.XtraBars.BarButtonItem();
            this.bbiUsingOOP = new DevExpress.XtraBars.BarButtonItem();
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
            this.barEditItem1 = new DevExpress.XtraBars.BarEditItem();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.barCheckItem1 = new DevExpress.XtraBars.BarCheckItem();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            this.repositoryItemSearchLookUpEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit();
            this.repositoryItemSearchLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.repositoryItemTextEdit2 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit5 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit3 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.repositoryItemTextEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.panel1 = new System.Windows.Forms.Panel();
            this.chkShowPlans = new System.Windows.Forms.CheckBox();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.editLevel = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.bUnselAll = new System.Windows.Forms.Button();
            this.bSelAll = new System.Windows.Forms.Button();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.chkGrKaf = new System.Windows.Forms.CheckBox();
            this.label1 = new System.Windows.Forms.Label();
            this.chkGrFac = new System.Windows.Forms.CheckBox();
            this.bGetReport = new System.Windows.Forms.Button();
            this.pYear = new System.Windows.Forms.Panel();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.SpinEdit1 = new DevExpress.XtraEditors.SpinEdit();
            this.txtUchYearEdit = new DevExpress.XtraEditors.TextEdit();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.tList)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.imageCollection1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSearchLookUpEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSearchLookUpEdit1View)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit4)).BeginInit();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editLevel.Properties)).BeginInit();
            this.pYear.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SpinEdit1.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtUchYearEdit.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // tList
            // 
            this.tList.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent;
            this.tList.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.White;
            this.tList.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.tList.Appearance.SelectedRow.Options.UseBackColor = true;
            this.tList.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.treeListColumn1,
            this.clType,
            this.treeListColumn2,
            this.treeListColumn3,
            this.clID});
            this.tList.Cursor = System.Windows.Forms.Cursors.Default;
            this.tList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tList.FormatRules.Add(new DevExpress.XtraTreeList.StyleFormatConditions.TreeListFormatRule()
            {
                ApplyToRow = true,
                Name = "Format0",
                Rule = new DevExpress.XtraEditors.FormatConditionRuleExpression()
                {
                    Appearance = { BackColor = System.Drawing.Color.LightGray, BackColor2 = System.Drawing.Color.Transparent, ForeColor = System.Drawing.Color.Gray, GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical, Options = { UseBackColor = true, UseForeColor = true } },
                    Expression = "[Расформировано] == True"
                }
            });
            this.tList.Location = new System.Drawing.Point(0, 150);
            this.tList.Name = "tList";
            this.tList.OptionsBehavior.AllowExpandOnDblClick = false;
            this.tList.OptionsBehavior.Editable = false;
            this.tList.OptionsFind.AllowIncrementalSearch = true;
            this.tList.OptionsFind.ExpandNodesOnIncrementalSearch = true;
            this.tList.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tList.OptionsSelection.MultiSelect = true;
            this.tList.OptionsView.AutoWidth = false;
            this.tList.Size = new System.Drawing.Size(1149, 363);
            this.tList.TabIndex = 1;
            this.tList.GetStateImage += new DevExpress.XtraTreeList.GetStateImageEventHandler(this.tList_GetStateImage);
            this.tList.AfterExpand += new DevExpress.XtraTreeList.NodeEventHandler(this.tList_AfterExpand);
            this.tList.AfterCollapse += new DevExpress.XtraTreeList.NodeEventHandler(this.tList_AfterCollapse);
            this.tList.AfterCheckNode += new DevExpress.XtraTreeList.NodeEventHandler(this.tList_AfterCheckNode);
            this.tList.DragDrop += new System.Windows.Forms.DragEventHandler(this.tList_DragDrop);
            this.tList.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.tList_MouseDoubleClick);
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.Caption = "Название";
            this.treeListColumn1.FieldName = "Название";
            this.treeListColumn1.MinWidth = 33;
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value;
            this.treeListColumn1.SortOrder = System.Windows.Forms.SortOrder.Ascending;
            this.treeListColumn1.Visible = true;
            this.treeListColumn1.VisibleIndex = 0;
            this.treeListColumn1.Width = 383;
            // 
            // clType
            // 
            this.clType.AppearanceCell.Options.UseTextOptions = true;
            this.clType.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clType.AppearanceHeader.Options.UseTextOptions = true;
            this.clType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clType.Caption = "Тип";
            this.clType.FieldName = "Тип";
            this.clType.Name = "clType";
            this.clType.Visible = true;
            this.clType.VisibleIndex = 1;
            this.clType.Width = 80;
            // 
            // treeListColumn2
            // 
            this.treeListColumn2.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.Caption = "Номер";
            this.treeListColumn2.FieldName = "Номер";
            this.treeListColumn2.Name = "treeListColumn2";
            this.treeListColumn2.Visible = true;
            this.treeListColumn2.VisibleIndex = 2;
            this.treeListColumn2.Width = 50;
            // 
            // treeListColumn3
            // 
            this.treeListColumn3.Caption = "Расформировано";
            this.treeListColumn3.FieldName = "Расформировано";
            this.treeListColumn3.Name = "treeListColumn3";
            this.treeListColumn3.OptionsColumn.ShowInCustomizationForm = false;
            // 
            // clID
            // 
            this.clID.AppearanceCell.Options.UseTextOptions = true;
            this.clID.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clID.AppearanceHeader.Options.UseTextOptions = true;
            this.clID.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clID.Caption = "ID";
            this.clID.FieldName = "ID";
            this.clID.Name = "clID";
            this.clID.Visible = true;
            this.clID.VisibleIndex = 3;
            this.clID.Width = 50;
            // 
            // imageCollection1
            // 
            this.imageCollection1.ImageStream = ((DevExpress.Utils.ImageCollectionStreamer)(resources.GetObject("imageCollection1.ImageStream")));
            this.imageCollection1.Images.SetKeyName(0, "level1.png");
            this.imageCollection1.Images.SetKeyName(1, "level2.png");
            this.imageCollection1.Images.SetKeyName(2, "level3.png");
            this.imageCollection1.Images.SetKeyName(3, "Podr1.png");
            this.imageCollection1.Images.SetKeyName(4, "Podr2.png");
            this.imageCollection1.Images.SetKeyName(5, "Podr3.png");
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1,
            this.barSearch});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.tsbEdit,
            this.tsbDel,
            this.tsmiImportHB,
            this.tsmiSaveHb,
            this.smAdd,
            this.tsbAddFilial,
            this.tsbImportHB,
            this.txtSearch,
            this.bSearch,
            this.bVisSearch,
            this.txtSearchCount,
            this.bPrew,
            this.bNext,
            this.smAddToSelect,
            this.bFilial,
            this.bFakultet,
            this.bKafedra,
            this.barSubItem2,
            this.bDestruct,
            this.bAddFacultet,
            this.bAddKafedra,
            this.bFilter,
            this.chkViewActualPodr,
            this.bbiShowID,
            this.bbiUsingOOP,
            this.bbiShowType,
            this.barEditItem1,
            this.barCheckItem1,
            this.chkKafNameWithFaculty});
            this.barManager1.MaxItemId = 48;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemComboBox1,
            this.repositoryItemSearchLookUpEdit1,
            this.repositoryItemTextEdit1,
            this.repositoryItemTextEdit2,
            this.repositoryItemTextEdit5,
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
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.smAdd, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbEdit, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.barSubItem2, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bFilter, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.chkKafNameWithFaculty, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsmiSaveHb, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bVisSearch, true),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiUsingOOP, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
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
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbImportHB, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.tsbAddFilial),
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddFacultet),
            new DevExpress.XtraBars.LinkPersistInfo(this.bAddKafedra),
            new DevExpress.XtraBars.LinkPersistInfo(this.smAddToSelect)});
            this.smAdd.Name = "smAdd";
            // 
            // tsbImportHB
            // 
            this.tsbImportHB.Caption = "Импортировать кафедры из DepNames.dat";
            this.tsbImportHB.Id = 13;
            this.tsbImportHB.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsbImportHB.Name = "tsbImportHB";
            this.tsbImportHB.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbImportHB_ItemClick);
            // 
            // tsbAddFilial
            // 
            this.tsbAddFilial.Caption = "вуз/филиал";
            this.tsbAddFilial.Id = 11;
            this.tsbAddFilial.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Podr1;
            this.tsbAddFilial.Name = "tsbAddFilial";
            this.tsbAddFilial.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbAddFilial_ItemClick);
            // 
            // bAddFacultet
            // 
            this.bAddFacultet.Caption = "факультет/институт/отдел";
            this.bAddFacultet.Id = 37;
            this.bAddFacultet.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Podr2;
            this.bAddFacultet.Name = "bAddFacultet";
            this.bAddFacultet.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddFacultet_ItemClick);
            // 
            // bAddKafedra
            // 
            this.bAddKafedra.Caption = "кафедру/ЦМК";
            this.bAddKafedra.Id = 38;
            this.bAddKafedra.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Podr3;
            this.bAddKafedra.Name = "bAddKafedra";
            this.bAddKafedra.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bAddKafedra_ItemClick);
            // 
            // smAddToSelect
            // 
            this.smAddToSelect.Caption = "для выбранного подразделения";
            this.smAddToSelect.Id = 31;
            this.smAddToSelect.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bFilial),
            new DevExpress.XtraBars.LinkPersistInfo(this.bFakultet),
            new DevExpress.XtraBars.LinkPersistInfo(this.bKafedra)});
            this.smAddToSelect.Name = "smAddToSelect";
            this.smAddToSelect.Popup += new System.EventHandler(this.smAddToSelect_Popup);
            // 
            // bFilial
            // 
            this.bFilial.Caption = "вуз/филиал";
            this.bFilial.Id = 32;
            this.bFilial.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Podr1;
            this.bFilial.Name = "bFilial";
            this.bFilial.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bFilial_ItemClick);
            // 
            // bFakultet
            // 
            this.bFakultet.Caption = "факультет/институт/отдел";
            this.bFakultet.Id = 33;
            this.bFakultet.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Podr2;
            this.bFakultet.Name = "bFakultet";
            this.bFakultet.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bFakultet_ItemClick);
            // 
            // bKafedra
            // 
            this.bKafedra.Caption = "кафедру/ЦМК";
            this.bKafedra.Id = 34;
            this.bKafedra.ImageOptions.Image = global::DRANOLOR.Properties.Resources.Podr3;
            this.bKafedra.Name = "bKafedra";
            this.bKafedra.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bKafedra_ItemClick);
            // 
            // tsbEdit
            // 
            this.tsbEdit.Caption = "Изменить";
            this.tsbEdit.Id = 1;
            this.tsbEdit.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            this.tsbEdit.Name = "tsbEdit";
            this.tsbEdit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbEdit_ItemClick);
            // 
            // barSubItem2
            // 
            this.barSubItem2.Caption = "Удаление";
            this.barSubItem2.Id = 35;
            this.barSubItem2.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.barSubItem2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bDestruct),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.tsbDel, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.barSubItem2.Name = "barSubItem2";
            // 
            // bDestruct
            // 
            this.bDestruct.Caption = "Расформировать выделенные";
            this.bDestruct.Id = 36;
            this.bDestruct.ImageOptions.Image = global::DRANOLOR.Properties.Resources.del_select;
            this.bDestruct.Name = "bDestruct";
            this.bDestruct.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bDestruct_ItemClick);
            // 
            // tsbDel
            // 
            this.tsbDel.Caption = "Удалить полностью";
            this.tsbDel.Id = 2;
            this.tsbDel.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsbDel.Name = "tsbDel";
            this.tsbDel.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.tsbDel_ItemClick);
            // 
            // bFilter
            // 
            this.bFilter.Caption = "Вид";
            this.bFilter.Id = 39;
            this.bFilter.ImageOptions.Image = global::DRANOLOR.Properties.Resources.grayR;
            this.bFilter.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.chkViewActualPodr, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiShowID, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiShowType)});
            this.bFilter.Name = "bFilter";
            // 
            // chkViewActualPodr
            // 
            this.chkViewActualPodr.Caption = "Показывать актуальные подразделения";
            this.chkViewActualPodr.CloseSubMenuOnClick = false;
            this.chkViewActualPodr.Id = 40;
            this.chkViewActualPodr.Name = "chkViewActualPodr";
            this.chkViewActualPodr.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.chkViewActualPodr_ItemClick);
            // 
            // bbiShowID
            // 
            this.bbiShowID.Caption = "Отобразить/Скрыть идентификаторы";
            this.bbiShowID.Description = "Идентификатор (Код) - уникальный код записи в базе данных. Используется для связы" +
    "вания данных";
            this.bbiShowID.Id = 42;
            this.bbiShowID.ImageOptions.Image = global::DRANOLOR.Properties.Resources.id_img;
            this.bbiShowID.Name = "bbiShowID";
            this.bbiShowID.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiShowID_ItemClick);
            // 
            // bbiShowType
            // 
            this.bbiShowType.Caption = "Отобразить/Скрыть тип подразделения";
            this.bbiShowType.Id = 44;
            this.bbiShowType.ImageOptions.Image = global::DRANOLOR.Properties.Resources.control_equalizer_blue;
            this.bbiShowType.Name = "bbiShowType";
            this.bbiShowType.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiShowType_ItemClick);
            // 
            // chkKafNameWithFaculty
            // 
            this.chkKafNameWithFaculty.Caption = "Названия кафедр с факультетом";
            this.chkKafNameWithFaculty.CaptionAlignment = DevExpress.Utils.HorzAlignment.Far;
            this.chkKafNameWithFaculty.Edit = this.repositoryItemCheckEdit2;
            this.chkKafNameWithFaculty.EditValue = "False";
            this.chkKafNameWithFaculty.EditWidth = 20;
            this.chkKafNameWithFaculty.Id = 47;
            this.chkKafNameWithFaculty.Name = "chkKafNameWithFaculty";
            ToolTipItem toolTipItem1 = new ToolTipItem();
            toolTipItem1.Text = "При работе с планами отображать названия кафедр с аббревиатурой факультета";
            superToolTip1.Items.Add(toolTipItem1);
            this.chkKafNameWithFaculty.SuperTip = superToolTip1;
            // 
            // repositoryItemCheckEdit2
            // 
            this.repositoryItemCheckEdit2.AutoHeight = false;
            this.repositoryItemCheckEdit2.Name = "repositoryItemCheckEdit2";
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
            // bbiUsingOOP
            // 
            this.bbiUsingOOP.Caption = "Отчет о реализуемых ОП";
            this.bbiUsingOOP.Id = 43;
            this.bbiUsingOOP.ImageOptions.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.bbiUsingOOP.Name = "bbiUsingOOP";
            this.bbiUsingOOP.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiUsingOOP_ItemClick);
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
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(1149, 62);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 513);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(1149, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 62);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 451);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(1149, 62);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 451);
            // 
            // tsmiImportHB
            // 
            this.tsmiImportHB.Caption = "Импортировать справочник из локальной базы";
            this.tsmiImportHB.Id = 7;
            this.tsmiImportHB.ImageOptions.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsmiImportHB.Name = "tsmiImportHB";
            // 
            // barEditItem1
            // 
            this.barEditItem1.Caption = "barEditItem1";
            this.barEditItem1.Edit = this.repositoryItemCheckEdit1;
            this.barEditItem1.Id = 45;
            this.barEditItem1.Name = "barEditItem1";
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Style15;
            this.repositoryItemCheckEdit1.ImageOptions.ImageChecked = global::DRANOLOR.Properties.Resources.show_table_row;
            this.repositoryItemCheckEdit1.ImageOptions.ImageUnchecked = global::DRANOLOR.Properties.Resources.hide_table_row;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // barCheckItem1
            // 
            this.barCheckItem1.Caption = "barCheckItem1";
            this.barCheckItem1.Id = 46;
            this.barCheckItem1.Name = "barCheckItem1";
            // 
            // repositoryItemComboBox1
            // 
            this.repositoryItemComboBox1.AutoHeight = false;
            this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
            // 
            // repositoryItemSearchLookUpEdit1
            // 
            this.repositoryItemSearchLookUpEdit1.AutoHeight = false;
            this.repositoryItemSearchLookUpEdit1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemSearchLookUpEdit1.Name = "repositoryItemSearchLookUpEdit1";
            this.repositoryItemSearchLookUpEdit1.PopupView = this.repositoryItemSearchLookUpEdit1View;
            // 
            // repositoryItemSearchLookUpEdit1View
            // 
            this.repositoryItemSearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.repositoryItemSearchLookUpEdit1View.Name = "repositoryItemSearchLookUpEdit1View";
            this.repositoryItemSearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.repositoryItemSearchLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // repositoryItemTextEdit2
            // 
            this.repositoryItemTextEdit2.AutoHeight = false;
            this.repositoryItemTextEdit2.Name = "repositoryItemTextEdit2";
            // 
            // repositoryItemTextEdit5
            // 
            this.repositoryItemTextEdit5.AutoHeight = false;
            this.repositoryItemTextEdit5.Name = "repositoryItemTextEdit5";
            // 
            // repositoryItemTextEdit3
            // 
            this.repositoryItemTextEdit3.Name = "repositoryItemTextEdit3";
            // 
            // repositoryItemTextEdit4
            // 
            this.repositoryItemTextEdit4.Name = "repositoryItemTextEdit4";
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.chkShowPlans);
            this.panel1.Controls.Add(this.labelControl2);
            this.panel1.Controls.Add(this.editLevel);
            this.panel1.Controls.Add(this.bUnselAll);
            this.panel1.Controls.Add(this.bSelAll);
            this.panel1.Controls.Add(this.labelControl5);
            this.panel1.Controls.Add(this.chkGrKaf);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.chkGrFac);
            this.panel1.Controls.Add(this.bGetReport);
            this.panel1.Controls.Add(this.pYear);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 62);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1149, 88);
            this.panel1.TabIndex = 6;
            this.panel1.Visible = false;
            // 
            // chkShowPlans
            // 
            this.chkShowPlans.AutoSize = true;
            this.chkShowPlans.Font = new System.Drawing.Font("Tahoma", 9F);
            this.chkShowPlans.Location = new System.Drawing.Point(5, 62);
            this.chkShowPlans.Name = "chkShowPlans";
            this.chkShowPlans.Size = new System.Drawing.Size(165, 18);
            this.chkShowPlans.TabIndex = 296;
            this.chkShowPlans.Text = "Вывести учебные планы";
            this.chkShowPlans.UseVisualStyleBackColor = true;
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
            this.labelControl2.Location = new System.Drawing.Point(210, 31);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(73, 21);
            this.labelControl2.TabIndex = 295;
            this.labelControl2.Text = "Уровень";
            // 
            // editLevel
            // 
            this.editLevel.EditValue = "";
            this.editLevel.Location = new System.Drawing.Point(287, 31);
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
            this.editLevel.Size = new System.Drawing.Size(492, 20);
            this.editLevel.TabIndex = 294;
            // 
            // bUnselAll
            // 
            this.bUnselAll.BackgroundImage = global::DRANOLOR.Properties.Resources.hide;
            this.bUnselAll.FlatAppearance.BorderSize = 0;
            this.bUnselAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.bUnselAll.Location = new System.Drawing.Point(23, 8);
            this.bUnselAll.Name = "bUnselAll";
            this.bUnselAll.Size = new System.Drawing.Size(16, 16);
            this.bUnselAll.TabIndex = 293;
            this.toolTip1.SetToolTip(this.bUnselAll, "Снять все (с Shift - все кафедры)");
            this.bUnselAll.UseVisualStyleBackColor = true;
            this.bUnselAll.Click += new System.EventHandler(this.bUnselAll_Click);
            // 
            // bSelAll
            // 
            this.bSelAll.BackgroundImage = global::DRANOLOR.Properties.Resources.show;
            this.bSelAll.FlatAppearance.BorderSize = 0;
            this.bSelAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.bSelAll.Location = new System.Drawing.Point(5, 8);
            this.bSelAll.Name = "bSelAll";
            this.bSelAll.Size = new System.Drawing.Size(16, 16);
            this.bSelAll.TabIndex = 292;
            this.toolTip1.SetToolTip(this.bSelAll, "Отметить все (с Shift - все кафедры)");
            this.bSelAll.UseVisualStyleBackColor = true;
            this.bSelAll.Click += new System.EventHandler(this.bSelAll_Click);
            // 
            // labelControl5
            // 
            this.labelControl5.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl5.Appearance.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.labelControl5.Appearance.Options.UseFont = true;
            this.labelControl5.Appearance.Options.UseForeColor = true;
            this.labelControl5.Appearance.Options.UseTextOptions = true;
            this.labelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl5.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.labelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl5.Location = new System.Drawing.Point(3, 6);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(776, 21);
            this.labelControl5.TabIndex = 291;
            this.labelControl5.Text = "Выберите подразделения, для которых нужно вывести отчет о реализуемых ОП";
            // 
            // chkGrKaf
            // 
            this.chkGrKaf.AutoSize = true;
            this.chkGrKaf.Checked = true;
            this.chkGrKaf.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkGrKaf.Font = new System.Drawing.Font("Tahoma", 9F);
            this.chkGrKaf.Location = new System.Drawing.Point(492, 63);
            this.chkGrKaf.Name = "chkGrKaf";
            this.chkGrKaf.Size = new System.Drawing.Size(84, 18);
            this.chkGrKaf.TabIndex = 290;
            this.chkGrKaf.Text = "Кафедрам";
            this.chkGrKaf.UseVisualStyleBackColor = true;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Tahoma", 9F);
            this.label1.Location = new System.Drawing.Point(207, 63);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(103, 14);
            this.label1.TabIndex = 289;
            this.label1.Text = "Группировать по";
            // 
            // chkGrFac
            // 
            this.chkGrFac.AutoSize = true;
            this.chkGrFac.Checked = true;
            this.chkGrFac.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkGrFac.Font = new System.Drawing.Font("Tahoma", 9F);
            this.chkGrFac.Location = new System.Drawing.Point(316, 62);
            this.chkGrFac.Name = "chkGrFac";
            this.chkGrFac.Size = new System.Drawing.Size(170, 18);
            this.chkGrFac.TabIndex = 288;
            this.chkGrFac.Text = "Факультетам/институтам";
            this.chkGrFac.UseVisualStyleBackColor = true;
            // 
            // bGetReport
            // 
            this.bGetReport.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.bGetReport.Location = new System.Drawing.Point(637, 58);
            this.bGetReport.Name = "bGetReport";
            this.bGetReport.Size = new System.Drawing.Size(142, 24);
            this.bGetReport.TabIndex = 287;
            this.bGetReport.Text = "Сформировать отчет";
            this.bGetReport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.bGetReport.UseVisualStyleBackColor = true;
            this.bGetReport.Click += new System.EventHandler(this.bGetReport_Click);
            // 
            // pYear
            // 
            this.pYear.Controls.Add(this.labelControl1);
            this.pYear.Controls.Add(this.SpinEdit1);
            this.pYear.Controls.Add(this.txtUchYearEdit);
            this.pYear.Location = new System.Drawing.Point(3, 30);
            this.pYear.Name = "pYear";
            this.pYear.Size = new System.Drawing.Size(201, 24);
            this.pYear.TabIndex = 280;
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
            this.labelControl1.Location = new System.Drawing.Point(0, 1);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(90, 21);
            this.labelControl1.TabIndex = 282;
            this.labelControl1.Text = "Учебный год";
            // 
            // SpinEdit1
            // 
            this.SpinEdit1.EditValue = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.SpinEdit1.Location = new System.Drawing.Point(179, 1);
            this.SpinEdit1.Name = "SpinEdit1";
            this.SpinEdit1.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.SpinEdit1.Properties.IsFloatValue = false;
            this.SpinEdit1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None;
            this.SpinEdit1.Properties.MaxValue = new decimal(new int[] {
            100,
            0,
            0,
            0});
            this.SpinEdit1.Properties.MinValue = new decimal(new int[] {
            50,
            0,
            0,
            -2147483648});
            this.SpinEdit1.Size = new System.Drawing.Size(18, 20);
            this.SpinEdit1.TabIndex = 1;
            this.SpinEdit1.EditValueChanging += new DevExpress.XtraEditors.Controls.ChangingEventHandler(this.SpinEdit1_EditValueChanging);
            // 
            // txtUchYearEdit
            // 
            this.txtUchYearEdit.EditValue = "";
            this.txtUchYearEdit.Location = new System.Drawing.Point(96, 1);
            this.txtUchYearEdit.Name = "txtUchYearEdit";
            this.txtUchYearEdit.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.txtUchYearEdit.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.txtUchYearEdit.Properties.Appearance.Options.UseBackColor = true;
            this.txtUchYearEdit.Properties.Appearance.Options.UseFont = true;
            this.txtUchYearEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.txtUchYearEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.txtUchYearEdit.Properties.AutoHeight = false;
            this.txtUchYearEdit.Properties.Mask.EditMask = "([12][0-9][0-9][0-9])-([12][0-9][0-9][0-9])";
            this.txtUchYearEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.txtUchYearEdit.Properties.MaxLength = 9;
            this.txtUchYearEdit.Size = new System.Drawing.Size(84, 20);
            this.txtUchYearEdit.TabIndex = 271;
            this.txtUchYearEdit.EditValueChanged += new System.EventHandler(this.txtUchYearEdit_EditValueChanged);
            // 
            // ucPodr
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tList);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.MinimumSize = new System.Drawing.Size(782, 200);
            this.Name = "ucPodr";
            this.Size = new System.Drawing.Size(1149, 513);
            this.VisibleChanged += new System.EventHandler(this.ucPodrTree_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.tList)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.imageCollection1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSearchLookUpEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemSearchLookUpEdit1View)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemTextEdit4)).EndInit();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editLevel.Properties)).EndInit();
            this.pYear.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SpinEdit1.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtUchYearEdit.Properties)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private DevExpress.XtraTreeList.TreeList tList;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem tsbEdit;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarButtonItem tsbDel;
        private DevExpress.XtraBars.BarButtonItem tsmiImportHB;
        private DevExpress.XtraBars.BarButtonItem tsmiSaveHb;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraBars.BarSubItem smAdd;
        private DevExpress.XtraBars.BarButtonItem tsbAddFilial;
        private DevExpress.XtraBars.BarButtonItem tsbImportHB;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit2;
        private DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit repositoryItemSearchLookUpEdit1;
        private DevExpress.XtraGrid.Views.Grid.GridView repositoryItemSearchLookUpEdit1View;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit1;
        private DevExpress.XtraBars.BarEditItem txtSearch;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit5;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit3;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit repositoryItemTextEdit4;
        private DevExpress.XtraBars.BarButtonItem bSearch;
        private DevExpress.XtraBars.BarButtonItem bVisSearch;
        private DevExpress.XtraBars.Bar barSearch;
        private DevExpress.XtraBars.BarStaticItem txtSearchCount;
        private DevExpress.XtraBars.BarButtonItem bPrew;
        private DevExpress.XtraBars.BarButtonItem bNext;
        private DevExpress.XtraBars.BarSubItem smAddToSelect;
        private DevExpress.XtraBars.BarButtonItem bFilial;
        private DevExpress.XtraBars.BarButtonItem bFakultet;
        private DevExpress.XtraBars.BarButtonItem bKafedra;
        private DevExpress.XtraBars.BarSubItem barSubItem2;
        private DevExpress.XtraBars.BarButtonItem bDestruct;
        private DevExpress.XtraBars.BarButtonItem bAddFacultet;
        private DevExpress.XtraBars.BarButtonItem bAddKafedra;
        private DevExpress.XtraBars.BarSubItem bFilter;
        private DevExpress.XtraBars.BarCheckItem chkViewActualPodr;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn3;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clID;
        private DevExpress.XtraBars.BarButtonItem bbiShowID;
        private System.Windows.Forms.Label label1;
        internal LabelControl labelControl1;
        private CheckBox chkGrKaf;
        private CheckBox chkGrFac;
        private DevExpress.XtraBars.BarButtonItem bbiUsingOOP;
        internal LabelControl labelControl5;
        private System.Windows.Forms.ToolTip toolTip1;
        private DevExpress.Utils.ImageCollection imageCollection1;
        private Button bSelAll;
        private Button bUnselAll;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clType;
        private DevExpress.XtraBars.BarButtonItem bbiShowType;
        internal LabelControl labelControl2;
        private CheckedComboBoxEdit editLevel;
        private CheckBox chkShowPlans;
        private DevExpress.XtraBars.BarEditItem barEditItem1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        private DevExpress.XtraBars.BarEditItem chkKafNameWithFaculty;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit2;
        private DevExpress.XtraBars.BarCheckItem barCheckItem1;
    }
}
