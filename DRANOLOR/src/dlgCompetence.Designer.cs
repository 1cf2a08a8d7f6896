namespace DRANOLOR
{
    partial class dlgCompetence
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
            this.RepositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.RepositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.gvCmpt = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.IDCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IDCmptCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.SelectCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IndexCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemRichTextEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit();
            this.NameCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.IndexIndCol = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gcCmpt = new DevExpress.XtraGrid.GridControl();
            this.tsbUnselSel = new System.Windows.Forms.ToolStripButton();
            this.tsbSelSel = new System.Windows.Forms.ToolStripButton();
            this.tsbUnselAll = new System.Windows.Forms.ToolStripButton();
            this.tsbSelAll = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSelByChildsContent = new System.Windows.Forms.ToolStripButton();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.Cancel_Button = new System.Windows.Forms.Button();
            this.OK_Button = new System.Windows.Forms.Button();
            this.lblDiscName = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvCmpt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemRichTextEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcCmpt)).BeginInit();
            this.ToolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // RepositoryItemCheckEdit1
            // 
            this.RepositoryItemCheckEdit1.AutoHeight = false;
            this.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1";
            // 
            // RepositoryItemMemoEdit1
            // 
            this.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1";
            this.RepositoryItemMemoEdit1.ReadOnly = true;
            // 
            // gvCmpt
            // 
            this.gvCmpt.Appearance.FocusedRow.BackColor = System.Drawing.Color.Lavender;
            this.gvCmpt.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvCmpt.ColumnPanelRowHeight = 22;
            this.gvCmpt.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.IDCol,
            this.IDCmptCol,
            this.SelectCol,
            this.IndexCol,
            this.NameCol,
            this.IndexIndCol});
            this.gvCmpt.GridControl = this.gcCmpt;
            this.gvCmpt.Name = "gvCmpt";
            this.gvCmpt.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvCmpt.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.gvCmpt.OptionsSelection.EnableAppearanceHideSelection = false;
            this.gvCmpt.OptionsSelection.MultiSelect = true;
            this.gvCmpt.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CellSelect;
            this.gvCmpt.OptionsView.RowAutoHeight = true;
            this.gvCmpt.OptionsView.ShowGroupPanel = false;
            this.gvCmpt.RowCellStyle += new DevExpress.XtraGrid.Views.Grid.RowCellStyleEventHandler(this.gvCmpt_RowCellStyle);
            // 
            // IDCol
            // 
            this.IDCol.Caption = "Код";
            this.IDCol.FieldName = "Код";
            this.IDCol.Name = "IDCol";
            // 
            // IDCmptCol
            // 
            this.IDCmptCol.Caption = "КодКомпетенции";
            this.IDCmptCol.FieldName = "КодКомпетенции";
            this.IDCmptCol.Name = "IDCmptCol";
            // 
            // SelectCol
            // 
            this.SelectCol.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.SelectCol.AppearanceHeader.Options.UseFont = true;
            this.SelectCol.AppearanceHeader.Options.UseTextOptions = true;
            this.SelectCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.SelectCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.SelectCol.Caption = "+";
            this.SelectCol.ColumnEdit = this.RepositoryItemCheckEdit1;
            this.SelectCol.FieldName = "Select";
            this.SelectCol.Name = "SelectCol";
            this.SelectCol.OptionsColumn.FixedWidth = true;
            this.SelectCol.Visible = true;
            this.SelectCol.VisibleIndex = 0;
            this.SelectCol.Width = 25;
            // 
            // IndexCol
            // 
            this.IndexCol.AppearanceCell.Options.UseTextOptions = true;
            this.IndexCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.IndexCol.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.IndexCol.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.IndexCol.AppearanceHeader.Options.UseFont = true;
            this.IndexCol.AppearanceHeader.Options.UseTextOptions = true;
            this.IndexCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.IndexCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.IndexCol.Caption = "Индекс";
            this.IndexCol.ColumnEdit = this.repositoryItemRichTextEdit1;
            this.IndexCol.FieldName = "ШифрКомпетенции";
            this.IndexCol.Name = "IndexCol";
            this.IndexCol.OptionsColumn.AllowEdit = false;
            this.IndexCol.OptionsColumn.FixedWidth = true;
            this.IndexCol.Visible = true;
            this.IndexCol.VisibleIndex = 1;
            this.IndexCol.Width = 90;
            // 
            // repositoryItemRichTextEdit1
            // 
            this.repositoryItemRichTextEdit1.Appearance.Options.UseTextOptions = true;
            this.repositoryItemRichTextEdit1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.repositoryItemRichTextEdit1.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html;
            this.repositoryItemRichTextEdit1.Name = "repositoryItemRichTextEdit1";
            this.repositoryItemRichTextEdit1.ShowCaretInReadOnly = false;
            // 
            // NameCol
            // 
            this.NameCol.AppearanceHeader.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.NameCol.AppearanceHeader.Options.UseFont = true;
            this.NameCol.AppearanceHeader.Options.UseTextOptions = true;
            this.NameCol.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.NameCol.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.NameCol.Caption = "Содержание";
            this.NameCol.ColumnEdit = this.RepositoryItemMemoEdit1;
            this.NameCol.FieldName = "Наименование";
            this.NameCol.Name = "NameCol";
            this.NameCol.OptionsColumn.AllowEdit = false;
            this.NameCol.Visible = true;
            this.NameCol.VisibleIndex = 2;
            this.NameCol.Width = 440;
            // 
            // IndexIndCol
            // 
            this.IndexIndCol.Caption = "Индекс";
            this.IndexIndCol.ColumnEdit = this.repositoryItemRichTextEdit1;
            this.IndexIndCol.FieldName = "Шифр";
            this.IndexIndCol.Name = "IndexIndCol";
            this.IndexIndCol.OptionsColumn.AllowEdit = false;
            this.IndexIndCol.OptionsColumn.FixedWidth = true;
            this.IndexIndCol.Width = 90;
            // 
            // gcCmpt
            // 
            this.gcCmpt.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gcCmpt.Location = new System.Drawing.Point(7, 96);
            this.gcCmpt.MainView = this.gvCmpt;
            this.gcCmpt.Name = "gcCmpt";
            this.gcCmpt.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemCheckEdit1,
            this.RepositoryItemMemoEdit1,
            this.repositoryItemRichTextEdit1});
            this.gcCmpt.Size = new System.Drawing.Size(641, 426);
            this.gcCmpt.TabIndex = 17;
            this.gcCmpt.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvCmpt});
            this.gcCmpt.Click += new System.EventHandler(this.gcCmpt_Click);
            // 
            // tsbUnselSel
            // 
            this.tsbUnselSel.Image = global::DRANOLOR.Properties.Resources.unsel_sel;
            this.tsbUnselSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnselSel.Name = "tsbUnselSel";
            this.tsbUnselSel.Size = new System.Drawing.Size(131, 22);
            this.tsbUnselSel.Text = "Снять выделенные";
            this.tsbUnselSel.Click += new System.EventHandler(this.tsbUnselSel_Click);
            // 
            // tsbSelSel
            // 
            this.tsbSelSel.Image = global::DRANOLOR.Properties.Resources.sel_sel;
            this.tsbSelSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelSel.Name = "tsbSelSel";
            this.tsbSelSel.Size = new System.Drawing.Size(151, 22);
            this.tsbSelSel.Text = "Отметить выделенные";
            this.tsbSelSel.Click += new System.EventHandler(this.tsbSelSel_Click);
            // 
            // tsbUnselAll
            // 
            this.tsbUnselAll.Image = global::DRANOLOR.Properties.Resources.hide;
            this.tsbUnselAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnselAll.Name = "tsbUnselAll";
            this.tsbUnselAll.Size = new System.Drawing.Size(80, 22);
            this.tsbUnselAll.Text = "Снять все";
            this.tsbUnselAll.Click += new System.EventHandler(this.tsbUnselAll_Click);
            // 
            // tsbSelAll
            // 
            this.tsbSelAll.Image = global::DRANOLOR.Properties.Resources.show;
            this.tsbSelAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelAll.Name = "tsbSelAll";
            this.tsbSelAll.Size = new System.Drawing.Size(100, 22);
            this.tsbSelAll.Text = "Отметить все";
            this.tsbSelAll.Click += new System.EventHandler(this.tsbSelAll_Click);
            // 
            // ToolStripSeparator1
            // 
            this.ToolStripSeparator1.Name = "ToolStripSeparator1";
            this.ToolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbSelByChildsContent
            // 
            this.tsbSelByChildsContent.Image = global::DRANOLOR.Properties.Resources.checkedcombobox_edit;
            this.tsbSelByChildsContent.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelByChildsContent.Name = "tsbSelByChildsContent";
            this.tsbSelByChildsContent.Size = new System.Drawing.Size(155, 22);
            this.tsbSelByChildsContent.Text = "Уточнить компетенции";
            this.tsbSelByChildsContent.ToolTipText = "Будут отмечены компетенции, выбранные в дочерних компонентах";
            this.tsbSelByChildsContent.Click += new System.EventHandler(this.tsbSelByChildsContent_Click);
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbSelByChildsContent,
            this.ToolStripSeparator1,
            this.tsbSelAll,
            this.tsbUnselAll,
            this.tsbSelSel,
            this.tsbUnselSel});
            this.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
            this.ToolStrip1.Location = new System.Drawing.Point(12, 68);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.Size = new System.Drawing.Size(635, 25);
            this.ToolStrip1.TabIndex = 16;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // Cancel_Button
            // 
            this.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.Cancel_Button.BackColor = System.Drawing.Color.Transparent;
            this.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.Cancel_Button.Location = new System.Drawing.Point(540, 527);
            this.Cancel_Button.Name = "Cancel_Button";
            this.Cancel_Button.Size = new System.Drawing.Size(98, 30);
            this.Cancel_Button.TabIndex = 13;
            this.Cancel_Button.Text = "Отмена";
            this.Cancel_Button.UseVisualStyleBackColor = false;
            // 
            // OK_Button
            // 
            this.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.OK_Button.BackColor = System.Drawing.Color.Transparent;
            this.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.OK_Button.Location = new System.Drawing.Point(440, 527);
            this.OK_Button.Name = "OK_Button";
            this.OK_Button.Size = new System.Drawing.Size(98, 30);
            this.OK_Button.TabIndex = 12;
            this.OK_Button.Text = "OK";
            this.OK_Button.UseVisualStyleBackColor = false;
            // 
            // lblDiscName
            // 
            this.lblDiscName.BackColor = System.Drawing.Color.Gainsboro;
            this.lblDiscName.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F);
            this.lblDiscName.ForeColor = System.Drawing.Color.Black;
            this.lblDiscName.Location = new System.Drawing.Point(8, 4);
            this.lblDiscName.Name = "lblDiscName";
            this.lblDiscName.Size = new System.Drawing.Size(640, 32);
            this.lblDiscName.TabIndex = 14;
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(9, 46);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(75, 13);
            this.Label1.TabIndex = 15;
            this.Label1.Text = "Компетенции";
            // 
            // dlgCompetence
            // 
            this.AcceptButton = this.OK_Button;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.Cancel_Button;
            this.ClientSize = new System.Drawing.Size(654, 561);
            this.Controls.Add(this.gcCmpt);
            this.Controls.Add(this.ToolStrip1);
            this.Controls.Add(this.Cancel_Button);
            this.Controls.Add(this.OK_Button);
            this.Controls.Add(this.lblDiscName);
            this.Controls.Add(this.Label1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgCompetence";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Формируемые компетенции";
            this.Load += new System.EventHandler(this.dlgCompetence_Load);
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemCheckEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvCmpt)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemRichTextEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gcCmpt)).EndInit();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal DevExpress.XtraGrid.Columns.GridColumn IndexCol;
        internal DevExpress.XtraGrid.Columns.GridColumn SelectCol;
        internal DevExpress.XtraGrid.Columns.GridColumn IDCmptCol;
        internal DevExpress.XtraGrid.Columns.GridColumn IDCol;
        internal DevExpress.XtraGrid.Views.Grid.GridView gvCmpt;
        internal DevExpress.XtraGrid.Columns.GridColumn NameCol;
        internal DevExpress.XtraGrid.GridControl gcCmpt;
        internal System.Windows.Forms.ToolStripButton tsbUnselSel;
        internal System.Windows.Forms.ToolStripButton tsbSelSel;
        internal System.Windows.Forms.ToolStripButton tsbUnselAll;
        internal System.Windows.Forms.ToolStripButton tsbSelAll;
        internal System.Windows.Forms.ToolStripSeparator ToolStripSeparator1;
        internal System.Windows.Forms.ToolStripButton tsbSelByChildsContent;
        internal System.Windows.Forms.ToolStrip ToolStrip1;
        internal System.Windows.Forms.Button Cancel_Button;
        internal System.Windows.Forms.Button OK_Button;
        internal System.Windows.Forms.Label lblDiscName;
        internal System.Windows.Forms.Label Label1;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit1;
        private DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit repositoryItemRichTextEdit1;
        private DevExpress.XtraGrid.Columns.GridColumn IndexIndCol;
    }
}
