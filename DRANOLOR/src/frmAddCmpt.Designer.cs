namespace DRANOLOR
{
    partial class frmAddCmpt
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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddCmpt));
            this.bOK = new System.Windows.Forms.Button();
            this.bCancel = new System.Windows.Forms.Button();
            this.lblIndex = new System.Windows.Forms.Label();
            this.txtIndex = new System.Windows.Forms.TextBox();
            this.txtName = new System.Windows.Forms.TextBox();
            this.lblName = new System.Windows.Forms.Label();
            this.lTargets = new System.Windows.Forms.ListView();
            this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
            this.leditVidCmpt = new DevExpress.XtraEditors.LookUpEdit();
            this.leditTCmpt = new DevExpress.XtraEditors.LookUpEdit();
            this.leditSource = new DevExpress.XtraEditors.LookUpEdit();
            this.Label6 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.pCmpt = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.linkTarget = new System.Windows.Forms.LinkLabel();
            ((System.ComponentModel.ISupportInitialize)(this.leditVidCmpt.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.leditTCmpt.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.leditSource.Properties)).BeginInit();
            this.pCmpt.SuspendLayout();
            this.panel1.SuspendLayout();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.SuspendLayout();
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(512, 4);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 35;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(593, 4);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 34;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // lblIndex
            // 
            this.lblIndex.AutoSize = true;
            this.lblIndex.Location = new System.Drawing.Point(3, 7);
            this.lblIndex.Name = "lblIndex";
            this.lblIndex.Size = new System.Drawing.Size(44, 13);
            this.lblIndex.TabIndex = 36;
            this.lblIndex.Text = "Индекс";
            // 
            // txtIndex
            // 
            this.txtIndex.Location = new System.Drawing.Point(53, 3);
            this.txtIndex.Name = "txtIndex";
            this.txtIndex.Size = new System.Drawing.Size(100, 21);
            this.txtIndex.TabIndex = 37;
            // 
            // txtName
            // 
            this.txtName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtName.Location = new System.Drawing.Point(0, 21);
            this.txtName.Multiline = true;
            this.txtName.Name = "txtName";
            this.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtName.Size = new System.Drawing.Size(393, 162);
            this.txtName.TabIndex = 39;
            // 
            // lblName
            // 
            this.lblName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblName.Location = new System.Drawing.Point(0, 0);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(393, 21);
            this.lblName.TabIndex = 38;
            this.lblName.Text = "Содержание";
            this.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lTargets
            // 
            this.lTargets.BackColor = System.Drawing.SystemColors.Window;
            this.lTargets.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.columnHeader1});
            this.lTargets.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lTargets.ForeColor = System.Drawing.SystemColors.Highlight;
            this.lTargets.FullRowSelect = true;
            this.lTargets.GridLines = true;
            this.lTargets.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.lTargets.Location = new System.Drawing.Point(0, 21);
            this.lTargets.MultiSelect = false;
            this.lTargets.Name = "lTargets";
            this.lTargets.ShowItemToolTips = true;
            this.lTargets.Size = new System.Drawing.Size(274, 162);
            this.lTargets.TabIndex = 43;
            this.lTargets.TileSize = new System.Drawing.Size(250, 20);
            this.lTargets.UseCompatibleStateImageBehavior = false;
            this.lTargets.View = System.Windows.Forms.View.Details;
            // 
            // columnHeader1
            // 
            this.columnHeader1.Text = "Закрепить за...";
            this.columnHeader1.Width = 267;
            // 
            // leditVidCmpt
            // 
            this.leditVidCmpt.Location = new System.Drawing.Point(545, 4);
            this.leditVidCmpt.Name = "leditVidCmpt";
            this.leditVidCmpt.Properties.Appearance.Options.UseTextOptions = true;
            this.leditVidCmpt.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.leditVidCmpt.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.leditVidCmpt.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Значение", "Значение")});
            this.leditVidCmpt.Properties.NullText = "-";
            this.leditVidCmpt.Properties.PopupFormMinSize = new System.Drawing.Size(50, 20);
            this.leditVidCmpt.Properties.ShowFooter = false;
            this.leditVidCmpt.Properties.ShowHeader = false;
            this.leditVidCmpt.Size = new System.Drawing.Size(114, 20);
            this.leditVidCmpt.TabIndex = 60;
            // 
            // leditTCmpt
            // 
            this.leditTCmpt.Location = new System.Drawing.Point(397, 4);
            this.leditTCmpt.Name = "leditTCmpt";
            this.leditTCmpt.Properties.Appearance.Options.UseTextOptions = true;
            this.leditTCmpt.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.leditTCmpt.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.leditTCmpt.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Значение", "Значение")});
            this.leditTCmpt.Properties.DropDownRows = 4;
            this.leditTCmpt.Properties.NullText = "-";
            this.leditTCmpt.Properties.PopupFormMinSize = new System.Drawing.Size(50, 20);
            this.leditTCmpt.Properties.ShowFooter = false;
            this.leditTCmpt.Properties.ShowHeader = false;
            this.leditTCmpt.Size = new System.Drawing.Size(92, 20);
            this.leditTCmpt.TabIndex = 59;
            // 
            // leditSource
            // 
            this.leditSource.Location = new System.Drawing.Point(242, 4);
            this.leditSource.Name = "leditSource";
            this.leditSource.Properties.Appearance.Options.UseTextOptions = true;
            this.leditSource.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.leditSource.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.leditSource.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Код", "Код", 20, DevExpress.Utils.FormatType.None, "", false, DevExpress.Utils.HorzAlignment.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Значение", "Значение")});
            this.leditSource.Properties.NullText = "-";
            this.leditSource.Properties.PopupFormMinSize = new System.Drawing.Size(50, 20);
            this.leditSource.Properties.ShowFooter = false;
            this.leditSource.Properties.ShowHeader = false;
            this.leditSource.Size = new System.Drawing.Size(92, 20);
            this.leditSource.TabIndex = 58;
            // 
            // Label6
            // 
            this.Label6.AutoSize = true;
            this.Label6.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.Label6.Location = new System.Drawing.Point(513, 7);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(26, 13);
            this.Label6.TabIndex = 57;
            this.Label6.Text = "Вид";
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.Label4.Location = new System.Drawing.Point(181, 7);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(55, 13);
            this.Label4.TabIndex = 55;
            this.Label4.Text = "Источник";
            // 
            // Label5
            // 
            this.Label5.AutoSize = true;
            this.Label5.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.Label5.Location = new System.Drawing.Point(366, 7);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(25, 13);
            this.Label5.TabIndex = 56;
            this.Label5.Text = "Тип";
            // 
            // pCmpt
            // 
            this.pCmpt.Controls.Add(this.lblIndex);
            this.pCmpt.Controls.Add(this.leditVidCmpt);
            this.pCmpt.Controls.Add(this.txtIndex);
            this.pCmpt.Controls.Add(this.Label6);
            this.pCmpt.Controls.Add(this.leditTCmpt);
            this.pCmpt.Controls.Add(this.Label4);
            this.pCmpt.Controls.Add(this.leditSource);
            this.pCmpt.Controls.Add(this.Label5);
            this.pCmpt.Dock = System.Windows.Forms.DockStyle.Top;
            this.pCmpt.Location = new System.Drawing.Point(0, 0);
            this.pCmpt.Name = "pCmpt";
            this.pCmpt.Size = new System.Drawing.Size(671, 29);
            this.pCmpt.TabIndex = 61;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.bCancel);
            this.panel1.Controls.Add(this.bOK);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 212);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(671, 30);
            this.panel1.TabIndex = 62;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 29);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.txtName);
            this.splitContainer1.Panel1.Controls.Add(this.lblName);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.lTargets);
            this.splitContainer1.Panel2.Controls.Add(this.linkTarget);
            this.splitContainer1.Size = new System.Drawing.Size(671, 183);
            this.splitContainer1.SplitterDistance = 393;
            this.splitContainer1.TabIndex = 63;
            // 
            // linkTarget
            // 
            this.linkTarget.Dock = System.Windows.Forms.DockStyle.Top;
            this.linkTarget.Location = new System.Drawing.Point(0, 0);
            this.linkTarget.Name = "linkTarget";
            this.linkTarget.Size = new System.Drawing.Size(274, 21);
            this.linkTarget.TabIndex = 45;
            this.linkTarget.TabStop = true;
            this.linkTarget.Text = "Закрепить за...";
            this.linkTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linkTarget.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkTarget_LinkClicked);
            // 
            // frmAddCmpt
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(671, 242);
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.pCmpt);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddCmpt";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Редактор компетенций";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmAddCmpt_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.leditVidCmpt.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.leditTCmpt.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.leditSource.Properties)).EndInit();
            this.pCmpt.ResumeLayout(false);
            this.pCmpt.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Label lblIndex;
        private System.Windows.Forms.TextBox txtIndex;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.ListView lTargets;
        private System.Windows.Forms.ColumnHeader columnHeader1;
        internal DevExpress.XtraEditors.LookUpEdit leditVidCmpt;
        internal DevExpress.XtraEditors.LookUpEdit leditTCmpt;
        internal DevExpress.XtraEditors.LookUpEdit leditSource;
        internal System.Windows.Forms.Label Label6;
        internal System.Windows.Forms.Label Label4;
        internal System.Windows.Forms.Label Label5;
        private System.Windows.Forms.Panel pCmpt;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.LinkLabel linkTarget;
    }
}
