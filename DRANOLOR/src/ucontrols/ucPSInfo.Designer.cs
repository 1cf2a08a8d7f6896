namespace DRANOLOR.ucontrols
{
    partial class ucPSInfo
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
            DevExpress.XtraTreeList.StyleFormatConditions.TreeListFormatRule treeListFormatRule1 = new DevExpress.XtraTreeList.StyleFormatConditions.TreeListFormatRule();
            DevExpress.XtraEditors.FormatConditionRuleExpression formatConditionRuleExpression1 = new DevExpress.XtraEditors.FormatConditionRuleExpression();
            this.tList = new DevExpress.XtraTreeList.TreeList();
            this.clPS_Sel = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.clPS_Code = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clPS_Name = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clPS_DocDate = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clPS_Doc = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.clPS_Date = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.pFilter = new System.Windows.Forms.Panel();
            this.chkShowAll = new System.Windows.Forms.CheckBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblObjName = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.tList)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            this.pFilter.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tList
            // 
            this.tList.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(236, 232, 201);
            this.tList.Appearance.Empty.BackColor2 = System.Drawing.Color.White;
            this.tList.Appearance.Empty.Options.UseBackColor = true;
            this.tList.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(221, 231, 234);
            this.tList.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(221, 231, 234);
            this.tList.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.EvenRow.Options.UseBackColor = true;
            this.tList.Appearance.EvenRow.Options.UseBorderColor = true;
            this.tList.Appearance.EvenRow.Options.UseForeColor = true;
            this.tList.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.tList.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.FocusedCell.Options.UseBackColor = true;
            this.tList.Appearance.FocusedCell.Options.UseForeColor = true;
            this.tList.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(200, 192, 157);
            this.tList.Appearance.FocusedRow.BorderColor = System.Drawing.Color.FromArgb(226, 219, 188);
            this.tList.Appearance.FocusedRow.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.FocusedRow.Options.UseBackColor = true;
            this.tList.Appearance.FocusedRow.Options.UseBorderColor = true;
            this.tList.Appearance.FocusedRow.Options.UseForeColor = true;
            this.tList.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(216, 209, 170);
            this.tList.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(216, 209, 170);
            this.tList.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.FooterPanel.Options.UseBackColor = true;
            this.tList.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.tList.Appearance.FooterPanel.Options.UseForeColor = true;
            this.tList.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(216, 209, 179);
            this.tList.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(216, 209, 179);
            this.tList.Appearance.GroupButton.Options.UseBackColor = true;
            this.tList.Appearance.GroupButton.Options.UseBorderColor = true;
            this.tList.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(236, 232, 201);
            this.tList.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(236, 232, 201);
            this.tList.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.GroupFooter.Options.UseBackColor = true;
            this.tList.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.tList.Appearance.GroupFooter.Options.UseForeColor = true;
            this.tList.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(216, 209, 170);
            this.tList.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(216, 209, 170);
            this.tList.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.tList.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.tList.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.tList.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(237, 230, 203);
            this.tList.Appearance.HideSelectionRow.BorderColor = System.Drawing.Color.FromArgb(237, 230, 203);
            this.tList.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.tList.Appearance.HideSelectionRow.Options.UseBorderColor = true;
            this.tList.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.tList.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(216, 209, 170);
            this.tList.Appearance.HorzLine.Options.UseBackColor = true;
            this.tList.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(242, 244, 236);
            this.tList.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(242, 244, 236);
            this.tList.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.OddRow.Options.UseBackColor = true;
            this.tList.Appearance.OddRow.Options.UseBorderColor = true;
            this.tList.Appearance.OddRow.Options.UseForeColor = true;
            this.tList.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(251, 252, 247);
            this.tList.Appearance.Preview.Font = new System.Drawing.Font("Verdana", 7.5F);
            this.tList.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(148, 148, 148);
            this.tList.Appearance.Preview.Options.UseBackColor = true;
            this.tList.Appearance.Preview.Options.UseFont = true;
            this.tList.Appearance.Preview.Options.UseForeColor = true;
            this.tList.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(242, 244, 236);
            this.tList.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.Row.Options.UseBackColor = true;
            this.tList.Appearance.Row.Options.UseForeColor = true;
            this.tList.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(221, 215, 188);
            this.tList.Appearance.SelectedRow.BorderColor = System.Drawing.Color.FromArgb(237, 230, 203);
            this.tList.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black;
            this.tList.Appearance.SelectedRow.Options.UseBackColor = true;
            this.tList.Appearance.SelectedRow.Options.UseBorderColor = true;
            this.tList.Appearance.SelectedRow.Options.UseForeColor = true;
            this.tList.Appearance.TreeLine.BackColor = System.Drawing.Color.FromArgb(122, 114, 113);
            this.tList.Appearance.TreeLine.Options.UseBackColor = true;
            this.tList.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(216, 209, 170);
            this.tList.Appearance.VertLine.Options.UseBackColor = true;
            this.tList.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.clPS_Sel,
            this.clPS_Code,
            this.clPS_Name,
            this.clPS_DocDate,
            this.clPS_Doc,
            this.clPS_Date,
            this.treeListColumn1});
            this.tList.Cursor = System.Windows.Forms.Cursors.Default;
            this.tList.Dock = System.Windows.Forms.DockStyle.Fill;
            treeListFormatRule1.ApplyToRow = true;
            treeListFormatRule1.Name = "Format0";
            formatConditionRuleExpression1.Appearance.BackColor = System.Drawing.Color.LightGray;
            formatConditionRuleExpression1.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Strikeout);
            formatConditionRuleExpression1.Appearance.Options.UseBackColor = true;
            formatConditionRuleExpression1.Appearance.Options.UseFont = true;
            formatConditionRuleExpression1.Expression = "[НеДействует] == True OR [НеДействует] == 1";
            treeListFormatRule1.Rule = formatConditionRuleExpression1;
            this.tList.FormatRules.Add(treeListFormatRule1);
            this.tList.Location = new System.Drawing.Point(0, 78);
            this.tList.Name = "tList";
            this.tList.OptionsFind.AllowIncrementalSearch = true;
            this.tList.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.tList.OptionsSelection.EnableAppearanceFocusedRow = false;
            this.tList.OptionsSelection.MultiSelect = true;
            this.tList.OptionsView.AutoWidth = false;
            this.tList.OptionsView.EnableAppearanceEvenRow = true;
            this.tList.OptionsView.EnableAppearanceOddRow = true;
            this.tList.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.RowFullFocus;
            this.tList.OptionsView.ShowIndicator = false;
            this.tList.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemCheckEdit1});
            this.tList.Size = new System.Drawing.Size(750, 422);
            this.tList.TabIndex = 293;
            this.tList.CellValueChanging += new DevExpress.XtraTreeList.CellValueChangedEventHandler(this.tList_CellValueChanging);
            this.tList.Resize += new System.EventHandler(this.tList_Resize);
            // 
            // clPS_Sel
            // 
            this.clPS_Sel.AppearanceCell.Options.UseTextOptions = true;
            this.clPS_Sel.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Sel.AppearanceHeader.Options.UseTextOptions = true;
            this.clPS_Sel.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Sel.Caption = "*";
            this.clPS_Sel.ColumnEdit = this.repositoryItemCheckEdit1;
            this.clPS_Sel.FieldName = "*";
            this.clPS_Sel.Name = "clPS_Sel";
            this.clPS_Sel.Width = 38;
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // clPS_Code
            // 
            this.clPS_Code.AppearanceCell.Options.UseTextOptions = true;
            this.clPS_Code.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Code.AppearanceHeader.Options.UseTextOptions = true;
            this.clPS_Code.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Code.Caption = "Код";
            this.clPS_Code.FieldName = "Код";
            this.clPS_Code.Name = "clPS_Code";
            this.clPS_Code.OptionsColumn.AllowEdit = false;
            this.clPS_Code.OptionsColumn.FixedWidth = true;
            this.clPS_Code.Visible = true;
            this.clPS_Code.VisibleIndex = 0;
            this.clPS_Code.Width = 70;
            // 
            // clPS_Name
            // 
            this.clPS_Name.AppearanceHeader.Options.UseTextOptions = true;
            this.clPS_Name.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Name.Caption = "Наименование";
            this.clPS_Name.FieldName = "Наименование";
            this.clPS_Name.Name = "clPS_Name";
            this.clPS_Name.OptionsColumn.AllowEdit = false;
            this.clPS_Name.OptionsColumn.ReadOnly = true;
            this.clPS_Name.Visible = true;
            this.clPS_Name.VisibleIndex = 1;
            this.clPS_Name.Width = 642;
            // 
            // clPS_DocDate
            // 
            this.clPS_DocDate.AppearanceCell.Options.UseTextOptions = true;
            this.clPS_DocDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_DocDate.AppearanceHeader.Options.UseTextOptions = true;
            this.clPS_DocDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_DocDate.Caption = "Номер док.";
            this.clPS_DocDate.FieldName = "ДокМинТруд";
            this.clPS_DocDate.Name = "clPS_DocDate";
            this.clPS_DocDate.OptionsColumn.AllowEdit = false;
            this.clPS_DocDate.OptionsColumn.FixedWidth = true;
            this.clPS_DocDate.OptionsColumn.ReadOnly = true;
            this.clPS_DocDate.Width = 150;
            // 
            // clPS_Doc
            // 
            this.clPS_Doc.AppearanceCell.Options.UseTextOptions = true;
            this.clPS_Doc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Doc.AppearanceHeader.Options.UseTextOptions = true;
            this.clPS_Doc.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Doc.Caption = "Минюст";
            this.clPS_Doc.FieldName = "ДокМинЮст";
            this.clPS_Doc.Name = "clPS_Doc";
            this.clPS_Doc.OptionsColumn.AllowEdit = false;
            this.clPS_Doc.OptionsColumn.FixedWidth = true;
            this.clPS_Doc.OptionsColumn.ReadOnly = true;
            this.clPS_Doc.Width = 220;
            // 
            // clPS_Date
            // 
            this.clPS_Date.AppearanceCell.Options.UseTextOptions = true;
            this.clPS_Date.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Date.AppearanceHeader.Options.UseTextOptions = true;
            this.clPS_Date.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.clPS_Date.Caption = "Дата";
            this.clPS_Date.FieldName = "Дата";
            this.clPS_Date.Name = "clPS_Date";
            this.clPS_Date.OptionsColumn.AllowEdit = false;
            this.clPS_Date.OptionsColumn.FixedWidth = true;
            this.clPS_Date.OptionsColumn.ReadOnly = true;
            this.clPS_Date.OptionsColumn.ShowInCustomizationForm = false;
            this.clPS_Date.Width = 107;
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.Caption = "x";
            this.treeListColumn1.FieldName = "НеДействует";
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.OptionsColumn.AllowEdit = false;
            this.treeListColumn1.OptionsColumn.FixedWidth = true;
            this.treeListColumn1.Width = 20;
            // 
            // pFilter
            // 
            this.pFilter.Controls.Add(this.chkShowAll);
            this.pFilter.Dock = System.Windows.Forms.DockStyle.Top;
            this.pFilter.Location = new System.Drawing.Point(0, 53);
            this.pFilter.Name = "pFilter";
            this.pFilter.Size = new System.Drawing.Size(750, 25);
            this.pFilter.TabIndex = 294;
            // 
            // chkShowAll
            // 
            this.chkShowAll.AutoSize = true;
            this.chkShowAll.Location = new System.Drawing.Point(4, 4);
            this.chkShowAll.Name = "chkShowAll";
            this.chkShowAll.Size = new System.Drawing.Size(314, 17);
            this.chkShowAll.TabIndex = 0;
            this.chkShowAll.Text = "Показать все области профессиональной деятельности";
            this.chkShowAll.UseVisualStyleBackColor = true;
            this.chkShowAll.CheckedChanged += new System.EventHandler(this.chkShowAll_CheckedChanged);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lblObjName);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(750, 53);
            this.panel1.TabIndex = 295;
            // 
            // lblObjName
            // 
            this.lblObjName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblObjName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblObjName.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblObjName.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblObjName.Location = new System.Drawing.Point(4, 4);
            this.lblObjName.Name = "lblObjName";
            this.lblObjName.Size = new System.Drawing.Size(743, 34);
            this.lblObjName.TabIndex = 0;
            // 
            // ucPSInfo
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tList);
            this.Controls.Add(this.pFilter);
            this.Controls.Add(this.panel1);
            this.Name = "ucPSInfo";
            this.Size = new System.Drawing.Size(750, 500);
            ((System.ComponentModel.ISupportInitialize)(this.tList)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            this.pFilter.ResumeLayout(false);
            this.pFilter.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private DevExpress.XtraTreeList.TreeList tList;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clPS_Sel;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clPS_Code;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clPS_Name;
        private System.Windows.Forms.Panel pFilter;
        private System.Windows.Forms.CheckBox chkShowAll;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label lblObjName;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clPS_Doc;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clPS_Date;
        private DevExpress.XtraTreeList.Columns.TreeListColumn clPS_DocDate;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
    }
}
