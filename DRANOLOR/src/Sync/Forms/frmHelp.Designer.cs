namespace DRANOLOR.Sync.Forms
{
    partial class frmHelp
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
            this.ucHelp1 = new DRANOLOR.Sync.UserCtrl.ucHelp();
            this.SuspendLayout();
            // 
            // ucHelp1
            // 
            this.ucHelp1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucHelp1.Location = new System.Drawing.Point(0, 0);
            this.ucHelp1.Name = "ucHelp1";
            this.ucHelp1.Size = new System.Drawing.Size(420, 141);
            this.ucHelp1.TabIndex = 0;
            // 
            // frmHelp
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(420, 141);
            this.Controls.Add(this.ucHelp1);
            this.Name = "frmHelp";
            this.Text = "Справка";
            this.ResumeLayout(false);

        }

        #endregion

        private DRANOLOR.Sync.UserCtrl.ucHelp ucHelp1;
    }
}
