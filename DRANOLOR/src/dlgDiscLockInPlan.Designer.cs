namespace DRANOLOR
{
    partial class dlgDiscLockInPlan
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgDiscLockInPlan));
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tsbSelectAll = new System.Windows.Forms.ToolStripButton();
            this.tsbUnselectAll = new System.Windows.Forms.ToolStripButton();
            this.tsbSelectSel = new System.Windows.Forms.ToolStripButton();
            this.tsbUnselectSel = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbSetLock = new System.Windows.Forms.ToolStripButton();
            this.tsbSave = new System.Windows.Forms.ToolStripButton();
            this.ucPlanObjects1 = new DRANOLOR.ucPlanObjects();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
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
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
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
            // ucPlanObjects1
            // 
            this.ucPlanObjects1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucPlanObjects1.Location = new System.Drawing.Point(0, 25);
            this.ucPlanObjects1.Name = "ucPlanObjects1";
            this.ucPlanObjects1.Size = new System.Drawing.Size(1008, 605);
            this.ucPlanObjects1.TabIndex = 40;
            // 
            // dlgDiscLockInPlan
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1008, 630);
            this.Controls.Add(this.ucPlanObjects1);
            this.Controls.Add(this.toolStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "dlgDiscLockInPlan";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Установка запретов редактирования";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgDiscLock_FormClosing);
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton tsbSelectAll;
        private System.Windows.Forms.ToolStripButton tsbUnselectAll;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripButton tsbSetLock;
        private System.Windows.Forms.ToolStripButton tsbSave;
        private System.Windows.Forms.ToolStripButton tsbSelectSel;
        private System.Windows.Forms.ToolStripButton tsbUnselectSel;
        private ucPlanObjects ucPlanObjects1;
    }
}
