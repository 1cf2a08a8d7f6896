namespace DRANOLOR.Sync
{
    partial class frmSync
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

        private void InitializeComponent()
        {
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition2 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition3 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition4 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition5 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition6 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition7 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition8 = new DevExpress.XtraGrid.StyleFormatCondition();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSync));
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.gcDS = new DevExpress.XtraGrid.GridControl();
            this.gvDS = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblDS = new System.Windows.Forms.Label();
            this.gcDB = new DevExpress.XtraGrid.GridControl();
            this.gvDB = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblDB = new System.Windows.Forms.Label();
            this.tsMain = new System.Windows.Forms.ToolStrip();
            this.toolStripLabel1 = new System.Windows.Forms.ToolStripLabel();
            this.cmbHB = new System.Windows.Forms.ToolStripComboBox();
            this.tsddbOperation = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiSaveHb = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiUseHbFromDB = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiImportHB = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsmiReplaceRows = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiDelSelect = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmiSaveSelect = new System.Windows.Forms.ToolStripMenuItem();
            this.tsddbHelp = new System.Windows.Forms.ToolStripDropDownButton();
            this.tsmiHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.tsbHideRP = new System.Windows.Forms.ToolStripButton();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).BeginInit();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcDB)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDB)).BeginInit();
            this.panel2.SuspendLayout();
            this.tsMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // splitContainer1
            // 
            this.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 40);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Panel1.Controls.Add(this.gcDS);
            this.splitContainer1.Panel1.Controls.Add(this.panel1);
            this.splitContainer1.Panel2.Controls.Add(this.gcDB);
            this.splitContainer1.Panel2.Controls.Add(this.panel2);
            this.splitContainer1.Size = new System.Drawing.Size(809, 516);
            this.splitContainer1.SplitterDistance = 396;
            this.splitContainer1.TabIndex = 3;
            // 
            // gcDS
            // 
            this.gcDS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcDS.Location = new System.Drawing.Point(0, 20);
            this.gcDS.MainView = this.gvDS;
            this.gcDS.Name = "gcDS";
            this.gcDS.Size = new System.Drawing.Size(394, 494);
            this.gcDS.TabIndex = 0;
            this.gcDS.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvDS});
            // 
            // gvDS
            // 
            this.gvDS.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDS.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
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
            this.gvDS.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
            this.gvDS.Appearance.SelectedRow.BorderColor = System.Drawing.Color.Maroon;
            this.gvDS.Appearance.SelectedRow.Font = new System.Drawing.Font("Tahoma", 9F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))));
            this.gvDS.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDS.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvDS.Appearance.SelectedRow.Options.UseBorderColor = true;
            this.gvDS.Appearance.SelectedRow.Options.UseFont = true;
            this.gvDS.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            styleFormatCondition1.Appearance.Options.UseBackColor = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "1==0";
            styleFormatCondition1.Tag = true;
            styleFormatCondition1.Value1 = true;
            styleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Yellow;
            styleFormatCondition2.Appearance.Options.UseBackColor = true;
            styleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition2.Expression = "1==0";
            styleFormatCondition2.Tag = true;
            styleFormatCondition2.Value1 = true;
            styleFormatCondition3.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            styleFormatCondition3.Appearance.Options.UseBackColor = true;
            styleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition3.Expression = "1==0";
            styleFormatCondition3.Tag = true;
            styleFormatCondition3.Value1 = true;
            styleFormatCondition4.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            styleFormatCondition4.Appearance.Options.UseFont = true;
            styleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition4.Expression = "1==0";
            styleFormatCondition4.Tag = true;
            styleFormatCondition4.Value1 = true;
            this.gvDS.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1,
            styleFormatCondition2,
            styleFormatCondition3,
            styleFormatCondition4});
            this.gvDS.GridControl = this.gcDS;
            this.gvDS.Name = "gvDS";
            this.gvDS.OptionsBehavior.SummariesIgnoreNullValues = true;
            this.gvDS.OptionsSelection.MultiSelect = true;
            this.gvDS.OptionsView.ShowGroupPanel = false;
            this.gvDS.FocusedRowChanged += new DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(this.gvDS_FocusedRowChanged);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lblDS);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(394, 20);
            this.panel1.TabIndex = 1;
            // 
            // lblDS
            // 
            this.lblDS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblDS.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblDS.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblDS.Location = new System.Drawing.Point(0, 0);
            this.lblDS.Name = "lblDS";
            this.lblDS.Size = new System.Drawing.Size(394, 20);
            this.lblDS.TabIndex = 0;
            this.lblDS.Text = "текущие данные";
            this.lblDS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // gcDB
            // 
            this.gcDB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcDB.Location = new System.Drawing.Point(0, 20);
            this.gcDB.MainView = this.gvDB;
            this.gcDB.Name = "gcDB";
            this.gcDB.Size = new System.Drawing.Size(407, 494);
            this.gcDB.TabIndex = 2;
            this.gcDB.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvDB});
            // 
            // gvDB
            // 
            this.gvDB.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDB.Appearance.FocusedRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
            this.gvDB.Appearance.FocusedRow.Font = new System.Drawing.Font("Tahoma", 9F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))));
            this.gvDB.Appearance.FocusedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDB.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvDB.Appearance.FocusedRow.Options.UseFont = true;
            this.gvDB.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDB.Appearance.HideSelectionRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
            this.gvDB.Appearance.HideSelectionRow.BorderColor = System.Drawing.Color.Maroon;
            this.gvDB.Appearance.HideSelectionRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDB.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvDB.Appearance.HideSelectionRow.Options.UseBorderColor = true;
            this.gvDB.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvDB.Appearance.SelectedRow.BackColor2 = System.Drawing.Color.WhiteSmoke;
            this.gvDB.Appearance.SelectedRow.BorderColor = System.Drawing.Color.Maroon;
            this.gvDB.Appearance.SelectedRow.Font = new System.Drawing.Font("Tahoma", 9F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic))));
            this.gvDB.Appearance.SelectedRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvDB.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvDB.Appearance.SelectedRow.Options.UseBorderColor = true;
            this.gvDB.Appearance.SelectedRow.Options.UseFont = true;
            this.gvDB.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            styleFormatCondition5.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            styleFormatCondition5.Appearance.Options.UseBackColor = true;
            styleFormatCondition5.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition5.Expression = "1==0";
            styleFormatCondition5.Tag = true;
            styleFormatCondition5.Value1 = true;
            styleFormatCondition6.Appearance.BackColor = System.Drawing.Color.Yellow;
            styleFormatCondition6.Appearance.Options.UseBackColor = true;
            styleFormatCondition6.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition6.Expression = "1==0";
            styleFormatCondition6.Tag = true;
            styleFormatCondition6.Value1 = true;
            styleFormatCondition7.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            styleFormatCondition7.Appearance.Options.UseBackColor = true;
            styleFormatCondition7.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition7.Expression = "1==0";
            styleFormatCondition7.Tag = true;
            styleFormatCondition7.Value1 = true;
            styleFormatCondition8.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            styleFormatCondition8.Appearance.Options.UseBackColor = true;
            styleFormatCondition8.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition8.Expression = "1==0";
            styleFormatCondition8.Tag = true;
            styleFormatCondition8.Value1 = true;
            this.gvDB.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition5,
            styleFormatCondition6,
            styleFormatCondition7,
            styleFormatCondition8});
            this.gvDB.GridControl = this.gcDB;
            this.gvDB.Name = "gvDB";
            this.gvDB.OptionsBehavior.Editable = false;
            this.gvDB.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.Click;
            this.gvDB.OptionsBehavior.SummariesIgnoreNullValues = true;
            this.gvDB.OptionsView.ShowGroupPanel = false;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lblDB);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(407, 20);
            this.panel2.TabIndex = 3;
            // 
            // lblDB
            // 
            this.lblDB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblDB.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblDB.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblDB.Location = new System.Drawing.Point(0, 0);
            this.lblDB.Name = "lblDB";
            this.lblDB.Size = new System.Drawing.Size(407, 20);
            this.lblDB.TabIndex = 1;
            this.lblDB.Text = "в базе";
            this.lblDB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // tsMain
            // 
            this.tsMain.AutoSize = false;
            this.tsMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripLabel1,
            this.cmbHB,
            this.tsddbOperation,
            this.tsddbHelp,
            this.tsbHideRP});
            this.tsMain.Location = new System.Drawing.Point(0, 0);
            this.tsMain.Name = "tsMain";
            this.tsMain.Size = new System.Drawing.Size(809, 40);
            this.tsMain.TabIndex = 5;
            this.tsMain.Text = "toolStrip1";
            // 
            // toolStripLabel1
            // 
            this.toolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripLabel1.Font = new System.Drawing.Font("Segoe UI Semibold", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.toolStripLabel1.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.toolStripLabel1.Name = "toolStripLabel1";
            this.toolStripLabel1.Size = new System.Drawing.Size(137, 37);
            this.toolStripLabel1.Text = "Нужна синхронизация:";
            // 
            // cmbHB
            // 
            this.cmbHB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbHB.Font = new System.Drawing.Font("Segoe UI Semibold", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.cmbHB.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            this.cmbHB.Name = "cmbHB";
            this.cmbHB.Size = new System.Drawing.Size(200, 40);
            this.cmbHB.SelectedIndexChanged += new System.EventHandler(this.cmbHB_SelectedIndexChanged);
            // 
            // tsddbOperation
            // 
            this.tsddbOperation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.tsddbOperation.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiSaveHb,
            this.tsmiUseHbFromDB,
            this.tsmiImportHB,
            this.toolStripSeparator1,
            this.tsmiReplaceRows,
            this.tsmiDelSelect,
            this.tsmiSaveSelect});
            this.tsddbOperation.Image = ((System.Drawing.Image)(resources.GetObject("tsddbOperation.Image")));
            this.tsddbOperation.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbOperation.Name = "tsddbOperation";
            this.tsddbOperation.Size = new System.Drawing.Size(76, 37);
            this.tsddbOperation.Text = "Операции";
            // 
            // tsmiSaveHb
            // 
            this.tsmiSaveHb.Image = global::DRANOLOR.Properties.Resources.database_go16;
            this.tsmiSaveHb.Name = "tsmiSaveHb";
            this.tsmiSaveHb.Size = new System.Drawing.Size(351, 22);
            this.tsmiSaveHb.Text = "Сохранить справочник в БД";
            this.tsmiSaveHb.Click += new System.EventHandler(this.tsmiSaveHb_Click);
            // 
            // tsmiUseHbFromDB
            // 
            this.tsmiUseHbFromDB.Image = global::DRANOLOR.Properties.Resources.from_db;
            this.tsmiUseHbFromDB.Name = "tsmiUseHbFromDB";
            this.tsmiUseHbFromDB.Size = new System.Drawing.Size(351, 22);
            this.tsmiUseHbFromDB.Text = "Использовать справочник БД вместо выбранного";
            this.tsmiUseHbFromDB.Click += new System.EventHandler(this.tsmiUseHbFromDB_Click);
            // 
            // tsmiImportHB
            // 
            this.tsmiImportHB.Image = global::DRANOLOR.Properties.Resources.from_local_db;
            this.tsmiImportHB.Name = "tsmiImportHB";
            this.tsmiImportHB.Size = new System.Drawing.Size(351, 22);
            this.tsmiImportHB.Text = "Импортировать справочник из локальной базы";
            this.tsmiImportHB.Click += new System.EventHandler(this.tsmiImportHB_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(348, 6);
            // 
            // tsmiReplaceRows
            // 
            this.tsmiReplaceRows.Image = global::DRANOLOR.Properties.Resources.arrow_refresh;
            this.tsmiReplaceRows.Name = "tsmiReplaceRows";
            this.tsmiReplaceRows.Size = new System.Drawing.Size(351, 22);
            this.tsmiReplaceRows.Text = "Заменить строку слева строкой справа";
            this.tsmiReplaceRows.Click += new System.EventHandler(this.tsmiReplaceRows_Click);
            // 
            // tsmiDelSelect
            // 
            this.tsmiDelSelect.Image = global::DRANOLOR.Properties.Resources.del_select;
            this.tsmiDelSelect.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsmiDelSelect.Name = "tsmiDelSelect";
            this.tsmiDelSelect.Size = new System.Drawing.Size(351, 22);
            this.tsmiDelSelect.Text = "Удалить выбранные записи (БД не затрагивается)";
            this.tsmiDelSelect.Click += new System.EventHandler(this.tsmiDelSelect_Click);
            // 
            // tsmiSaveSelect
            // 
            this.tsmiSaveSelect.Image = global::DRANOLOR.Properties.Resources.save_select;
            this.tsmiSaveSelect.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsmiSaveSelect.Name = "tsmiSaveSelect";
            this.tsmiSaveSelect.Size = new System.Drawing.Size(351, 22);
            this.tsmiSaveSelect.Text = "Сохранить выбранные записи в БД";
            this.tsmiSaveSelect.Click += new System.EventHandler(this.tsmiSaveSelect_Click);
            // 
            // tsddbHelp
            // 
            this.tsddbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.tsddbHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmiHelp});
            this.tsddbHelp.Image = ((System.Drawing.Image)(resources.GetObject("tsddbHelp.Image")));
            this.tsddbHelp.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsddbHelp.Name = "tsddbHelp";
            this.tsddbHelp.Size = new System.Drawing.Size(66, 37);
            this.tsddbHelp.Text = "Справка";
            // 
            // tsmiHelp
            // 
            this.tsmiHelp.Image = global::DRANOLOR.Properties.Resources.help;
            this.tsmiHelp.Name = "tsmiHelp";
            this.tsmiHelp.Size = new System.Drawing.Size(148, 22);
            this.tsmiHelp.Text = "Обозначения";
            this.tsmiHelp.Click += new System.EventHandler(this.tsmiHelp_Click);
            // 
            // tsbHideRP
            // 
            this.tsbHideRP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbHideRP.Image = global::DRANOLOR.Properties.Resources.hidePanel;
            this.tsbHideRP.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbHideRP.Name = "tsbHideRP";
            this.tsbHideRP.Size = new System.Drawing.Size(23, 37);
            this.tsbHideRP.Text = "Скрыть/отобразить правую панель";
            this.tsbHideRP.Click += new System.EventHandler(this.tsbHideRP_Click);
            // 
            // frmSync
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(809, 556);
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.tsMain);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmSync";
            this.Text = "Работа со справочниками";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).EndInit();
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gcDB)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDB)).EndInit();
            this.panel2.ResumeLayout(false);
            this.tsMain.ResumeLayout(false);
            this.tsMain.PerformLayout();
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.SplitContainer splitContainer1;
        private DevExpress.XtraGrid.GridControl gcDS;
        private DevExpress.XtraGrid.Views.Grid.GridView gvDS;
        private DevExpress.XtraGrid.GridControl gcDB;
        private DevExpress.XtraGrid.Views.Grid.GridView gvDB;
        private System.Windows.Forms.ToolStrip tsMain;
        private System.Windows.Forms.ToolStripLabel toolStripLabel1;
        private System.Windows.Forms.ToolStripComboBox cmbHB;
        private System.Windows.Forms.ToolStripDropDownButton tsddbOperation;
        private System.Windows.Forms.ToolStripMenuItem tsmiSaveHb;
        private System.Windows.Forms.ToolStripMenuItem tsmiDelSelect;
        private System.Windows.Forms.ToolStripMenuItem tsmiSaveSelect;
        private System.Windows.Forms.ToolStripMenuItem tsmiUseHbFromDB;
        private System.Windows.Forms.ToolStripMenuItem tsmiReplaceRows;
        private System.Windows.Forms.ToolStripDropDownButton tsddbHelp;
        private System.Windows.Forms.ToolStripMenuItem tsmiHelp;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label lblDS;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblDB;
        private System.Windows.Forms.ToolStripMenuItem tsmiImportHB;
        private System.Windows.Forms.ToolStripButton tsbHideRP;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
    }
}
