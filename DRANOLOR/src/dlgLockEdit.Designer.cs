namespace DRANOLOR
{
    partial class dlgLockEdit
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgLockEdit));
            this.bCancel = new System.Windows.Forms.Button();
            this.bOK = new System.Windows.Forms.Button();
            this.chkKaf = new DevExpress.XtraEditors.CheckEdit();
            this.chkBlock = new DevExpress.XtraEditors.CheckEdit();
            this.chkCmpt = new DevExpress.XtraEditors.CheckEdit();
            this.chkFK = new DevExpress.XtraEditors.CheckEdit();
            this.chkZETandHours = new DevExpress.XtraEditors.CheckEdit();
            this.chkGeneral = new DevExpress.XtraEditors.CheckEdit();
            this.chkET = new DevExpress.XtraEditors.CheckEdit();
            ((System.ComponentModel.ISupportInitialize)(this.chkKaf.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBlock.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkCmpt.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFK.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkZETandHours.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkGeneral.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkET.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(190, 185);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 34;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(109, 185);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 35;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // chkKaf
            // 
            this.chkKaf.Location = new System.Drawing.Point(12, 137);
            this.chkKaf.Name = "chkKaf";
            this.chkKaf.Properties.Caption = "изменение закрепления за кафедрой";
            this.chkKaf.Size = new System.Drawing.Size(253, 19);
            this.chkKaf.TabIndex = 41;
            // 
            // chkBlock
            // 
            this.chkBlock.Location = new System.Drawing.Point(12, 112);
            this.chkBlock.Name = "chkBlock";
            this.chkBlock.Properties.Caption = "изменение блока/части";
            this.chkBlock.Size = new System.Drawing.Size(253, 19);
            this.chkBlock.TabIndex = 40;
            // 
            // chkCmpt
            // 
            this.chkCmpt.Location = new System.Drawing.Point(12, 87);
            this.chkCmpt.Name = "chkCmpt";
            this.chkCmpt.Properties.Caption = "редактирование компетенций";
            this.chkCmpt.Size = new System.Drawing.Size(253, 19);
            this.chkCmpt.TabIndex = 39;
            // 
            // chkFK
            // 
            this.chkFK.Location = new System.Drawing.Point(12, 62);
            this.chkFK.Name = "chkFK";
            this.chkFK.Properties.Caption = "редактирование форм контроля";
            this.chkFK.Size = new System.Drawing.Size(253, 19);
            this.chkFK.TabIndex = 38;
            // 
            // chkZETandHours
            // 
            this.chkZETandHours.Location = new System.Drawing.Point(12, 37);
            this.chkZETandHours.Name = "chkZETandHours";
            this.chkZETandHours.Properties.Caption = "редактирование з.е. и часов";
            this.chkZETandHours.Size = new System.Drawing.Size(253, 19);
            this.chkZETandHours.TabIndex = 37;
            // 
            // chkGeneral
            // 
            this.chkGeneral.Location = new System.Drawing.Point(12, 12);
            this.chkGeneral.Name = "chkGeneral";
            this.chkGeneral.Properties.Caption = "изменение общих характеристик";
            this.chkGeneral.Size = new System.Drawing.Size(253, 19);
            this.chkGeneral.TabIndex = 36;
            // 
            // chkET
            // 
            this.chkET.Location = new System.Drawing.Point(12, 162);
            this.chkET.Name = "chkET";
            this.chkET.Properties.Caption = "редактирование единиц трудоемкости";
            this.chkET.Size = new System.Drawing.Size(253, 19);
            this.chkET.TabIndex = 42;
            this.chkET.Visible = false;
            // 
            // dlgLockEdit
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(277, 215);
            this.Controls.Add(this.chkET);
            this.Controls.Add(this.chkKaf);
            this.Controls.Add(this.chkBlock);
            this.Controls.Add(this.chkCmpt);
            this.Controls.Add(this.chkFK);
            this.Controls.Add(this.chkZETandHours);
            this.Controls.Add(this.chkGeneral);
            this.Controls.Add(this.bOK);
            this.Controls.Add(this.bCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgLockEdit";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Запретить";
            this.Load += new System.EventHandler(this.dlgLockEdit_Load);
            ((System.ComponentModel.ISupportInitialize)(this.chkKaf.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBlock.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkCmpt.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkFK.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkZETandHours.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkGeneral.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkET.Properties)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Button bOK;
        private DevExpress.XtraEditors.CheckEdit chkKaf;
        private DevExpress.XtraEditors.CheckEdit chkBlock;
        private DevExpress.XtraEditors.CheckEdit chkCmpt;
        private DevExpress.XtraEditors.CheckEdit chkFK;
        private DevExpress.XtraEditors.CheckEdit chkZETandHours;
        private DevExpress.XtraEditors.CheckEdit chkGeneral;
        private DevExpress.XtraEditors.CheckEdit chkET;
    }
}
