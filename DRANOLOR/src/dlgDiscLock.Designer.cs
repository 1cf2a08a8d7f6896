namespace DRANOLOR
{
    partial class dlgDiscLock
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgDiscLock));
            this.panel1 = new System.Windows.Forms.Panel();
            this.txtName = new System.Windows.Forms.TextBox();
            this.lblTotalCount = new System.Windows.Forms.Label();
            this.ucFilter1 = new ucFilter();
            this.splitMain = new System.Windows.Forms.SplitContainer();
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.tsLabel = new System.Windows.Forms.ToolStripStatusLabel();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tsbSelectAll = new System.Windows.Forms.ToolStripButton();
            this.tsbUnselectAll = new System.Windows.Forms.ToolStripButton();
            this.tsbSelectSel = new System.Windows.Forms.ToolStripButton();
            this.tsbUnselectSel = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSetLock = new System.Windows.Forms.ToolStripButton();
            this.tsbSave = new System.Windows.Forms.ToolStripButton();
            this.panel1.SuspendLayout();
            this.splitMain.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.txtName);
            this.panel1.Controls.Add(this.lblTotalCount);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1008, 88);
            this.panel1.TabIndex = 2;
            // 
            // txtName
            // 
            this.txtName.BackColor = System.Drawing.SystemColors.Info;
            this.txtName.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtName.Font = new System.Drawing.Font("Tahoma", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.txtName.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.txtName.Location = new System.Drawing.Point(0, 0);
            this.txtName.Multiline = true;
            this.txtName.Name = "txtName";
            this.txtName.ReadOnly = true;
            this.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtName.Size = new System.Drawing.Size(1008, 60);
            this.txtName.TabIndex = 36;
            this.txtName.Text = "Здесь должно быть наименование дисциплины";
            // 
            // lblTotalCount
            // 
            this.lblTotalCount.AutoSize = true;
            this.lblTotalCount.Font = new System.Drawing.Font("Tahoma", 9F);
            this.lblTotalCount.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblTotalCount.Location = new System.Drawing.Point(3, 65);
            this.lblTotalCount.Name = "lblTotalCount";
            this.lblTotalCount.Size = new System.Drawing.Size(87, 14);
            this.lblTotalCount.TabIndex = 1;
            this.lblTotalCount.Text = "Всего ссылок:";
            // 
            // splitMain
            // 
            this.splitMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitMain.Location = new System.Drawing.Point(0, 310);
            this.splitMain.Name = "splitMain";
            this.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal;
            this.splitMain.Panel2Collapsed = true;
            this.splitMain.Size = new System.Drawing.Size(1008, 298);
            this.splitMain.SplitterDistance = 173;
            this.splitMain.TabIndex = 38;
            // 
            // statusStrip1
            // 
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsLabel});
            this.statusStrip1.Location = new System.Drawing.Point(0, 608);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(1008, 22);
            this.statusStrip1.TabIndex = 0;
            // 
            // tsLabel
            // 
            this.tsLabel.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.tsLabel.Name = "tsLabel";
            this.tsLabel.Size = new System.Drawing.Size(83, 17);
            this.tsLabel.Text = "Отображено: ";
            // 
            // toolStrip1
            // 
            this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbSelectAll,
            this.tsbUnselectAll,
            this.tsbSelectSel,
            this.tsbUnselectSel,
            this.toolStripSeparator1,
            this.tsbSetLock,
            this.tsbSave});
            this.toolStrip1.Location = new System.Drawing.Point(0, 285);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(1008, 25);
            this.toolStrip1.TabIndex = 39;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // tsbSelectAll
            // 
            this.tsbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSelectAll.Image = global::DRANOLOR.Properties.Resources.show;
            this.tsbSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelectAll.Name = "tsbSelectAll";
            this.tsbSelectAll.Size = new System.Drawing.Size(23, 22);
            this.tsbSelectAll.Text = "Выделить все";
            this.tsbSelectAll.Click += new System.EventHandler(this.tsbSelectAll_Click);
            // 
            // tsbUnselectAll
            // 
            this.tsbUnselectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbUnselectAll.Image = global::DRANOLOR.Properties.Resources.hide;
            this.tsbUnselectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnselectAll.Name = "tsbUnselectAll";
            this.tsbUnselectAll.Size = new System.Drawing.Size(23, 22);
            this.tsbUnselectAll.Text = "Снять выделение со всех";
            this.tsbUnselectAll.Click += new System.EventHandler(this.tsbUnselectAll_Click);
            // 
            // tsbSelectSel
            // 
            this.tsbSelectSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbSelectSel.Image = global::DRANOLOR.Properties.Resources.sel_sel;
            this.tsbSelectSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSelectSel.Name = "tsbSelectSel";
            this.tsbSelectSel.Size = new System.Drawing.Size(23, 22);
            this.tsbSelectSel.Text = "Отметить выбранные";
            this.tsbSelectSel.Click += new System.EventHandler(this.tsbSelectSel_Click);
            // 
            // tsbUnselectSel
            // 
            this.tsbUnselectSel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbUnselectSel.Image = global::DRANOLOR.Properties.Resources.unsel_sel;
            this.tsbUnselectSel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUnselectSel.Name = "tsbUnselectSel";
            this.tsbUnselectSel.Size = new System.Drawing.Size(23, 22);
            this.tsbUnselectSel.Text = "Снять отметку у выбранных";
            this.tsbUnselectSel.Click += new System.EventHandler(this.tsbUnselectSel_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbSetLock
            // 
            this.tsbSetLock.Image = global::DRANOLOR.Properties.Resources._lock;
            this.tsbSetLock.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSetLock.Name = "tsbSetLock";
            this.tsbSetLock.Size = new System.Drawing.Size(309, 22);
            this.tsbSetLock.Text = "Установить запрет редактирования для выбранных";
            this.tsbSetLock.Click += new System.EventHandler(this.tsbSetLock_Click);
            // 
            // tsbSave
            // 
            this.tsbSave.Image = global::DRANOLOR.Properties.Resources.disk;
            this.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbSave.Name = "tsbSave";
            this.tsbSave.Size = new System.Drawing.Size(153, 22);
            this.tsbSave.Text = "Применить изменения";
            this.tsbSave.Click += new System.EventHandler(this.tsbSave_Click);
            // 
            // ucFilter1
            // 
            this.ucFilter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ucFilter1.Dock = System.Windows.Forms.DockStyle.Top;
            this.ucFilter1.Location = new System.Drawing.Point(0, 88);
            this.ucFilter1.Name = "ucFilter1";
            this.ucFilter1.Size = new System.Drawing.Size(1008, 197);
            this.ucFilter1.TabIndex = 0;
            // 
            // dlgDiscLock
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1008, 630);
            this.Controls.Add(this.splitMain);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.toolStrip1);
            this.Controls.Add(this.ucFilter1);
            this.Controls.Add(this.panel1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "dlgDiscLock";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Установка запретов редактирования";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgDiscLock_FormClosing);
            this.Load += new System.EventHandler(this.dlgDiscLock_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.splitMain.ResumeLayout(false);
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.Label lblTotalCount;
        private ucFilter ucFilter1;
        private System.Windows.Forms.SplitContainer splitMain;
        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.ToolStripStatusLabel tsLabel;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton tsbSelectAll;
        private System.Windows.Forms.ToolStripButton tsbUnselectAll;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripButton tsbSetLock;
        private System.Windows.Forms.ToolStripButton tsbSave;
        private System.Windows.Forms.ToolStripButton tsbSelectSel;
        private System.Windows.Forms.ToolStripButton tsbUnselectSel;
    }
}
