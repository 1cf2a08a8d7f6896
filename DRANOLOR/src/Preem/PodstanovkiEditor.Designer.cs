namespace DRANOLOR.Preem
{
    partial class PodstanovkiEditor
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PodstanovkiEditor));
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.txtOldPl = new System.Windows.Forms.TextBox();
            this.txtNewPl = new System.Windows.Forms.TextBox();
            this.lblNewPl = new System.Windows.Forms.Label();
            this.lblOldPl = new System.Windows.Forms.Label();
            this.bNewPlDb = new System.Windows.Forms.Button();
            this.bOK = new System.Windows.Forms.Button();
            this.bCancel = new System.Windows.Forms.Button();
            this.bOldPlDb = new System.Windows.Forms.Button();
            this.bNewPlFile = new System.Windows.Forms.Button();
            this.bOldPlFile = new System.Windows.Forms.Button();
            this.bAutoPodst = new System.Windows.Forms.Button();
            this.tT = new System.Windows.Forms.ToolTip(this.components);
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.ForeColor = System.Drawing.SystemColors.ActiveCaption;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(231, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "...";
            // 
            // label2
            // 
            this.label2.ForeColor = System.Drawing.SystemColors.ActiveCaption;
            this.label2.Location = new System.Drawing.Point(249, 9);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(231, 13);
            this.label2.TabIndex = 1;
            this.label2.Tag = "";
            this.label2.Text = "...";
            // 
            // txtOldPl
            // 
            this.txtOldPl.Enabled = false;
            this.txtOldPl.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtOldPl.Location = new System.Drawing.Point(12, 160);
            this.txtOldPl.Name = "txtOldPl";
            this.txtOldPl.ReadOnly = true;
            this.txtOldPl.Size = new System.Drawing.Size(176, 20);
            this.txtOldPl.TabIndex = 2;
            this.txtOldPl.Text = "Старый план";
            // 
            // txtNewPl
            // 
            this.txtNewPl.Enabled = false;
            this.txtNewPl.Location = new System.Drawing.Point(249, 160);
            this.txtNewPl.Name = "txtNewPl";
            this.txtNewPl.ReadOnly = true;
            this.txtNewPl.Size = new System.Drawing.Size(176, 20);
            this.txtNewPl.TabIndex = 3;
            this.txtNewPl.Text = "Новый план";
            // 
            // lblNewPl
            // 
            this.lblNewPl.ForeColor = System.Drawing.SystemColors.ActiveCaption;
            this.lblNewPl.Location = new System.Drawing.Point(249, 36);
            this.lblNewPl.Name = "lblNewPl";
            this.lblNewPl.Size = new System.Drawing.Size(231, 118);
            this.lblNewPl.TabIndex = 12;
            this.lblNewPl.Text = "...";
            // 
            // lblOldPl
            // 
            this.lblOldPl.ForeColor = System.Drawing.SystemColors.ActiveCaption;
            this.lblOldPl.Location = new System.Drawing.Point(12, 36);
            this.lblOldPl.Name = "lblOldPl";
            this.lblOldPl.Size = new System.Drawing.Size(231, 118);
            this.lblOldPl.TabIndex = 11;
            this.lblOldPl.Text = "...";
            // 
            // bNewPlDb
            // 
            this.bNewPlDb.Image = global::DRANOLOR.Properties.Resources.from_db;
            this.bNewPlDb.Location = new System.Drawing.Point(455, 157);
            this.bNewPlDb.Name = "bNewPlDb";
            this.bNewPlDb.Size = new System.Drawing.Size(25, 25);
            this.bNewPlDb.TabIndex = 14;
            this.bNewPlDb.UseVisualStyleBackColor = true;
            this.bNewPlDb.Click += new System.EventHandler(this.bNewPlDb_Click);
            this.bNewPlDb.MouseHover += new System.EventHandler(this.bNewPlDb_MouseHover);
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Image = DRANOLOR.Properties.Resources.add;
            this.bOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.bOK.Location = new System.Drawing.Point(352, 188);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(51, 25);
            this.bOK.TabIndex = 9;
            this.bOK.Text = "ОК";
            this.bOK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.bOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Image = DRANOLOR.Properties.Resources.cancel;
            this.bCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.bCancel.Location = new System.Drawing.Point(409, 188);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(71, 25);
            this.bCancel.TabIndex = 10;
            this.bCancel.Text = "Отмена";
            this.bCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.bCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // bOldPlDb
            // 
            this.bOldPlDb.Image = global::DRANOLOR.Properties.Resources.from_db;
            this.bOldPlDb.Location = new System.Drawing.Point(218, 157);
            this.bOldPlDb.Name = "bOldPlDb";
            this.bOldPlDb.Size = new System.Drawing.Size(25, 25);
            this.bOldPlDb.TabIndex = 13;
            this.bOldPlDb.UseVisualStyleBackColor = true;
            this.bOldPlDb.Click += new System.EventHandler(this.bOldPlDb_Click);
            this.bOldPlDb.MouseHover += new System.EventHandler(this.bOldPlDb_MouseHover);
            // 
            // bNewPlFile
            // 
            this.bNewPlFile.Image = global::DRANOLOR.Properties.Resources.open;
            this.bNewPlFile.Location = new System.Drawing.Point(431, 157);
            this.bNewPlFile.Name = "bNewPlFile";
            this.bNewPlFile.Size = new System.Drawing.Size(25, 25);
            this.bNewPlFile.TabIndex = 7;
            this.bNewPlFile.UseVisualStyleBackColor = true;
            this.bNewPlFile.Click += new System.EventHandler(this.bOpenNewPl_Click);
            this.bNewPlFile.MouseHover += new System.EventHandler(this.bNewPlFile_MouseHover);
            // 
            // bOldPlFile
            // 
            this.bOldPlFile.Image = global::DRANOLOR.Properties.Resources.open;
            this.bOldPlFile.Location = new System.Drawing.Point(194, 157);
            this.bOldPlFile.Name = "bOldPlFile";
            this.bOldPlFile.Size = new System.Drawing.Size(25, 25);
            this.bOldPlFile.TabIndex = 6;
            this.bOldPlFile.UseVisualStyleBackColor = true;
            this.bOldPlFile.Click += new System.EventHandler(this.bOpenOldPl_Click);
            this.bOldPlFile.MouseHover += new System.EventHandler(this.bOldPlFile_MouseHover);
            // 
            // bAutoPodst
            // 
            this.bAutoPodst.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.bAutoPodst.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bAutoPodst.Image = global::DRANOLOR.Properties.Resources.disconnect;
            this.bAutoPodst.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.bAutoPodst.Location = new System.Drawing.Point(12, 188);
            this.bAutoPodst.Name = "bAutoPodst";
            this.bAutoPodst.Size = new System.Drawing.Size(176, 25);
            this.bAutoPodst.TabIndex = 5;
            this.bAutoPodst.Text = "Сопоставить автоматически";
            this.bAutoPodst.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.bAutoPodst.UseVisualStyleBackColor = true;
            this.bAutoPodst.Visible = false;
            this.bAutoPodst.Click += new System.EventHandler(this.bAutoPodst_Click);
            // 
            // PodstanovkiEditor
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(492, 219);
            this.Controls.Add(this.bNewPlDb);
            this.Controls.Add(this.bOldPlDb);
            this.Controls.Add(this.lblNewPl);
            this.Controls.Add(this.lblOldPl);
            this.Controls.Add(this.bCancel);
            this.Controls.Add(this.bOK);
            this.Controls.Add(this.bNewPlFile);
            this.Controls.Add(this.bOldPlFile);
            this.Controls.Add(this.bAutoPodst);
            this.Controls.Add(this.txtNewPl);
            this.Controls.Add(this.txtOldPl);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "PodstanovkiEditor";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Редактор подстановок";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtOldPl;
        private System.Windows.Forms.TextBox txtNewPl;
        private System.Windows.Forms.Button bAutoPodst;
        private System.Windows.Forms.Button bOldPlFile;
        private System.Windows.Forms.Button bNewPlFile;
        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Label lblNewPl;
        private System.Windows.Forms.Label lblOldPl;
        private System.Windows.Forms.Button bOldPlDb;
        private System.Windows.Forms.Button bNewPlDb;
        private System.Windows.Forms.ToolTip tT;
    }
}
