namespace DRANOLOR.forms.Report
{
    partial class dlgRPDCopy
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
            this.chkGetPractRPD = new System.Windows.Forms.CheckBox();
            this.bCancel = new System.Windows.Forms.Button();
            this.bOK = new System.Windows.Forms.Button();
            this.txtPath = new System.Windows.Forms.TextBox();
            this.bPath = new System.Windows.Forms.Button();
            this.chkGetDiscRPD = new System.Windows.Forms.CheckBox();
            this.chkGetGIARPD = new System.Windows.Forms.CheckBox();
            this.label5 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // chkGetPractRPD
            // 
            this.chkGetPractRPD.AutoSize = true;
            this.chkGetPractRPD.Checked = true;
            this.chkGetPractRPD.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkGetPractRPD.Location = new System.Drawing.Point(284, 64);
            this.chkGetPractRPD.Name = "chkGetPractRPD";
            this.chkGetPractRPD.Size = new System.Drawing.Size(67, 17);
            this.chkGetPractRPD.TabIndex = 2;
            this.chkGetPractRPD.Text = "практик";
            this.chkGetPractRPD.UseVisualStyleBackColor = true;
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(365, 91);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 6;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(284, 91);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 7;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // txtPath
            // 
            this.txtPath.Location = new System.Drawing.Point(18, 35);
            this.txtPath.Name = "txtPath";
            this.txtPath.Size = new System.Drawing.Size(384, 20);
            this.txtPath.TabIndex = 9;
            // 
            // bPath
            // 
            this.bPath.Image = global::DRANOLOR.Properties.Resources.open;
            this.bPath.Location = new System.Drawing.Point(408, 33);
            this.bPath.Name = "bPath";
            this.bPath.Size = new System.Drawing.Size(25, 23);
            this.bPath.TabIndex = 10;
            this.bPath.UseVisualStyleBackColor = true;
            this.bPath.Click += new System.EventHandler(this.bPath_Click);
            // 
            // chkGetDiscRPD
            // 
            this.chkGetDiscRPD.AutoSize = true;
            this.chkGetDiscRPD.Checked = true;
            this.chkGetDiscRPD.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkGetDiscRPD.Location = new System.Drawing.Point(190, 64);
            this.chkGetDiscRPD.Name = "chkGetDiscRPD";
            this.chkGetDiscRPD.Size = new System.Drawing.Size(80, 17);
            this.chkGetDiscRPD.TabIndex = 4;
            this.chkGetDiscRPD.Text = "дисциплин";
            this.chkGetDiscRPD.UseVisualStyleBackColor = true;
            // 
            // chkGetGIARPD
            // 
            this.chkGetGIARPD.AutoSize = true;
            this.chkGetGIARPD.Checked = true;
            this.chkGetGIARPD.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkGetGIARPD.Location = new System.Drawing.Point(365, 64);
            this.chkGetGIARPD.Name = "chkGetGIARPD";
            this.chkGetGIARPD.Size = new System.Drawing.Size(47, 17);
            this.chkGetGIARPD.TabIndex = 11;
            this.chkGetGIARPD.Text = "ГИА";
            this.chkGetGIARPD.UseVisualStyleBackColor = true;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(15, 17);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(387, 13);
            this.label5.TabIndex = 13;
            this.label5.Text = "Укажите папку, в которую хотите выгрузить PDF-копии рабочих программ";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(15, 65);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(169, 13);
            this.label1.TabIndex = 14;
            this.label1.Text = "Выгружать рабочие программы";
            // 
            // dlgRPDCopy
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(452, 123);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.chkGetDiscRPD);
            this.Controls.Add(this.chkGetGIARPD);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.chkGetPractRPD);
            this.Controls.Add(this.bPath);
            this.Controls.Add(this.txtPath);
            this.Controls.Add(this.bOK);
            this.Controls.Add(this.bCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "dlgRPDCopy";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Параметры выгрузки PDF-копий рабочих программ";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgRPDCopy_FormClosing);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.CheckBox chkGetPractRPD;
        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.TextBox txtPath;
        private System.Windows.Forms.Button bPath;
        private System.Windows.Forms.CheckBox chkGetDiscRPD;
        private System.Windows.Forms.CheckBox chkGetGIARPD;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label1;
    }
}
