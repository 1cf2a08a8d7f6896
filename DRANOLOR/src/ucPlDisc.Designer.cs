namespace DRANOLOR
{
    partial class ucPlDisc
    {
        /// <summary> 
        /// Требуется переменная конструктора.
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
            this.CodeOOPItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.OOPItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.UserItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.DateTimeItemEdit = new DevExpress.XtraEditors.Repository.RepositoryItemTextEdit();
            this.GridControlPlan = new DevExpress.XtraGrid.GridControl();
            this.GridPlan = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.cSelect = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.clName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clKaf = new DevExpress.XtraGrid.Columns.GridColumn();
            this.lookKaf = new DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit();
            this.CodeOopCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.OopCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clPlan = new DevExpress.XtraGrid.Columns.GridColumn();
            this.pFooter = new System.Windows.Forms.Panel();
            this.tsMenu = new System.Windows.Forms.ToolStrip();
            this.tsbSelectAllFiltered = new System.Windows.Forms.ToolStripButton();
            this.tsbUnSelectAll = new System.Windows.Forms.ToolStripButton();
            this.tsbSelectSel = new System.Windows.Forms.ToolStripButton();
            this.tsbUnSelectSel = new System.Windows.Forms.ToolStripButton();
            this.Filter = new DRANOLOR.ucFilter();
            this.ttHide = new System.Windows.Forms.ToolTip();
            ((System.ComponentModel.ISupportInitialize)(this.CodeOOPItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.OOPItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.UserItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.DateTimeItemEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlPlan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridPlan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookKaf)).BeginInit();
            this.pFooter.SuspendLayout();
            this.tsMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // CodeOOPItemEdit
            // 
            this.CodeOOPItemEdit.AutoHeight = false;
            this.CodeOOPItemEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.CodeOOPItemEdit.Name = "CodeOOPItemEdit";
            this.CodeOOPItemEdit.NullText = "[не указан]";
            // 
            // OOPItemEdit
            // 
            this.OOPItemEdit.AutoHeight = false;
            this.OOPItemEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.OOPItemEdit.Name = "OOPItemEdit";
            this.OOPItemEdit.NullText = "[не указано]";
            // 
            // UserItemEdit
            // 
            this.UserItemEdit.AutoHeight = false;
            this.UserItemEdit.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.UserItemEdit.Name = "UserItemEdit";
            this.UserItemEdit.NullText = "";
            // 
            // DateTimeItemEdit
            // 
            this.DateTimeItemEdit.AutoHeight = false;
            this.DateTimeItemEdit.Mask.EditMask = "G";
            this.DateTimeItemEdit.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.DateTime;
            this.DateTimeItemEdit.Name = "DateTimeItemEdit";
            // 
            // GridControlPlan
            // 
            this.GridControlPlan.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlPlan.Location = new System.Drawing.Point(0, 196);
            this.GridControlPlan.MainView = this.GridPlan;
            this.GridControlPlan.Name = "GridControlPlan";
            this.GridControlPlan.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.OOPItemEdit,
            this.UserItemEdit,
            this.DateTimeItemEdit,
            this.CodeOOPItemEdit,
            this.repositoryItemCheckEdit1,
            this.lookKaf});
            this.GridControlPlan.Size = new System.Drawing.Size(986, 353);
            this.GridControlPlan.TabIndex = 2;
            this.GridControlPlan.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridPlan});
            // 
            // GridPlan
            // 
            this.GridPlan.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.cSelect,
            this.clName,
            this.clKaf,
            this.CodeOopCol,
            this.OopCol,
            this.clPlan});
            this.GridPlan.GridControl = this.GridControlPlan;
            this.GridPlan.GroupCount = 1;
            this.GridPlan.Name = "GridPlan";
            this.GridPlan.OptionsSelection.MultiSelect = true;
            this.GridPlan.OptionsView.ShowAutoFilterRow = true;
            this.GridPlan.OptionsView.ShowDetailButtons = false;
            this.GridPlan.OptionsView.ShowGroupPanel = false;
            this.GridPlan.SortInfo.AddRange(new DevExpress.XtraGrid.Columns.GridColumnSortInfo[] {
            new DevExpress.XtraGrid.Columns.GridColumnSortInfo(this.clPlan, DevExpress.Data.ColumnSortOrder.Ascending)});
            this.GridPlan.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.GridPlan_CellValueChanging);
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
            this.cSelect.Visible = true;
            this.cSelect.VisibleIndex = 0;
            this.cSelect.Width = 30;
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // clName
            // 
            this.clName.AppearanceHeader.Options.UseTextOptions = true;
            this.clName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clName.Caption = "Наименование";
            this.clName.FieldName = "Наименование";
            this.clName.Name = "clName";
            this.clName.OptionsColumn.AllowEdit = false;
            this.clName.OptionsColumn.ReadOnly = true;
            this.clName.Visible = true;
            this.clName.VisibleIndex = 1;
            this.clName.Width = 450;
            // 
            // clKaf
            // 
            this.clKaf.AppearanceHeader.Options.UseTextOptions = true;
            this.clKaf.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clKaf.Caption = "Кафедра";
            this.clKaf.ColumnEdit = this.lookKaf;
            this.clKaf.FieldName = "КодКафедры";
            this.clKaf.Name = "clKaf";
            this.clKaf.OptionsColumn.AllowEdit = false;
            this.clKaf.OptionsColumn.ReadOnly = true;
            this.clKaf.Visible = true;
            this.clKaf.VisibleIndex = 2;
            this.clKaf.Width = 527;
            // 
            // lookKaf
            // 
            this.lookKaf.AutoHeight = false;
            this.lookKaf.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookKaf.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", 10, "Номер"),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", 70, "Название"),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Сокращение", 10, "Сокращение"),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Удалена", "Удалена", 10, DevExpress.Utils.FormatType.Numeric, "", true, DevExpress.Utils.HorzAlignment.Default)});
            this.lookKaf.Name = "lookKaf";
            this.lookKaf.NullText = "";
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
            this.CodeOopCol.Name = "CodeOopCol";
            this.CodeOopCol.OptionsColumn.AllowEdit = false;
            this.CodeOopCol.OptionsColumn.FixedWidth = true;
            this.CodeOopCol.OptionsColumn.ReadOnly = true;
            this.CodeOopCol.Width = 115;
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
            this.OopCol.FieldName = "КодООП";
            this.OopCol.Name = "OopCol";
            this.OopCol.OptionsColumn.AllowEdit = false;
            this.OopCol.OptionsColumn.FixedWidth = true;
            this.OopCol.OptionsColumn.ReadOnly = true;
            this.OopCol.Width = 300;
            // 
            // clPlan
            // 
            this.clPlan.Caption = "РУП";
            this.clPlan.FieldName = "РУП";
            this.clPlan.Name = "clPlan";
            // 
            // pFooter
            // 
            this.pFooter.Controls.Add(this.tsMenu);
            this.pFooter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pFooter.Location = new System.Drawing.Point(0, 549);
            this.pFooter.Name = "pFooter";
            this.pFooter.Size = new System.Drawing.Size(986, 33);
            this.pFooter.TabIndex = 4;
            // 
            // tsMenu
            // 
            this.tsMenu.AutoSize = false;
            this.tsMenu.Dock = System.Windows.Forms.DockStyle.None;
            this.tsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbSelectAllFiltered,
            this.tsbUnSelectAll,
            this.tsbSelectSel,
            this.tsbUnSelectSel});
            this.tsMenu.Location = new System.Drawing.Point(0, 3);
            this.tsMenu.Name = "tsMenu";
            this.tsMenu.Size = new System.Drawing.Size(592, 25);
            this.tsMenu.TabIndex = 2;
            // 
            // tsbSelectAllFiltered
            // 
            this.tsbSelectAllFiltered.Image = global::DRANOLOR.Properties.Resources.show;
            this.tsbSelectAllFiltered.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelectAllFiltered.Name = "tsbSelectAllFiltered";
            this.tsbSelectAllFiltered.Size = new System.Drawing.Size(187, 22);
            this.tsbSelectAllFiltered.Text = "Отметить все отображаемые";
            this.tsbSelectAllFiltered.ToolTipText = "Отмечаются все строки, отображаемые в списке (включая свёрнутые!)";
            this.tsbSelectAllFiltered.Click += new System.EventHandler(this.tsbSelectAll_Click);
            // 
            // tsbUnSelectAll
            // 
            this.tsbUnSelectAll.Image = global::DRANOLOR.Properties.Resources.hide;
            this.tsbUnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnSelectAll.Name = "tsbUnSelectAll";
            this.tsbUnSelectAll.Size = new System.Drawing.Size(83, 22);
            this.tsbUnSelectAll.Text = "Снять ВСЕ";
            this.tsbUnSelectAll.ToolTipText = "Снимаются отметки со всех строк вне зависимости от текущего фильтра";
            this.tsbUnSelectAll.Click += new System.EventHandler(this.tsbUnSelectAll_Click);
            // 
            // tsbSelectSel
            // 
            this.tsbSelectSel.Image = global::DRANOLOR.Properties.Resources.sel_sel;
            this.tsbSelectSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelectSel.Name = "tsbSelectSel";
            this.tsbSelectSel.Size = new System.Drawing.Size(151, 22);
            this.tsbSelectSel.Text = "Отметить выделенные";
            this.tsbSelectSel.Click += new System.EventHandler(this.tsbSelectSel_Click);
            // 
            // tsbUnSelectSel
            // 
            this.tsbUnSelectSel.Image = global::DRANOLOR.Properties.Resources.unsel_sel;
            this.tsbUnSelectSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnSelectSel.Name = "tsbUnSelectSel";
            this.tsbUnSelectSel.Size = new System.Drawing.Size(131, 22);
            this.tsbUnSelectSel.Text = "Снять выделенные";
            this.tsbUnSelectSel.Click += new System.EventHandler(this.tsbUnSelectSel_Click);
            // 
            // Filter
            // 
            this.Filter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Filter.Dock = System.Windows.Forms.DockStyle.Top;
            this.Filter.Location = new System.Drawing.Point(0, 0);
            this.Filter.Name = "Filter";
            this.Filter.Size = new System.Drawing.Size(986, 196);
            this.Filter.TabIndex = 5;
            // 
            // ucPlDisc
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Controls.Add(this.GridControlPlan);
            this.Controls.Add(this.pFooter);
            this.Controls.Add(this.Filter);
            this.Name = "ucPlDisc";
            this.Size = new System.Drawing.Size(986, 582);
            ((System.ComponentModel.ISupportInitialize)(this.CodeOOPItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.OOPItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.UserItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.DateTimeItemEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlPlan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridPlan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lookKaf)).EndInit();
            this.pFooter.ResumeLayout(false);
            this.tsMenu.ResumeLayout(false);
            this.tsMenu.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        internal DevExpress.XtraGrid.GridControl GridControlPlan;
        internal DevExpress.XtraGrid.Views.Grid.GridView GridPlan;
        internal DevExpress.XtraGrid.Columns.GridColumn clName;
        internal DevExpress.XtraGrid.Columns.GridColumn CodeOopCol;
        internal DevExpress.XtraGrid.Columns.GridColumn OopCol;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit CodeOOPItemEdit;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit OOPItemEdit;
        private DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit UserItemEdit;
        private DevExpress.XtraEditors.Repository.RepositoryItemTextEdit DateTimeItemEdit;
        private DevExpress.XtraGrid.Columns.GridColumn cSelect;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        private System.Windows.Forms.Panel pFooter;
        private System.Windows.Forms.ToolStrip tsMenu;
        private System.Windows.Forms.ToolStripButton tsbSelectAllFiltered;
        private System.Windows.Forms.ToolStripButton tsbUnSelectAll;
        private System.Windows.Forms.ToolStripButton tsbSelectSel;
        private System.Windows.Forms.ToolStripButton tsbUnSelectSel;
        private ucFilter Filter;
        internal DevExpress.XtraGrid.Columns.GridColumn clKaf;
        private DevExpress.XtraGrid.Columns.GridColumn clPlan;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit lookKaf;
        private System.Windows.Forms.ToolTip ttHide;
    }
}
