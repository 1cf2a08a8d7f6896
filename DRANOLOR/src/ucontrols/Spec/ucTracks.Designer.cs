namespace DRANOLOR.ucontrols.Spec
{
    partial class ucTracks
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
            this.gcDS = new DevExpress.XtraGrid.GridControl();
            this.gvDS = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clSpecCode = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clSpecName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clSpecType = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clWorkSphere = new DevExpress.XtraGrid.Columns.GridColumn();
            barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            bar1 = new DevExpress.XtraBars.Bar();
            this.bbiAdd = new DevExpress.XtraBars.BarButtonItem();
            this.bbiEdit = new DevExpress.XtraBars.BarButtonItem();
            this.subSetParent = new DevExpress.XtraBars.BarSubItem();
            this.bbiSetOOPtoSelected = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSetKafToSelected = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDelete = new DevExpress.XtraBars.BarButtonItem();
            this.bbiSave = new DevExpress.XtraBars.BarButtonItem();
            barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.clKaf = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clJobs = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clFunc = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clKnow = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clMoney = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clCareere = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clNIR = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clStud = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clLeader = new DevExpress.XtraGrid.Columns.GridColumn();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.standaloneBarDockControl1 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.standaloneBarDockControl2 = new DevExpress.XtraBars.StandaloneBarDockControl();
            this.gcFilter = new DevExpress.XtraGrid.GridControl();
            this.gvFilter = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.gridBand1 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clId = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand2 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clEduForm = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand7 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand3 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clSrokYears = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand4 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clSrokMonth = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand9 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand5 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clMinYear = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand6 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clMaxYear = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            bar2 = new DevExpress.XtraBars.Bar();
            this.bbiAddFilter = new DevExpress.XtraBars.BarButtonItem();
            this.bbiEditFilter = new DevExpress.XtraBars.BarButtonItem();
            this.bbiDeleteFilter = new DevExpress.XtraBars.BarButtonItem();
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcFilter)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvFilter)).BeginInit();
            this.SuspendLayout();
            // 
            // gcDS
            // 
            this.gcDS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcDS.Location = new System.Drawing.Point(0, 31);
            this.gcDS.MainView = this.gvDS;
            this.gcDS.Name = "gcDS";
            this.gcDS.Size = new System.Drawing.Size(987, 436);
            this.gcDS.TabIndex = 37;
            this.gcDS.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvDS});
            // 
            // gvDS
            // 
            this.gvDS.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvDS.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvDS.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clName,
            this.clSpecCode,
            this.clSpecName,
            this.clSpecType,
            this.clWorkSphere,
            this.clKaf,
            this.clJobs,
            this.clFunc,
            this.clKnow,
            this.clMoney,
            this.clCareere,
            this.clNIR,
            this.clStud,
            this.clLeader});
            this.gvDS.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.gvDS.GridControl = this.gcDS;
            this.gvDS.Name = "gvDS";
            this.gvDS.NewItemRowText = "Нажмите сюда, чтобы добавить новую запись";
            this.gvDS.OptionsBehavior.SummariesIgnoreNullValues = true;
            this.gvDS.OptionsNavigation.AutoFocusNewRow = true;
            this.gvDS.OptionsSelection.MultiSelect = true;
            this.gvDS.OptionsView.ColumnAutoWidth = false;
            this.gvDS.OptionsView.EnableAppearanceEvenRow = true;
            this.gvDS.OptionsView.EnableAppearanceOddRow = true;
            this.gvDS.OptionsView.RowAutoHeight = true;
            this.gvDS.OptionsView.ShowAutoFilterRow = true;
            this.gvDS.OptionsView.ShowDetailButtons = false;
            this.gvDS.OptionsView.ShowFooter = true;
            this.gvDS.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gvDS_FocusedRowChanged);
            this.gvDS.ValidateRow += new DevExpress.XtraGrid.Views.Base.ValidateRowEventHandler(this.gvDS_ValidateRow);
            this.gvDS.DoubleClick += new System.EventHandler(this.gvDS_DoubleClick);
            // 
            // clName
            // 
            this.clName.AppearanceHeader.Options.UseTextOptions = true;
            this.clName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clName.Caption = "Наименование";
            this.clName.FieldName = "Наименование";
            this.clName.Name = "clName";
            this.clName.Summary.AddRange(new DevExpress.XtraGrid.GridSummaryItem[] {
            new DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Count)});
            this.clName.Visible = true;
            this.clName.VisibleIndex = 0;
            this.clName.Width = 200;
            // 
            // clSpecCode
            // 
            this.clSpecCode.AppearanceCell.Options.UseTextOptions = true;
            this.clSpecCode.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clSpecCode.AppearanceHeader.Options.UseTextOptions = true;
            this.clSpecCode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clSpecCode.Caption = "ОП";
            this.clSpecCode.FieldName = "КодООП";
            this.clSpecCode.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clSpecCode.Name = "clSpecCode";
            this.clSpecCode.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.clSpecCode.Visible = true;
            this.clSpecCode.VisibleIndex = 1;
            this.clSpecCode.Width = 80;
            // 
            // clSpecName
            // 
            this.clSpecName.AppearanceHeader.Options.UseTextOptions = true;
            this.clSpecName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clSpecName.Caption = "Название ОП";
            this.clSpecName.FieldName = "OOPName";
            this.clSpecName.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clSpecName.Name = "clSpecName";
            this.clSpecName.OptionsColumn.AllowEdit = false;
            this.clSpecName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.clSpecName.Visible = true;
            this.clSpecName.VisibleIndex = 2;
            this.clSpecName.Width = 250;
            // 
            // clSpecType
            // 
            this.clSpecType.AppearanceCell.Options.UseTextOptions = true;
            this.clSpecType.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clSpecType.AppearanceHeader.Options.UseTextOptions = true;
            this.clSpecType.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clSpecType.Caption = "Тип";
            this.clSpecType.FieldName = "OOPType";
            this.clSpecType.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clSpecType.Name = "clSpecType";
            this.clSpecType.OptionsColumn.AllowEdit = false;
            this.clSpecType.Visible = true;
            this.clSpecType.VisibleIndex = 3;
            this.clSpecType.Width = 65;
            // 
            // clWorkSphere
            // 
            this.clWorkSphere.AppearanceHeader.Options.UseTextOptions = true;
            this.clWorkSphere.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clWorkSphere.Caption = "Сферы деятельности";
            this.clWorkSphere.FieldName = "СферыДеятельности";
            this.clWorkSphere.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clWorkSphere.Name = "clWorkSphere";
            this.clWorkSphere.OptionsColumn.AllowEdit = false;
            this.clWorkSphere.Visible = true;
            this.clWorkSphere.VisibleIndex = 5;
            this.clWorkSphere.Width = 300;
            // 
            // barManager1
            // 
            barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            bar1,
            bar2});
            barManager1.DockControls.Add(barDockControlTop);
            barManager1.DockControls.Add(barDockControlBottom);
            barManager1.DockControls.Add(barDockControlLeft);
            barManager1.DockControls.Add(barDockControlRight);
            barManager1.DockControls.Add(this.standaloneBarDockControl1);
            barManager1.DockControls.Add(this.standaloneBarDockControl2);
            barManager1.Form = this;
            barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bbiAdd,
            this.bbiEdit,
            this.bbiDelete,
            this.bbiSetOOPtoSelected,
            this.bbiSave,
            this.subSetParent,
            this.bbiSetKafToSelected,
            this.bbiAddFilter,
            this.bbiEditFilter,
            this.bbiDeleteFilter});
            barManager1.MaxItemId = 10;
            // 
            // bar1
            // 
            bar1.BarName = "Сервис";
            bar1.DockCol = 0;
            bar1.DockRow = 0;
            bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, this.bbiAdd, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, this.bbiEdit, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, this.subSetParent, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, this.bbiDelete, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, this.bbiSave, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu)});
            bar1.OptionsBar.AllowQuickCustomization = false;
            bar1.OptionsBar.DrawDragBorder = false;
            bar1.OptionsBar.UseWholeRow = true;
            bar1.StandaloneBarDockControl = this.standaloneBarDockControl1;
            bar1.Text = "Сервис";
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
            // subSetParent
            // 
            this.subSetParent.Caption = "Закрепить выбранные за ...";
            this.subSetParent.Id = 5;
            this.subSetParent.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add_child;
            this.subSetParent.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, this.bbiSetOOPtoSelected, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiSetKafToSelected)});
            this.subSetParent.Name = "subSetParent";
            // 
            // bbiSetOOPtoSelected
            // 
            this.bbiSetOOPtoSelected.Caption = "образовательной программой";
            this.bbiSetOOPtoSelected.Id = 3;
            this.bbiSetOOPtoSelected.Name = "bbiSetOOPtoSelected";
            this.bbiSetOOPtoSelected.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSetOOPtoSelected_ItemClick);
            // 
            // bbiSetKafToSelected
            // 
            this.bbiSetKafToSelected.Caption = "кафедрой";
            this.bbiSetKafToSelected.Id = 6;
            this.bbiSetKafToSelected.Name = "bbiSetKafToSelected";
            this.bbiSetKafToSelected.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiSetKafToSelected_ItemClick);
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
            // barDockControlTop
            // 
            barDockControlTop.CausesValidation = false;
            barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            barDockControlTop.Location = new System.Drawing.Point(0, 0);
            barDockControlTop.Manager = barManager1;
            barDockControlTop.Size = new System.Drawing.Size(987, 0);
            // 
            // barDockControlBottom
            // 
            barDockControlBottom.CausesValidation = false;
            barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            barDockControlBottom.Location = new System.Drawing.Point(0, 538);
            barDockControlBottom.Manager = barManager1;
            barDockControlBottom.Size = new System.Drawing.Size(987, 0);
            // 
            // barDockControlLeft
            // 
            barDockControlLeft.CausesValidation = false;
            barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            barDockControlLeft.Location = new System.Drawing.Point(0, 0);
            barDockControlLeft.Manager = barManager1;
            barDockControlLeft.Size = new System.Drawing.Size(0, 538);
            // 
            // barDockControlRight
            // 
            barDockControlRight.CausesValidation = false;
            barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            barDockControlRight.Location = new System.Drawing.Point(987, 0);
            barDockControlRight.Manager = barManager1;
            barDockControlRight.Size = new System.Drawing.Size(0, 538);
            // 
            // clKaf
            // 
            this.clKaf.AppearanceHeader.Options.UseTextOptions = true;
            this.clKaf.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clKaf.Caption = "Кафедра";
            this.clKaf.FieldName = "КодКафедры";
            this.clKaf.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clKaf.Name = "clKaf";
            this.clKaf.Visible = true;
            this.clKaf.VisibleIndex = 4;
            this.clKaf.Width = 200;
            // 
            // clJobs
            // 
            this.clJobs.AppearanceHeader.Options.UseTextOptions = true;
            this.clJobs.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clJobs.Caption = "Должности";
            this.clJobs.FieldName = "Должности";
            this.clJobs.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clJobs.Name = "clJobs";
            this.clJobs.OptionsColumn.AllowEdit = false;
            this.clJobs.Visible = true;
            this.clJobs.VisibleIndex = 6;
            this.clJobs.Width = 300;
            // 
            // clFunc
            // 
            this.clFunc.AppearanceHeader.Options.UseTextOptions = true;
            this.clFunc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clFunc.Caption = "Функции";
            this.clFunc.FieldName = "Функции";
            this.clFunc.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clFunc.Name = "clFunc";
            this.clFunc.OptionsColumn.AllowEdit = false;
            this.clFunc.Visible = true;
            this.clFunc.VisibleIndex = 7;
            this.clFunc.Width = 300;
            // 
            // clKnow
            // 
            this.clKnow.AppearanceHeader.Options.UseTextOptions = true;
            this.clKnow.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clKnow.Caption = "Знания";
            this.clKnow.FieldName = "Знания";
            this.clKnow.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clKnow.Name = "clKnow";
            this.clKnow.OptionsColumn.AllowEdit = false;
            this.clKnow.Visible = true;
            this.clKnow.VisibleIndex = 8;
            this.clKnow.Width = 300;
            // 
            // clMoney
            // 
            this.clMoney.AppearanceHeader.Options.UseTextOptions = true;
            this.clMoney.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clMoney.Caption = "Зарплата";
            this.clMoney.FieldName = "Зарплата";
            this.clMoney.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clMoney.Name = "clMoney";
            this.clMoney.OptionsColumn.AllowEdit = false;
            this.clMoney.Visible = true;
            this.clMoney.VisibleIndex = 9;
            this.clMoney.Width = 300;
            // 
            // clCareere
            // 
            this.clCareere.AppearanceHeader.Options.UseTextOptions = true;
            this.clCareere.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clCareere.Caption = "Карьера";
            this.clCareere.FieldName = "Карьера";
            this.clCareere.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clCareere.Name = "clCareere";
            this.clCareere.OptionsColumn.AllowEdit = false;
            this.clCareere.Visible = true;
            this.clCareere.VisibleIndex = 10;
            this.clCareere.Width = 300;
            // 
            // clNIR
            // 
            this.clNIR.AppearanceHeader.Options.UseTextOptions = true;
            this.clNIR.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clNIR.Caption = "Науч. исследования";
            this.clNIR.FieldName = "НИР";
            this.clNIR.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText;
            this.clNIR.Name = "clNIR";
            this.clNIR.OptionsColumn.AllowEdit = false;
            this.clNIR.Visible = true;
            this.clNIR.VisibleIndex = 11;
            this.clNIR.Width = 300;
            // 
            // clStud
            // 
            this.clStud.AppearanceCell.Options.UseTextOptions = true;
            this.clStud.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clStud.AppearanceHeader.Options.UseTextOptions = true;
            this.clStud.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clStud.Caption = "Студ.";
            this.clStud.FieldName = "МаксСтудентов";
            this.clStud.Name = "clStud";
            this.clStud.OptionsColumn.AllowEdit = false;
            this.clStud.Visible = true;
            this.clStud.VisibleIndex = 12;
            this.clStud.Width = 60;
            // 
            // clLeader
            // 
            this.clLeader.Caption = "Руководитель";
            this.clLeader.FieldName = "КодДолжЛица";
            this.clLeader.Name = "clLeader";
            this.clLeader.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains;
            this.clLeader.Visible = true;
            this.clLeader.VisibleIndex = 13;
            this.clLeader.Width = 150;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.gcDS);
            this.splitContainer1.Panel1.Controls.Add(this.standaloneBarDockControl1);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.gcFilter);
            this.splitContainer1.Panel2.Controls.Add(this.standaloneBarDockControl2);
            this.splitContainer1.Size = new System.Drawing.Size(987, 538);
            this.splitContainer1.SplitterDistance = 467;
            this.splitContainer1.TabIndex = 42;
            // 
            // standaloneBarDockControl1
            // 
            this.standaloneBarDockControl1.AutoSize = true;
            this.standaloneBarDockControl1.CausesValidation = false;
            this.standaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.standaloneBarDockControl1.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl1.Manager = barManager1;
            this.standaloneBarDockControl1.Name = "standaloneBarDockControl1";
            this.standaloneBarDockControl1.Size = new System.Drawing.Size(987, 31);
            this.standaloneBarDockControl1.Text = "standaloneBarDockControl1";
            // 
            // standaloneBarDockControl2
            // 
            this.standaloneBarDockControl2.AutoSize = true;
            this.standaloneBarDockControl2.CausesValidation = false;
            this.standaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Left;
            this.standaloneBarDockControl2.IsVertical = true;
            this.standaloneBarDockControl2.Location = new System.Drawing.Point(0, 0);
            this.standaloneBarDockControl2.Manager = barManager1;
            this.standaloneBarDockControl2.Name = "standaloneBarDockControl2";
            this.standaloneBarDockControl2.Size = new System.Drawing.Size(35, 67);
            this.standaloneBarDockControl2.Text = "standaloneBarDockControl2";
            // 
            // gcFilter
            // 
            this.gcFilter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcFilter.Location = new System.Drawing.Point(35, 0);
            this.gcFilter.MainView = this.gvFilter;
            this.gcFilter.Name = "gcFilter";
            this.gcFilter.Size = new System.Drawing.Size(952, 67);
            this.gcFilter.TabIndex = 58;
            this.gcFilter.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvFilter});
            // 
            // gvFilter
            // 
            this.gvFilter.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvFilter.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvFilter.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand1,
            this.gridBand2,
            this.gridBand7,
            this.gridBand9});
            this.gvFilter.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.clId,
            this.clEduForm,
            this.clSrokYears,
            this.clSrokMonth,
            this.clMinYear,
            this.clMaxYear});
            this.gvFilter.GridControl = this.gcFilter;
            this.gvFilter.Name = "gvFilter";
            this.gvFilter.NewItemRowText = "Добавьте новую запись, начиная с формы обучения";
            this.gvFilter.OptionsBehavior.Editable = false;
            this.gvFilter.OptionsSelection.MultiSelect = true;
            this.gvFilter.OptionsView.ShowColumnHeaders = false;
            this.gvFilter.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvFilter.OptionsView.ShowGroupPanel = false;
            this.gvFilter.OptionsView.ShowIndicator = false;
            // 
            // gridBand1
            // 
            this.gridBand1.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand1.Caption = "Id";
            this.gridBand1.Columns.Add(this.clId);
            this.gridBand1.Name = "gridBand1";
            this.gridBand1.Visible = false;
            this.gridBand1.VisibleIndex = -1;
            this.gridBand1.Width = 75;
            // 
            // clId
            // 
            this.clId.Caption = "Id";
            this.clId.Name = "clId";
            // 
            // gridBand2
            // 
            this.gridBand2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand2.Caption = "Форма обучения";
            this.gridBand2.Columns.Add(this.clEduForm);
            this.gridBand2.Name = "gridBand2";
            this.gridBand2.VisibleIndex = 0;
            this.gridBand2.Width = 75;
            // 
            // clEduForm
            // 
            this.clEduForm.Caption = "Форма обучения";
            this.clEduForm.FieldName = "FormId";
            this.clEduForm.Name = "clEduForm";
            this.clEduForm.Visible = true;
            // 
            // gridBand7
            // 
            this.gridBand7.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand7.Caption = "Срок обучения";
            this.gridBand7.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand3,
            this.gridBand4});
            this.gridBand7.Name = "gridBand7";
            this.gridBand7.VisibleIndex = 1;
            this.gridBand7.Width = 150;
            // 
            // gridBand3
            // 
            this.gridBand3.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand3.Caption = "лет";
            this.gridBand3.Columns.Add(this.clSrokYears);
            this.gridBand3.Name = "gridBand3";
            this.gridBand3.VisibleIndex = 0;
            this.gridBand3.Width = 75;
            // 
            // clSrokYears
            // 
            this.clSrokYears.Caption = "лет";
            this.clSrokYears.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clSrokYears.FieldName = "SrokYears";
            this.clSrokYears.Name = "clSrokYears";
            this.clSrokYears.Visible = true;
            // 
            // gridBand4
            // 
            this.gridBand4.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand4.Caption = "месяцев";
            this.gridBand4.Columns.Add(this.clSrokMonth);
            this.gridBand4.Name = "gridBand4";
            this.gridBand4.VisibleIndex = 1;
            this.gridBand4.Width = 75;
            // 
            // clSrokMonth
            // 
            this.clSrokMonth.Caption = "месяцев";
            this.clSrokMonth.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clSrokMonth.FieldName = "SrokMonth";
            this.clSrokMonth.Name = "clSrokMonth";
            this.clSrokMonth.Visible = true;
            // 
            // gridBand9
            // 
            this.gridBand9.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand9.Caption = "Год набора";
            this.gridBand9.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand5,
            this.gridBand6});
            this.gridBand9.Name = "gridBand9";
            this.gridBand9.VisibleIndex = 2;
            this.gridBand9.Width = 150;
            // 
            // gridBand5
            // 
            this.gridBand5.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand5.Caption = "мин.";
            this.gridBand5.Columns.Add(this.clMinYear);
            this.gridBand5.Name = "gridBand5";
            this.gridBand5.VisibleIndex = 0;
            this.gridBand5.Width = 75;
            // 
            // clMinYear
            // 
            this.clMinYear.Caption = "Мин.год";
            this.clMinYear.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clMinYear.FieldName = "MinYear";
            this.clMinYear.Name = "clMinYear";
            this.clMinYear.Visible = true;
            // 
            // gridBand6
            // 
            this.gridBand6.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand6.Caption = "макс.";
            this.gridBand6.Columns.Add(this.clMaxYear);
            this.gridBand6.Name = "gridBand6";
            this.gridBand6.VisibleIndex = 1;
            this.gridBand6.Width = 75;
            // 
            // clMaxYear
            // 
            this.clMaxYear.Caption = "Макс.год";
            this.clMaxYear.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clMaxYear.FieldName = "MaxYear";
            this.clMaxYear.Name = "clMaxYear";
            this.clMaxYear.Visible = true;
            // 
            // bar2
            // 
            bar2.BarName = "Пользовательская 3";
            bar2.DockCol = 0;
            bar2.DockRow = 0;
            bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone;
            bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiAddFilter),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiEditFilter),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiDeleteFilter)});
            bar2.OptionsBar.DrawBorder = false;
            bar2.OptionsBar.RotateWhenVertical = false;
            bar2.OptionsBar.UseWholeRow = true;
            bar2.StandaloneBarDockControl = this.standaloneBarDockControl2;
            bar2.Text = "Пользовательская 3";
            // 
            // bbiAddFilter
            // 
            this.bbiAddFilter.Caption = "Добавить правило";
            this.bbiAddFilter.Id = 7;
            this.bbiAddFilter.ImageOptions.Image = global::DRANOLOR.Properties.Resources.add;
            this.bbiAddFilter.Name = "bbiAddFilter";
            this.bbiAddFilter.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAddFilter_ItemClick);
            // 
            // bbiEditFilter
            // 
            this.bbiEditFilter.Caption = "Изменить правило";
            this.bbiEditFilter.Id = 8;
            this.bbiEditFilter.ImageOptions.Image = global::DRANOLOR.Properties.Resources.edit;
            this.bbiEditFilter.Name = "bbiEditFilter";
            this.bbiEditFilter.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiEditFilter_ItemClick);
            // 
            // bbiDeleteFilter
            // 
            this.bbiDeleteFilter.Caption = "Удалить правило";
            this.bbiDeleteFilter.Id = 9;
            this.bbiDeleteFilter.ImageOptions.Image = global::DRANOLOR.Properties.Resources.delete;
            this.bbiDeleteFilter.Name = "bbiDeleteFilter";
            this.bbiDeleteFilter.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiDeleteFilter_ItemClick);
            // 
            // ucTracks
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(barDockControlLeft);
            this.Controls.Add(barDockControlRight);
            this.Controls.Add(barDockControlBottom);
            this.Controls.Add(barDockControlTop);
            this.Name = "ucTracks";
            this.Size = new System.Drawing.Size(987, 538);
            this.VisibleChanged += new System.EventHandler(this.ucTracks_VisibleChanged);
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(barManager1)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gcFilter)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvFilter)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private DevExpress.XtraGrid.GridControl gcDS;
        private DevExpress.XtraGrid.Views.Grid.GridView gvDS;
        private DevExpress.XtraGrid.Columns.GridColumn clName;
        private DevExpress.XtraGrid.Columns.GridColumn clSpecCode;
        private DevExpress.XtraGrid.Columns.GridColumn clSpecName;
        private DevExpress.XtraGrid.Columns.GridColumn clSpecType;
        private DevExpress.XtraGrid.Columns.GridColumn clWorkSphere;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem bbiAdd;
        private DevExpress.XtraBars.BarButtonItem bbiEdit;
        private DevExpress.XtraBars.BarButtonItem bbiDelete;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarButtonItem bbiSetOOPtoSelected;
        private DevExpress.XtraBars.BarButtonItem bbiSave;
        private DevExpress.XtraGrid.Columns.GridColumn clKaf;
        private DevExpress.XtraGrid.Columns.GridColumn clJobs;
        private DevExpress.XtraGrid.Columns.GridColumn clFunc;
        private DevExpress.XtraGrid.Columns.GridColumn clKnow;
        private DevExpress.XtraGrid.Columns.GridColumn clMoney;
        private DevExpress.XtraGrid.Columns.GridColumn clCareere;
        private DevExpress.XtraBars.BarSubItem subSetParent;
        private DevExpress.XtraBars.BarButtonItem bbiSetKafToSelected;
        private DevExpress.XtraGrid.Columns.GridColumn clNIR;
        private DevExpress.XtraGrid.Columns.GridColumn clStud;
        private DevExpress.XtraGrid.Columns.GridColumn clLeader;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl1;
        private DevExpress.XtraBars.StandaloneBarDockControl standaloneBarDockControl2;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private DevExpress.XtraBars.Bar bar2;
        private DevExpress.XtraGrid.GridControl gcFilter;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvFilter;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand1;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clId;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand2;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clEduForm;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand7;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand3;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clSrokYears;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand4;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clSrokMonth;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand9;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand5;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clMinYear;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand6;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clMaxYear;
        private DevExpress.XtraBars.BarButtonItem bbiAddFilter;
        private DevExpress.XtraBars.BarButtonItem bbiEditFilter;
        private DevExpress.XtraBars.BarButtonItem bbiDeleteFilter;
    }
}
