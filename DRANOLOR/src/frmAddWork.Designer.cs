namespace DRANOLOR
{
    partial class frmAddWork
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddWork));
            this.bCancel = new System.Windows.Forms.Button();
            this.lblName = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.cmbType = new System.Windows.Forms.ComboBox();
            this.bOK = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.chkIsKontact = new System.Windows.Forms.CheckBox();
            this.chkIsAud = new System.Windows.Forms.CheckBox();
            this.chkNotViewInList = new System.Windows.Forms.CheckBox();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.chkHasPrPreparing = new System.Windows.Forms.CheckBox();
            this.chkHasDistr = new System.Windows.Forms.CheckBox();
            this.chkHasInter = new System.Windows.Forms.CheckBox();
            this.lblPref = new System.Windows.Forms.Label();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.txtPref = new System.Windows.Forms.TextBox();
            this.chkSchool = new System.Windows.Forms.CheckBox();
            this.label2 = new System.Windows.Forms.Label();
            this.txtName = new System.Windows.Forms.TextBox();
            this.txtAbbr = new System.Windows.Forms.TextBox();
            this.txtCaption = new System.Windows.Forms.TextBox();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(476, 155);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 0;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // lblName
            // 
            this.lblName.AutoSize = true;
            this.lblName.Location = new System.Drawing.Point(13, 13);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(86, 13);
            this.lblName.TabIndex = 2;
            this.lblName.Text = "Наименование*";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(16, 67);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(31, 13);
            this.label6.TabIndex = 30;
            this.label6.Text = "Тип*";
            // 
            // cmbType
            // 
            this.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbType.FormattingEnabled = true;
            this.cmbType.Location = new System.Drawing.Point(53, 64);
            this.cmbType.Name = "cmbType";
            this.cmbType.Size = new System.Drawing.Size(498, 21);
            this.cmbType.TabIndex = 29;
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(395, 155);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 31;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(13, 40);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(77, 13);
            this.label1.TabIndex = 33;
            this.label1.Text = "Сокращение*";
            // 
            // chkIsKontact
            // 
            this.chkIsKontact.AutoSize = true;
            this.chkIsKontact.Location = new System.Drawing.Point(101, 13);
            this.chkIsKontact.Name = "chkIsKontact";
            this.chkIsKontact.Size = new System.Drawing.Size(88, 17);
            this.chkIsKontact.TabIndex = 34;
            this.chkIsKontact.Text = "контактный";
            this.chkIsKontact.UseVisualStyleBackColor = true;
            // 
            // chkIsAud
            // 
            this.chkIsAud.AutoSize = true;
            this.chkIsAud.Location = new System.Drawing.Point(6, 13);
            this.chkIsAud.Name = "chkIsAud";
            this.chkIsAud.Size = new System.Drawing.Size(89, 17);
            this.chkIsAud.TabIndex = 35;
            this.chkIsAud.Text = "аудиторный";
            this.chkIsAud.UseVisualStyleBackColor = true;
            // 
            // chkNotViewInList
            // 
            this.chkNotViewInList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkNotViewInList.AutoSize = true;
            this.chkNotViewInList.Location = new System.Drawing.Point(114, 160);
            this.chkNotViewInList.Name = "chkNotViewInList";
            this.chkNotViewInList.Size = new System.Drawing.Size(63, 17);
            this.chkNotViewInList.TabIndex = 36;
            this.chkNotViewInList.Text = "скрыть";
            this.chkNotViewInList.UseVisualStyleBackColor = true;
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.groupBox1.Controls.Add(this.chkHasPrPreparing);
            this.groupBox1.Controls.Add(this.chkHasDistr);
            this.groupBox1.Controls.Add(this.chkHasInter);
            this.groupBox1.Controls.Add(this.chkIsKontact);
            this.groupBox1.Controls.Add(this.chkIsAud);
            this.groupBox1.Location = new System.Drawing.Point(13, 86);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(538, 63);
            this.groupBox1.TabIndex = 37;
            this.groupBox1.TabStop = false;
            // 
            // chkHasPrPreparing
            // 
            this.chkHasPrPreparing.AutoSize = true;
            this.chkHasPrPreparing.Location = new System.Drawing.Point(243, 36);
            this.chkHasPrPreparing.Name = "chkHasPrPreparing";
            this.chkHasPrPreparing.Size = new System.Drawing.Size(274, 17);
            this.chkHasPrPreparing.TabIndex = 39;
            this.chkHasPrPreparing.Text = "может иметь часы на практическую подготовку";
            this.chkHasPrPreparing.UseVisualStyleBackColor = true;
            // 
            // chkHasDistr
            // 
            this.chkHasDistr.AutoSize = true;
            this.chkHasDistr.Location = new System.Drawing.Point(6, 36);
            this.chkHasDistr.Name = "chkHasDistr";
            this.chkHasDistr.Size = new System.Drawing.Size(231, 17);
            this.chkHasDistr.TabIndex = 38;
            this.chkHasDistr.Text = "может иметь часы в электронной форме";
            this.chkHasDistr.UseVisualStyleBackColor = true;
            // 
            // chkHasInter
            // 
            this.chkHasInter.AutoSize = true;
            this.chkHasInter.Location = new System.Drawing.Point(243, 13);
            this.chkHasInter.Name = "chkHasInter";
            this.chkHasInter.Size = new System.Drawing.Size(244, 17);
            this.chkHasInter.TabIndex = 37;
            this.chkHasInter.Text = "может иметь часы в интерактивной форме";
            this.chkHasInter.UseVisualStyleBackColor = true;
            // 
            // lblPref
            // 
            this.lblPref.AutoSize = true;
            this.lblPref.Location = new System.Drawing.Point(461, 40);
            this.lblPref.Name = "lblPref";
            this.lblPref.Size = new System.Drawing.Size(57, 13);
            this.lblPref.TabIndex = 38;
            this.lblPref.Text = "Префикс*";
            this.toolTip1.SetToolTip(this.lblPref, "Один символ, который используется для отображения формы контроля в сессиях. Префикс должен быть уникальным для каждой формы контроля");
            // 
            // txtPref
            // 
            this.txtPref.Location = new System.Drawing.Point(524, 37);
            this.txtPref.MaxLength = 1;
            this.txtPref.Name = "txtPref";
            this.txtPref.Size = new System.Drawing.Size(27, 21);
            this.txtPref.TabIndex = 39;
            this.toolTip1.SetToolTip(this.txtPref, "Один символ, который используется для отображения формы контроля в сессиях. Префикс должен быть уникальным для каждой формы контроля");
            this.txtPref.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtPref_KeyPress);
            // 
            // chkSchool
            // 
            this.chkSchool.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkSchool.AutoSize = true;
            this.chkSchool.Location = new System.Drawing.Point(19, 159);
            this.chkSchool.Name = "chkSchool";
            this.chkSchool.Size = new System.Drawing.Size(82, 17);
            this.chkSchool.TabIndex = 40;
            this.chkSchool.Text = "для школы";
            this.toolTip1.SetToolTip(this.chkSchool, "При разработке планов для общего образования данный вид работ будет использоваться по умолчанию");
            this.chkSchool.UseVisualStyleBackColor = true;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(194, 40);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(66, 13);
            this.label2.TabIndex = 42;
            this.label2.Text = "Заголовок*";
            this.toolTip1.SetToolTip(this.label2, "Заголовок столбца для данного вида работ");
            // 
            // txtName
            // 
            this.txtName.Location = new System.Drawing.Point(105, 10);
            this.txtName.MaxLength = 100;
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(446, 21);
            this.txtName.TabIndex = 1;
            // 
            // txtAbbr
            // 
            this.txtAbbr.Location = new System.Drawing.Point(105, 37);
            this.txtAbbr.MaxLength = 50;
            this.txtAbbr.Name = "txtAbbr";
            this.txtAbbr.Size = new System.Drawing.Size(78, 21);
            this.txtAbbr.TabIndex = 32;
            this.txtAbbr.TextChanged += new System.EventHandler(this.txtAbbr_TextChanged);
            this.txtAbbr.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtAbbr_KeyPress);
            // 
            // txtCaption
            // 
            this.txtCaption.Location = new System.Drawing.Point(266, 37);
            this.txtCaption.MaxLength = 50;
            this.txtCaption.Name = "txtCaption";
            this.txtCaption.Size = new System.Drawing.Size(188, 21);
            this.txtCaption.TabIndex = 41;
            // 
            // frmAddWork
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(563, 187);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.txtCaption);
            this.Controls.Add(this.chkSchool);
            this.Controls.Add(this.txtPref);
            this.Controls.Add(this.chkNotViewInList);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.lblPref);
            this.Controls.Add(this.txtAbbr);
            this.Controls.Add(this.bOK);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.cmbType);
            this.Controls.Add(this.lblName);
            this.Controls.Add(this.txtName);
            this.Controls.Add(this.bCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddWork";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Добавить/редактировать вид работ";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmAddWork_FormClosing);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Label lblName;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.ComboBox cmbType;
        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.CheckBox chkIsKontact;
        private System.Windows.Forms.CheckBox chkIsAud;
        private System.Windows.Forms.CheckBox chkNotViewInList;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.CheckBox chkHasDistr;
        private System.Windows.Forms.CheckBox chkHasInter;
        private System.Windows.Forms.Label lblPref;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.TextBox txtPref;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.TextBox txtAbbr;
        private System.Windows.Forms.CheckBox chkSchool;
        private System.Windows.Forms.CheckBox chkHasPrPreparing;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtCaption;
    }
}
