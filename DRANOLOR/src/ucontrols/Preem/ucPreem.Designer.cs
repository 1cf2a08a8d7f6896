namespace DRANOLOR.ucontrols.Preem
{
    partial class ucPreem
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
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.ucPlans1 = new DRANOLOR.ucPlans();
            this.ucCheckParam1 = new DRANOLOR.ucontrols.Preem.ucCheckParam();
            this.tlPreem = new DevExpress.XtraTreeList.TreeList();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn9 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.lookType = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.lookPlName = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.treeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.lookOOPCode = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.treeListColumn8 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.lookProfil = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.treeListColumn4 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn5 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn6 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn7 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.lookPlYearBeg = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.lookPlYear = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.lookPlEditDate = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.lookPlUser = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.ricmbImage = new DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tsbOK = new System.Windows.Forms.ToolStripButton();
            this.tsbCancel = new System.Windows.Forms.ToolStripButton();
            this.tsddbAdd = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiSetParent = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiSetChilds = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiAddInRoot = new System.Windows.Forms.ToolStripMenuItem();
            this.tsddbDelete = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiDelParent = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiDelChilds = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiDeleteSelected = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSettings = new System.Windows.Forms.ToolStripButton();
            this.tsddbCheck = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiComparePlans = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiCheckSelectedPlans = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiCheckChain = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSetParent = new System.Windows.Forms.ToolStripButton();
            this.tsbSetChilds = new System.Windows.Forms.ToolStripButton();
            this.tsbAddInRoot = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsmSave = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.tslInfo = new System.Windows.Forms.ToolStripLabel();
            this.lblInfo = new System.Windows.Forms.Label();
            this.pLoading = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.gcResults = new DevExpress.XtraGrid.GridControl();
            this.gvResults = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumn1 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn2 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn4 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumn3 = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.toolStrip2 = new System.Windows.Forms.ToolStrip();
            this.tsbExportReport = new System.Windows.Forms.ToolStripButton();
            this.tsbClose = new System.Windows.Forms.ToolStripButton();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tlPreem)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookType)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookOOPCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookProfil)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlYearBeg)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlYear)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlEditDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlUser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ricmbImage)).BeginInit();
            this.toolStrip1.SuspendLayout();
            this.pLoading.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcResults)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvResults)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).BeginInit();
            this.toolStrip2.SuspendLayout();
            this.SuspendLayout();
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
            this.splitContainer1.Panel1.Controls.Add(this.splitContainer2);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.pLoading);
            this.splitContainer1.Panel2.Controls.Add(this.gcResults);
            this.splitContainer1.Panel2.Controls.Add(this.toolStrip2);
            this.splitContainer1.Size = new System.Drawing.Size(1024, 768);
            this.splitContainer1.SplitterDistance = 615;
            this.splitContainer1.SplitterWidth = 7;
            this.splitContainer1.TabIndex = 0;
            // 
            // splitContainer2
            // 
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.Controls.Add(this.ucPlans1);
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.Controls.Add(this.ucCheckParam1);
            this.splitContainer2.Panel2.Controls.Add(this.tlPreem);
            this.splitContainer2.Panel2.Controls.Add(this.toolStrip1);
            this.splitContainer2.Panel2.Controls.Add(this.lblInfo);
            this.splitContainer2.Size = new System.Drawing.Size(1024, 615);
            this.splitContainer2.SplitterDistance = 280;
            this.splitContainer2.TabIndex = 0;
            // 
            // ucPlans1
            // 
            this.ucPlans1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ucPlans1.Cursor = System.Windows.Forms.Cursors.Default;
            this.ucPlans1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucPlans1.Location = new System.Drawing.Point(0, 0);
            this.ucPlans1.Name = "ucPlans1";
            this.ucPlans1.Size = new System.Drawing.Size(1024, 280);
            this.ucPlans1.TabIndex = 0;
            // 
            // ucCheckParam1
            // 
            this.ucCheckParam1.BackColor = System.Drawing.Color.Snow;
            this.ucCheckParam1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ucCheckParam1.Location = new System.Drawing.Point(3, 47);
            this.ucCheckParam1.Name = "ucCheckParam1";
            this.ucCheckParam1.Size = new System.Drawing.Size(368, 316);
            this.ucCheckParam1.TabIndex = 4;
            this.ucCheckParam1.Visible = false;
            // 
            // tlPreem
            // 
            this.tlPreem.AllowDrop = true;
            this.tlPreem.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.tlPreem.Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.tlPreem.ColumnPanelRowHeight = 35;
            this.tlPreem.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.treeListColumn1,
            this.treeListColumn9,
            this.treeListColumn2,
            this.treeListColumn3,
            this.treeListColumn8,
            this.treeListColumn4,
            this.treeListColumn5,
            this.treeListColumn6,
            this.treeListColumn7});
            this.tlPreem.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlPreem.Location = new System.Drawing.Point(0, 45);
            this.tlPreem.Name = "tlPreem";
            this.tlPreem.OptionsBehavior.DragNodes = true;
            this.tlPreem.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tlPreem.OptionsSelection.MultiSelect = true;
            this.tlPreem.OptionsView.ShowFocusedFrame = false;
            this.tlPreem.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.lookPlName,
            this.lookOOPCode,
            this.lookPlYearBeg,
            this.lookPlYear,
            this.lookPlEditDate,
            this.lookPlUser,
            this.lookProfil,
            this.lookType,
            this.ricmbImage});
            this.tlPreem.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowOnlyInEditor;
            this.tlPreem.Size = new System.Drawing.Size(1024, 286);
            this.tlPreem.TabIndex = 0;
            this.tlPreem.TreeLevelWidth = 12;
            this.tlPreem.AfterDragNode += new DevExpress.XtraTreeList.AfterDragNodeEventHandler(this.tlPreem_AfterDragNode);
            this.tlPreem.FocusedNodeChanged += new DevExpress.XtraTreeList.FocusedNodeChangedEventHandler(this.tlPreem_FocusedNodeChanged);
            this.tlPreem.CustomDrawNodeCell += new DevExpress.XtraTreeList.CustomDrawNodeCellEventHandler(this.tlPreem_CustomDrawNodeCell);
            this.tlPreem.DragDrop += new System.Windows.Forms.DragEventHandler(this.tlPreem_DragDrop);
            this.tlPreem.KeyDown += new System.Windows.Forms.KeyEventHandler(this.tlPreem_KeyDown);
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.Caption = "Код";
            this.treeListColumn1.FieldName = "PlanID";
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.OptionsColumn.AllowEdit = false;
            // 
            // treeListColumn9
            // 
            this.treeListColumn9.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn9.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn9.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.treeListColumn9.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn9.Caption = "Тип связи";
            this.treeListColumn9.ColumnEdit = this.lookType;
            this.treeListColumn9.FieldName = "Type";
            this.treeListColumn9.MinWidth = 40;
            this.treeListColumn9.Name = "treeListColumn9";
            this.treeListColumn9.OptionsColumn.FixedWidth = true;
            this.treeListColumn9.Visible = true;
            this.treeListColumn9.VisibleIndex = 0;
            this.treeListColumn9.Width = 100;
            // 
            // lookType
            // 
            this.lookType.AutoHeight = false;
            this.lookType.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            this.lookType.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookType.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Type", "Type")});
            this.lookType.DisplayMember = "Type";
            this.lookType.Name = "lookType";
            this.lookType.NullText = "-";
            this.lookType.ShowFooter = false;
            this.lookType.ShowHeader = false;
            this.lookType.ValueMember = "ID";
            // 
            // treeListColumn2
            // 
            this.treeListColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.Caption = "Имя плана";
            this.treeListColumn2.ColumnEdit = this.lookPlName;
            this.treeListColumn2.FieldName = "PlanID";
            this.treeListColumn2.MinWidth = 150;
            this.treeListColumn2.Name = "treeListColumn2";
            this.treeListColumn2.OptionsColumn.AllowEdit = false;
            this.treeListColumn2.Visible = true;
            this.treeListColumn2.VisibleIndex = 1;
            this.treeListColumn2.Width = 260;
            // 
            // lookPlName
            // 
            this.lookPlName.AutoHeight = false;
            this.lookPlName.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookPlName.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код"),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("ИмяФайла", "ИмяФайла")});
            this.lookPlName.DisplayMember = "ИмяФайла";
            this.lookPlName.Name = "lookPlName";
            this.lookPlName.NullText = "[не доступен/удален]";
            this.lookPlName.NullValuePrompt = "[не доступен/удален]";
            this.lookPlName.NullValuePromptShowForEmptyValue = true;
            this.lookPlName.ValueMember = "Код";
            this.lookPlName.CustomDisplayText += new DevExpress.XtraEditors.Controls.CustomDisplayTextEventHandler(this.lookPlName_CustomDisplayText);
            // 
            // treeListColumn3
            // 
            this.treeListColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.treeListColumn3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn3.Caption = "Код направления/ специальности";
            this.treeListColumn3.ColumnEdit = this.lookOOPCode;
            this.treeListColumn3.FieldName = "КодООП";
            this.treeListColumn3.Name = "treeListColumn3";
            this.treeListColumn3.OptionsColumn.AllowEdit = false;
            this.treeListColumn3.OptionsColumn.FixedWidth = true;
            this.treeListColumn3.Visible = true;
            this.treeListColumn3.VisibleIndex = 2;
            this.treeListColumn3.Width = 120;
            // 
            // lookOOPCode
            // 
            this.lookOOPCode.AutoHeight = false;
            this.lookOOPCode.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookOOPCode.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Шифр", "Шифр"),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код")});
            this.lookOOPCode.DisplayMember = "Шифр";
            this.lookOOPCode.Name = "lookOOPCode";
            this.lookOOPCode.NullText = "-";
            this.lookOOPCode.ValueMember = "Код";
            // 
            // treeListColumn8
            // 
            this.treeListColumn8.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn8.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn8.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn8.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn8.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.treeListColumn8.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn8.Caption = "Профиль/ направленность";
            this.treeListColumn8.ColumnEdit = this.lookProfil;
            this.treeListColumn8.FieldName = "PlanOOP";
            this.treeListColumn8.Name = "treeListColumn8";
            this.treeListColumn8.OptionsColumn.AllowEdit = false;
            this.treeListColumn8.OptionsColumn.FixedWidth = true;
            this.treeListColumn8.Visible = true;
            this.treeListColumn8.VisibleIndex = 3;
            this.treeListColumn8.Width = 120;
            // 
            // lookProfil
            // 
            this.lookProfil.AutoHeight = false;
            this.lookProfil.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookProfil.DisplayMember = "Название";
            this.lookProfil.Name = "lookProfil";
            this.lookProfil.NullText = "-";
            this.lookProfil.ValueMember = "Код";
            // 
            // treeListColumn4
            // 
            this.treeListColumn4.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn4.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn4.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn4.Caption = "Год начала";
            this.treeListColumn4.FieldName = "ГодНачалаПодготовки";
            this.treeListColumn4.Name = "treeListColumn4";
            this.treeListColumn4.OptionsColumn.AllowEdit = false;
            this.treeListColumn4.OptionsColumn.FixedWidth = true;
            this.treeListColumn4.Visible = true;
            this.treeListColumn4.VisibleIndex = 4;
            this.treeListColumn4.Width = 100;
            // 
            // treeListColumn5
            // 
            this.treeListColumn5.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn5.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn5.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn5.Caption = "Учебный год";
            this.treeListColumn5.FieldName = "УчебныйГод";
            this.treeListColumn5.Name = "treeListColumn5";
            this.treeListColumn5.OptionsColumn.AllowEdit = false;
            this.treeListColumn5.OptionsColumn.FixedWidth = true;
            this.treeListColumn5.Visible = true;
            this.treeListColumn5.VisibleIndex = 5;
            this.treeListColumn5.Width = 100;
            // 
            // treeListColumn6
            // 
            this.treeListColumn6.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn6.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn6.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn6.Caption = "Изменен";
            this.treeListColumn6.FieldName = "ДатаИзмененияФайла";
            this.treeListColumn6.Name = "treeListColumn6";
            this.treeListColumn6.OptionsColumn.AllowEdit = false;
            this.treeListColumn6.OptionsColumn.FixedWidth = true;
            this.treeListColumn6.Visible = true;
            this.treeListColumn6.VisibleIndex = 6;
            this.treeListColumn6.Width = 120;
            // 
            // treeListColumn7
            // 
            this.treeListColumn7.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn7.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn7.Caption = "Пользователь";
            this.treeListColumn7.FieldName = "ИмяПользователя";
            this.treeListColumn7.Name = "treeListColumn7";
            this.treeListColumn7.OptionsColumn.AllowEdit = false;
            this.treeListColumn7.OptionsColumn.FixedWidth = true;
            this.treeListColumn7.Visible = true;
            this.treeListColumn7.VisibleIndex = 7;
            this.treeListColumn7.Width = 120;
            // 
            // lookPlYearBeg
            // 
            this.lookPlYearBeg.AutoHeight = false;
            this.lookPlYearBeg.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookPlYearBeg.DisplayMember = "ГодНачалаПодготовки";
            this.lookPlYearBeg.Name = "lookPlYearBeg";
            this.lookPlYearBeg.NullText = "-";
            this.lookPlYearBeg.ValueMember = "Код";
            // 
            // lookPlYear
            // 
            this.lookPlYear.AutoHeight = false;
            this.lookPlYear.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookPlYear.DisplayMember = "УчебныйГод";
            this.lookPlYear.Name = "lookPlYear";
            this.lookPlYear.NullText = "-";
            this.lookPlYear.ValueMember = "Код";
            // 
            // lookPlEditDate
            // 
            this.lookPlEditDate.AutoHeight = false;
            this.lookPlEditDate.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookPlEditDate.DisplayMember = "ДатаИзмененияФайла";
            this.lookPlEditDate.Name = "lookPlEditDate";
            this.lookPlEditDate.NullText = "-";
            this.lookPlEditDate.ValueMember = "Код";
            // 
            // lookPlUser
            // 
            this.lookPlUser.AutoHeight = false;
            this.lookPlUser.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookPlUser.DisplayMember = "ИмяПользователя";
            this.lookPlUser.Name = "lookPlUser";
            this.lookPlUser.NullText = "-";
            this.lookPlUser.ValueMember = "Код";
            // 
            // ricmbImage
            // 
            this.ricmbImage.AutoHeight = false;
            this.ricmbImage.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.ricmbImage.Name = "ricmbImage";
            // 
            // toolStrip1
            // 
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbOK,
            this.tsbCancel,
            this.tsddbAdd,
            this.tsddbDelete,
            this.toolStripSeparator3,
            this.tsbSettings,
            this.tsddbCheck,
            this.toolStripSeparator2,
            this.tsbSetParent,
            this.tsbSetChilds,
            this.tsbAddInRoot,
            this.toolStripSeparator1,
            this.tsmSave,
            this.toolStripSeparator4,
            this.tslInfo});
            this.toolStrip1.Location = new System.Drawing.Point(0, 20);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(1024, 25);
            this.toolStrip1.TabIndex = 3;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // tsbOK
            // 
            this.tsbOK.Image = global::DRANOLOR.Properties.Resources.Ok;
            this.tsbOK.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbOK.Name = "tsbOK";
            this.tsbOK.Size = new System.Drawing.Size(43, 22);
            this.tsbOK.Text = "ОК";
            this.tsbOK.Click += new System.EventHandler(this.tsbOK_Click);
            // 
            // tsbCancel
            // 
            this.tsbCancel.Image = global::DRANOLOR.Properties.Resources.cancel;
            this.tsbCancel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbCancel.Name = "tsbCancel";
            this.tsbCancel.Size = new System.Drawing.Size(69, 22);
            this.tsbCancel.Text = "Отмена";
            this.tsbCancel.Click += new System.EventHandler(this.tsbCancel_Click);
            // 
            // tsddbAdd
            // 
            this.tsddbAdd.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiSetParent,
            this.tsmiSetChilds,
            this.tsmiAddInRoot});
            this.tsddbAdd.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsddbAdd.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbAdd.Name = "tsddbAdd";
            this.tsddbAdd.Size = new System.Drawing.Size(88, 22);
            this.tsddbAdd.Text = "Добавить";
            // 
            // tsmiSetParent
            // 
            this.tsmiSetParent.Image = global::DRANOLOR.Properties.Resources.parent;
            this.tsmiSetParent.Name = "tsmiSetParent";
            this.tsmiSetParent.Size = new System.Drawing.Size(225, 22);
            this.tsmiSetParent.Text = "Указать родительский план";
            this.tsmiSetParent.ToolTipText = "Позволяет указать для выбранного плана его родительский план";
            this.tsmiSetParent.Click += new System.EventHandler(this.tsbSetParent_Click);
            // 
            // tsmiSetChilds
            // 
            this.tsmiSetChilds.Image = global::DRANOLOR.Properties.Resources.childs;
            this.tsmiSetChilds.Name = "tsmiSetChilds";
            this.tsmiSetChilds.Size = new System.Drawing.Size(225, 22);
            this.tsmiSetChilds.Text = "Указать дочерние планы";
            this.tsmiSetChilds.ToolTipText = "Позволяет указать для выбранного плана его дочерние планы";
            this.tsmiSetChilds.Click += new System.EventHandler(this.tsbSetChilds_Click);
            // 
            // tsmiAddInRoot
            // 
            this.tsmiAddInRoot.Image = global::DRANOLOR.Properties.Resources.heap;
            this.tsmiAddInRoot.Name = "tsmiAddInRoot";
            this.tsmiAddInRoot.Size = new System.Drawing.Size(225, 22);
            this.tsmiAddInRoot.Text = "Добавить в корень";
            this.tsmiAddInRoot.ToolTipText = "Позволяет добавить в дерево несколько планов, чтобы потом указать взаимосвязь ме" +
                "жду ними";
            this.tsmiAddInRoot.Click += new System.EventHandler(this.tsbAddInRoot_Click);
            // 
            // tsddbDelete
            // 
            this.tsddbDelete.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiDelParent,
            this.tsmiDelChilds,
            this.tsmiDeleteSelected});
            this.tsddbDelete.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsddbDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbDelete.Name = "tsddbDelete";
            this.tsddbDelete.Size = new System.Drawing.Size(80, 22);
            this.tsddbDelete.Text = "Удалить";
            // 
            // tsmiDelParent
            // 
            this.tsmiDelParent.Image = global::DRANOLOR.Properties.Resources.parent_del;
            this.tsmiDelParent.Name = "tsmiDelParent";
            this.tsmiDelParent.Size = new System.Drawing.Size(287, 22);
            this.tsmiDelParent.Text = "Удалить связь с родительским планом";
            this.tsmiDelParent.Click += new System.EventHandler(this.tsmiDelParent_Click);
            // 
            // tsmiDelChilds
            // 
            this.tsmiDelChilds.Image = global::DRANOLOR.Properties.Resources.childs_del;
            this.tsmiDelChilds.Name = "tsmiDelChilds";
            this.tsmiDelChilds.Size = new System.Drawing.Size(287, 22);
            this.tsmiDelChilds.Text = "Удалить связь с дочерними планами";
            this.tsmiDelChilds.Click += new System.EventHandler(this.tsmiDelChilds_Click);
            // 
            // tsmiDeleteSelected
            // 
            this.tsmiDeleteSelected.Image = global::DRANOLOR.Properties.Resources.del_sel;
            this.tsmiDeleteSelected.Name = "tsmiDeleteSelected";
            this.tsmiDeleteSelected.Size = new System.Drawing.Size(287, 22);
            this.tsmiDeleteSelected.Text = "Убрать из дерева";
            this.tsmiDeleteSelected.ToolTipText = "Убрать из дерева выбранные планы. Данная операция не влияет на связи, а только у" +
                "бирает планы из рабочей области.";
            this.tsmiDeleteSelected.Click += new System.EventHandler(this.tsmiDeleteSelected_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbSettings
            // 
            this.tsbSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSettings.Image = global::DRANOLOR.Properties.Resources._71;
            this.tsbSettings.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSettings.Name = "tsbSettings";
            this.tsbSettings.Size = new System.Drawing.Size(23, 22);
            this.tsbSettings.Text = "Параметры проверки";
            this.tsbSettings.Click += new System.EventHandler(this.tsbSettings_Click);
            // 
            // tsddbCheck
            // 
            this.tsddbCheck.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiComparePlans,
            this.tsmiCheckSelectedPlans,
            this.tsmiCheckChain});
            this.tsddbCheck.Image = global::DRANOLOR.Properties.Resources.check_2;
            this.tsddbCheck.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbCheck.Name = "tsddbCheck";
            this.tsddbCheck.Size = new System.Drawing.Size(90, 22);
            this.tsddbCheck.Text = "Проверка";
            // 
            // tsmiComparePlans
            // 
            this.tsmiComparePlans.Image = global::DRANOLOR.Properties.Resources.check_3;
            this.tsmiComparePlans.Name = "tsmiComparePlans";
            this.tsmiComparePlans.Size = new System.Drawing.Size(240, 22);
            this.tsmiComparePlans.Text = "Сравнить выбранные планы";
            this.tsmiComparePlans.ToolTipText = "Позволяет сравнить два выбранных плана, независимо от связанности этих планов";
            this.tsmiComparePlans.Click += new System.EventHandler(this.tsmiComparePlans_Click);
            // 
            // tsmiCheckSelectedPlans
            // 
            this.tsmiCheckSelectedPlans.Image = global::DRANOLOR.Properties.Resources.check_4;
            this.tsmiCheckSelectedPlans.Name = "tsmiCheckSelectedPlans";
            this.tsmiCheckSelectedPlans.Size = new System.Drawing.Size(240, 22);
            this.tsmiCheckSelectedPlans.Text = "Проверить выбранные планы";
            this.tsmiCheckSelectedPlans.ToolTipText = "Запускает проверку для выбранных планов. Каждый план проверяется с его родитель" +
                "ским планом.";
            this.tsmiCheckSelectedPlans.Click += new System.EventHandler(this.tsmiCheckSelectedPlans_Click);
            // 
            // tsmiCheckChain
            // 
            this.tsmiCheckChain.Image = global::DRANOLOR.Properties.Resources.check_5;
            this.tsmiCheckChain.Name = "tsmiCheckChain";
            this.tsmiCheckChain.Size = new System.Drawing.Size(240, 22);
            this.tsmiCheckChain.Text = "Проверить цепочку планов";
            this.tsmiCheckChain.ToolTipText = "Запускает проверку связанной цепочки планов. Каждый план проверяется согласно с" +
                "вязям, входящим в указанную цепочку";
            this.tsmiCheckChain.Click += new System.EventHandler(this.tsmiCheckChain_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbSetParent
            // 
            this.tsbSetParent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSetParent.Image = global::DRANOLOR.Properties.Resources.parent;
            this.tsbSetParent.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSetParent.Name = "tsbSetParent";
            this.tsbSetParent.Size = new System.Drawing.Size(23, 22);
            this.tsbSetParent.Text = "Указать родительский план";
            this.tsbSetParent.ToolTipText = "Позволяет указать для выбранного плана его родительский план";
            this.tsbSetParent.Click += new System.EventHandler(this.tsbSetParent_Click);
            // 
            // tsbSetChilds
            // 
            this.tsbSetChilds.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSetChilds.Image = global::DRANOLOR.Properties.Resources.childs;
            this.tsbSetChilds.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSetChilds.Name = "tsbSetChilds";
            this.tsbSetChilds.Size = new System.Drawing.Size(23, 22);
            this.tsbSetChilds.Text = "Указать дочерние планы";
            this.tsbSetChilds.ToolTipText = "Позволяет указать для выбранного плана его дочерние планы";
            this.tsbSetChilds.Click += new System.EventHandler(this.tsbSetChilds_Click);
            // 
            // tsbAddInRoot
            // 
            this.tsbAddInRoot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbAddInRoot.Image = global::DRANOLOR.Properties.Resources.heap;
            this.tsbAddInRoot.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbAddInRoot.Name = "tsbAddInRoot";
            this.tsbAddInRoot.Size = new System.Drawing.Size(23, 22);
            this.tsbAddInRoot.Text = "Добавить в корень";
            this.tsbAddInRoot.ToolTipText = "Добавить в корень. Позволяет добавить в дерево несколько планов, чтобы потом ук" +
                "азать взаимосвязь между ними";
            this.tsbAddInRoot.Click += new System.EventHandler(this.tsbAddInRoot_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // tsmSave
            // 
            this.tsmSave.Image = global::DRANOLOR.Properties.Resources.disk;
            this.tsmSave.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsmSave.Name = "tsmSave";
            this.tsmSave.Size = new System.Drawing.Size(153, 22);
            this.tsmSave.Text = "Применить изменения";
            this.tsmSave.Click += new System.EventHandler(this.tsmSave_Click);
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(6, 25);
            // 
            // tslInfo
            // 
            this.tslInfo.ForeColor = System.Drawing.Color.SteelBlue;
            this.tslInfo.Image = global::DRANOLOR.Properties.Resources.help;
            this.tslInfo.Name = "tslInfo";
            this.tslInfo.Size = new System.Drawing.Size(28, 22);
            this.tslInfo.Text = "*";
            // 
            // lblInfo
            // 
            this.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblInfo.ForeColor = System.Drawing.Color.SteelBlue;
            this.lblInfo.Location = new System.Drawing.Point(0, 0);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(1024, 20);
            this.lblInfo.TabIndex = 2;
            this.lblInfo.Text = "Информация о взаимосвязи планов";
            this.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pLoading
            // 
            this.pLoading.BackColor = System.Drawing.Color.White;
            this.pLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pLoading.Controls.Add(this.label1);
            this.pLoading.Controls.Add(this.pictureBox2);
            this.pLoading.Location = new System.Drawing.Point(454, 67);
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
            this.label1.Text = "Выполняется проверка.\r\nПожалуйста, подождите...";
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
            // gcResults
            // 
            this.gcResults.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcResults.Location = new System.Drawing.Point(0, 25);
            this.gcResults.MainView = this.gvResults;
            this.gcResults.Name = "gcResults";
            this.gcResults.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemMemoEdit1});
            this.gcResults.Size = new System.Drawing.Size(1024, 121);
            this.gcResults.TabIndex = 2;
            this.gcResults.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvResults});
            // 
            // gvResults
            // 
            this.gvResults.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(132)))), ((int)(((byte)(171)))), ((int)(((byte)(228)))));
            this.gvResults.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvResults.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvResults.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvResults.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvResults.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(247)))), ((int)(((byte)(251)))), ((int)(((byte)(255)))));
            this.gvResults.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(154)))), ((int)(((byte)(190)))), ((int)(((byte)(243)))));
            this.gvResults.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(247)))), ((int)(((byte)(251)))), ((int)(((byte)(255)))));
            this.gvResults.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvResults.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvResults.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvResults.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvResults.Appearance.Empty.BackColor = System.Drawing.Color.White;
            this.gvResults.Appearance.Empty.Options.UseBackColor = true;
            this.gvResults.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(231)))), ((int)(((byte)(242)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvResults.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvResults.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(132)))), ((int)(((byte)(171)))), ((int)(((byte)(228)))));
            this.gvResults.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvResults.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvResults.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvResults.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvResults.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(62)))), ((int)(((byte)(109)))), ((int)(((byte)(185)))));
            this.gvResults.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White;
            this.gvResults.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvResults.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvResults.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(59)))), ((int)(((byte)(97)))), ((int)(((byte)(156)))));
            this.gvResults.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvResults.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.gvResults.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvResults.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvResults.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(49)))), ((int)(((byte)(106)))), ((int)(((byte)(197)))));
            this.gvResults.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvResults.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvResults.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvResults.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(132)))), ((int)(((byte)(171)))), ((int)(((byte)(228)))));
            this.gvResults.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvResults.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvResults.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvResults.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvResults.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(193)))), ((int)(((byte)(216)))), ((int)(((byte)(247)))));
            this.gvResults.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(193)))), ((int)(((byte)(216)))), ((int)(((byte)(247)))));
            this.gvResults.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvResults.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvResults.Appearance.GroupButton.Options.UseForeColor = true;
            this.gvResults.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(193)))), ((int)(((byte)(216)))), ((int)(((byte)(247)))));
            this.gvResults.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(193)))), ((int)(((byte)(216)))), ((int)(((byte)(247)))));
            this.gvResults.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvResults.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvResults.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvResults.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(62)))), ((int)(((byte)(109)))), ((int)(((byte)(185)))));
            this.gvResults.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvResults.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvResults.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(193)))), ((int)(((byte)(216)))), ((int)(((byte)(247)))));
            this.gvResults.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(193)))), ((int)(((byte)(216)))), ((int)(((byte)(247)))));
            this.gvResults.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvResults.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvResults.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvResults.Appearance.GroupRow.Options.UseFont = true;
            this.gvResults.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvResults.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(((int)(((byte)(132)))), ((int)(((byte)(171)))), ((int)(((byte)(228)))));
            this.gvResults.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(236)))), ((int)(((byte)(254)))));
            this.gvResults.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvResults.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvResults.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvResults.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvResults.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(106)))), ((int)(((byte)(153)))), ((int)(((byte)(228)))));
            this.gvResults.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(208)))), ((int)(((byte)(224)))), ((int)(((byte)(251)))));
            this.gvResults.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvResults.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvResults.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(127)))), ((int)(((byte)(196)))));
            this.gvResults.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvResults.Appearance.OddRow.BackColor = System.Drawing.Color.White;
            this.gvResults.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.OddRow.Options.UseBackColor = true;
            this.gvResults.Appearance.OddRow.Options.UseForeColor = true;
            this.gvResults.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(252)))), ((int)(((byte)(255)))));
            this.gvResults.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(88)))), ((int)(((byte)(129)))), ((int)(((byte)(185)))));
            this.gvResults.Appearance.Preview.Options.UseBackColor = true;
            this.gvResults.Appearance.Preview.Options.UseForeColor = true;
            this.gvResults.Appearance.Row.BackColor = System.Drawing.Color.White;
            this.gvResults.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvResults.Appearance.Row.Options.UseBackColor = true;
            this.gvResults.Appearance.Row.Options.UseForeColor = true;
            this.gvResults.Appearance.RowSeparator.BackColor = System.Drawing.Color.White;
            this.gvResults.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvResults.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(69)))), ((int)(((byte)(126)))), ((int)(((byte)(217)))));
            this.gvResults.Appearance.SelectedRow.ForeColor = System.Drawing.Color.White;
            this.gvResults.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvResults.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvResults.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(127)))), ((int)(((byte)(196)))));
            this.gvResults.Appearance.VertLine.Options.UseBackColor = true;
            this.gvResults.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumn1,
            this.gridColumn2,
            this.gridColumn4,
            this.gridColumn3});
            this.gvResults.GridControl = this.gcResults;
            this.gvResults.GroupCount = 2;
            this.gvResults.GroupFormat = "[#image]{1} {2}";
            this.gvResults.Name = "gvResults";
            this.gvResults.OptionsCustomization.AllowFilter = false;
            this.gvResults.OptionsCustomization.AllowGroup = false;
            this.gvResults.OptionsView.EnableAppearanceEvenRow = true;
            this.gvResults.OptionsView.EnableAppearanceOddRow = true;
            this.gvResults.OptionsView.RowAutoHeight = true;
            this.gvResults.OptionsView.ShowGroupPanel = false;
            this.gvResults.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.gridColumn2, DevExpress.Data.ColumnSortOrder.Ascending),
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.gridColumn4, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.gvResults.CustomColumnDisplayText += new DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler(this.gvResults_CustomColumnDisplayText);
            // 
            // gridColumn1
            // 
            this.gridColumn1.AppearanceCell.Options.UseTextOptions = true;
            this.gridColumn1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn1.Caption = "№";
            this.gridColumn1.FieldName = "Номер";
            this.gridColumn1.Name = "gridColumn1";
            this.gridColumn1.OptionsColumn.AllowEdit = false;
            this.gridColumn1.OptionsColumn.AllowFocus = false;
            this.gridColumn1.OptionsColumn.AllowMove = false;
            this.gridColumn1.Width = 77;
            // 
            // gridColumn2
            // 
            this.gridColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn2.Caption = "Подстановка";
            this.gridColumn2.FieldName = "Подстановка";
            this.gridColumn2.Name = "gridColumn2";
            this.gridColumn2.OptionsColumn.AllowEdit = false;
            this.gridColumn2.OptionsColumn.AllowFocus = false;
            this.gridColumn2.OptionsColumn.AllowMove = false;
            this.gridColumn2.Width = 492;
            // 
            // gridColumn4
            // 
            this.gridColumn4.Caption = "Тип";
            this.gridColumn4.FieldName = "Тип";
            this.gridColumn4.Name = "gridColumn4";
            this.gridColumn4.Visible = true;
            this.gridColumn4.VisibleIndex = 2;
            // 
            // gridColumn3
            // 
            this.gridColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.gridColumn3.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.gridColumn3.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.gridColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.gridColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridColumn3.Caption = "Замечание";
            this.gridColumn3.ColumnEdit = this.repositoryItemMemoEdit1;
            this.gridColumn3.FieldName = "Замечание";
            this.gridColumn3.Name = "gridColumn3";
            this.gridColumn3.OptionsColumn.AllowEdit = false;
            this.gridColumn3.OptionsColumn.AllowFocus = false;
            this.gridColumn3.OptionsColumn.AllowMove = false;
            this.gridColumn3.Visible = true;
            this.gridColumn3.VisibleIndex = 0;
            this.gridColumn3.Width = 913;
            // 
            // repositoryItemMemoEdit1
            // 
            this.repositoryItemMemoEdit1.Name = "repositoryItemMemoEdit1";
            // 
            // toolStrip2
            // 
            this.toolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbExportReport,
            this.tsbClose});
            this.toolStrip2.Location = new System.Drawing.Point(0, 0);
            this.toolStrip2.Name = "toolStrip2";
            this.toolStrip2.Size = new System.Drawing.Size(1024, 25);
            this.toolStrip2.TabIndex = 3;
            this.toolStrip2.Text = "toolStrip2";
            // 
            // tsbExportReport
            // 
            this.tsbExportReport.Image = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.tsbExportReport.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbExportReport.Name = "tsbExportReport";
            this.tsbExportReport.Size = new System.Drawing.Size(119, 22);
            this.tsbExportReport.Text = "Сохранить отчет";
            this.tsbExportReport.Click += new System.EventHandler(this.tsbExportReport_Click);
            // 
            // tsbClose
            // 
            this.tsbClose.Image = global::DRANOLOR.Properties.Resources.cancel;
            this.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbClose.Name = "tsbClose";
            this.tsbClose.Size = new System.Drawing.Size(73, 22);
            this.tsbClose.Text = "Закрыть";
            this.tsbClose.Click += new System.EventHandler(this.tsbClose_Click);
            // 
            // ucPreem
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitContainer1);
            this.Name = "ucPreem";
            this.Size = new System.Drawing.Size(1024, 768);
            this.VisibleChanged += new System.EventHandler(this.ucPreem_VisibleChanged);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.ucPreem_KeyDown);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            this.splitContainer1.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            this.splitContainer2.Panel2.PerformLayout();
            this.splitContainer2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.tlPreem)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookType)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookOOPCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookProfil)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlYearBeg)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlYear)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlEditDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookPlUser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ricmbImage)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.pLoading.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcResults)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvResults)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).EndInit();
            this.toolStrip2.ResumeLayout(false);
            this.toolStrip2.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.SplitContainer splitContainer2;
        private ucPlans ucPlans1;
        private DevExpress.XtraTreeList.TreeList tlPreem;
        private System.Windows.Forms.Label lblInfo;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton tsbSetParent;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookPlName;
        private DevExpress.XtraGrid.GridControl gcResults;
        private DevExpress.XtraGrid.Views.Grid.GridView gvResults;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn1;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn3;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookOOPCode;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookPlYearBeg;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookPlYear;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookPlEditDate;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookPlUser;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn3;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn4;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn5;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn6;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn7;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookProfil;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn8;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn9;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookType;
        private System.Windows.Forms.ToolStripButton tsbSetChilds;
        private System.Windows.Forms.ToolStripButton tsbOK;
        private System.Windows.Forms.ToolStripDropDownButton tsddbAdd;
        private System.Windows.Forms.ToolStripMenuItem tsmiSetParent;
        private System.Windows.Forms.ToolStripMenuItem tsmiSetChilds;
        private System.Windows.Forms.ToolStripMenuItem tsmiAddInRoot;
        private System.Windows.Forms.ToolStripDropDownButton tsddbDelete;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelParent;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelChilds;
        private System.Windows.Forms.ToolStripButton tsbCancel;
        private System.Windows.Forms.ToolStripButton tsmSave;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripLabel tslInfo;
        private DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox ricmbImage;
        private System.Windows.Forms.ToolStripButton tsbAddInRoot;
        private System.Windows.Forms.ToolStripDropDownButton tsddbCheck;
        private System.Windows.Forms.ToolStripMenuItem tsmiComparePlans;
        private System.Windows.Forms.ToolStripMenuItem tsmiCheckSelectedPlans;
        private System.Windows.Forms.ToolStripMenuItem tsmiCheckChain;
        private System.Windows.Forms.ToolStrip toolStrip2;
        private System.Windows.Forms.ToolStripButton tsbClose;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumn4;
        private System.Windows.Forms.ToolStripButton tsbExportReport;
        private System.Windows.Forms.ToolStripMenuItem tsmiDeleteSelected;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit1;
        private System.Windows.Forms.Panel pLoading;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.PictureBox pictureBox2;
        private System.Windows.Forms.ToolStripButton tsbSettings;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private ucCheckParam ucCheckParam1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
    }
}
