namespace DRANOLOR.forms.Report
{
    partial class dlgReportParam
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
            this.chkDetailHours = new System.Windows.Forms.CheckBox();
            this.gbCheck = new System.Windows.Forms.GroupBox();
            this.txtCheck_ResultLink = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.txtCheck_OrderLink = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.txtCheck_Org = new System.Windows.Forms.TextBox();
            this.gbNetForm = new System.Windows.Forms.GroupBox();
            this.label6 = new System.Windows.Forms.Label();
            this.txtNetForm_Org = new System.Windows.Forms.TextBox();
            this.gbPOOP = new System.Windows.Forms.GroupBox();
            this.label4 = new System.Windows.Forms.Label();
            this.txtPOOPInfo = new System.Windows.Forms.TextBox();
            this.bCancel = new System.Windows.Forms.Button();
            this.bOK = new System.Windows.Forms.Button();
            this.chkToWord = new System.Windows.Forms.CheckBox();
            this.txtPath = new System.Windows.Forms.TextBox();
            this.bPath = new System.Windows.Forms.Button();
            this.chkNetForm = new System.Windows.Forms.CheckBox();
            this.chkPOOP = new System.Windows.Forms.CheckBox();
            this.chkCheck = new System.Windows.Forms.CheckBox();
            this.chkSortByDisc = new System.Windows.Forms.CheckBox();
            this.chkOnlyWithPrep = new System.Windows.Forms.CheckBox();
            this.gbKadr = new System.Windows.Forms.GroupBox();
            this.gbCheck.SuspendLayout();
            this.gbNetForm.SuspendLayout();
            this.gbPOOP.SuspendLayout();
            this.gbKadr.SuspendLayout();
            this.SuspendLayout();
            // 
            // chkDetailHours
            // 
            this.chkDetailHours.Location = new System.Drawing.Point(6, 42);
            this.chkDetailHours.Name = "chkDetailHours";
            this.chkDetailHours.Size = new System.Drawing.Size(415, 19);
            this.chkDetailHours.TabIndex = 2;
            this.chkDetailHours.Text = "Детализировать часы, если нет данных о преподавателе";
            this.chkDetailHours.UseVisualStyleBackColor = true;
            // 
            // gbCheck
            // 
            this.gbCheck.Controls.Add(this.txtCheck_ResultLink);
            this.gbCheck.Controls.Add(this.label3);
            this.gbCheck.Controls.Add(this.txtCheck_OrderLink);
            this.gbCheck.Controls.Add(this.label2);
            this.gbCheck.Controls.Add(this.label1);
            this.gbCheck.Controls.Add(this.txtCheck_Org);
            this.gbCheck.Enabled = false;
            this.gbCheck.Location = new System.Drawing.Point(12, 212);
            this.gbCheck.Name = "gbCheck";
            this.gbCheck.Size = new System.Drawing.Size(428, 143);
            this.gbCheck.TabIndex = 3;
            this.gbCheck.TabStop = false;
            // 
            // txtCheck_ResultLink
            // 
            this.txtCheck_ResultLink.Location = new System.Drawing.Point(6, 113);
            this.txtCheck_ResultLink.Name = "txtCheck_ResultLink";
            this.txtCheck_ResultLink.Size = new System.Drawing.Size(415, 20);
            this.txtCheck_ResultLink.TabIndex = 5;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(6, 97);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(123, 13);
            this.label3.TabIndex = 4;
            this.label3.Text = "Ссылка на результаты";
            // 
            // txtCheck_OrderLink
            // 
            this.txtCheck_OrderLink.Location = new System.Drawing.Point(6, 74);
            this.txtCheck_OrderLink.Name = "txtCheck_OrderLink";
            this.txtCheck_OrderLink.Size = new System.Drawing.Size(415, 20);
            this.txtCheck_OrderLink.TabIndex = 3;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(6, 58);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(169, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "Ссылка на порядок проведения";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 19);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(127, 13);
            this.label1.TabIndex = 1;
            this.label1.Text = "Наименование юр.лица";
            // 
            // txtCheck_Org
            // 
            this.txtCheck_Org.Location = new System.Drawing.Point(6, 35);
            this.txtCheck_Org.Name = "txtCheck_Org";
            this.txtCheck_Org.Size = new System.Drawing.Size(415, 20);
            this.txtCheck_Org.TabIndex = 0;
            // 
            // gbNetForm
            // 
            this.gbNetForm.Controls.Add(this.label6);
            this.gbNetForm.Controls.Add(this.txtNetForm_Org);
            this.gbNetForm.Enabled = false;
            this.gbNetForm.Location = new System.Drawing.Point(12, 74);
            this.gbNetForm.Name = "gbNetForm";
            this.gbNetForm.Size = new System.Drawing.Size(428, 63);
            this.gbNetForm.TabIndex = 4;
            this.gbNetForm.TabStop = false;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(6, 19);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(127, 13);
            this.label6.TabIndex = 1;
            this.label6.Text = "Наименование юр.лица";
            // 
            // txtNetForm_Org
            // 
            this.txtNetForm_Org.Location = new System.Drawing.Point(6, 35);
            this.txtNetForm_Org.Name = "txtNetForm_Org";
            this.txtNetForm_Org.Size = new System.Drawing.Size(415, 20);
            this.txtNetForm_Org.TabIndex = 0;
            // 
            // gbPOOP
            // 
            this.gbPOOP.Controls.Add(this.label4);
            this.gbPOOP.Controls.Add(this.txtPOOPInfo);
            this.gbPOOP.Enabled = false;
            this.gbPOOP.Location = new System.Drawing.Point(12, 143);
            this.gbPOOP.Name = "gbPOOP";
            this.gbPOOP.Size = new System.Drawing.Size(428, 63);
            this.gbPOOP.TabIndex = 5;
            this.gbPOOP.TabStop = false;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(6, 19);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(63, 13);
            this.label4.TabIndex = 1;
            this.label4.Text = "Реквизиты";
            // 
            // txtPOOPInfo
            // 
            this.txtPOOPInfo.Location = new System.Drawing.Point(6, 35);
            this.txtPOOPInfo.Name = "txtPOOPInfo";
            this.txtPOOPInfo.Size = new System.Drawing.Size(415, 20);
            this.txtPOOPInfo.TabIndex = 0;
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(365, 457);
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
            this.bOK.Location = new System.Drawing.Point(284, 457);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 7;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // chkToWord
            // 
            this.chkToWord.Checked = true;
            this.chkToWord.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkToWord.Location = new System.Drawing.Point(18, 10);
            this.chkToWord.Name = "chkToWord";
            this.chkToWord.Size = new System.Drawing.Size(428, 17);
            this.chkToWord.TabIndex = 8;
            this.chkToWord.Text = "Автоматически сохранить в формате MS Word (рекомендуется)";
            this.chkToWord.UseVisualStyleBackColor = true;
            this.chkToWord.CheckedChanged += new System.EventHandler(this.chkToWord_CheckedChanged);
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
            // chkNetForm
            // 
            this.chkNetForm.AutoSize = true;
            this.chkNetForm.Location = new System.Drawing.Point(18, 71);
            this.chkNetForm.Name = "chkNetForm";
            this.chkNetForm.Size = new System.Drawing.Size(152, 17);
            this.chkNetForm.TabIndex = 2;
            this.chkNetForm.Text = "Наличие сетевой формы";
            this.chkNetForm.UseVisualStyleBackColor = true;
            this.chkNetForm.CheckedChanged += new System.EventHandler(this.chkNetForm_CheckedChanged);
            // 
            // chkPOOP
            // 
            this.chkPOOP.AutoSize = true;
            this.chkPOOP.Location = new System.Drawing.Point(18, 141);
            this.chkPOOP.Name = "chkPOOP";
            this.chkPOOP.Size = new System.Drawing.Size(157, 17);
            this.chkPOOP.TabIndex = 3;
            this.chkPOOP.Text = "С учётом примерной ООП";
            this.chkPOOP.UseVisualStyleBackColor = true;
            this.chkPOOP.CheckedChanged += new System.EventHandler(this.chkPOOP_CheckedChanged);
            // 
            // chkCheck
            // 
            this.chkCheck.AutoSize = true;
            this.chkCheck.Location = new System.Drawing.Point(18, 210);
            this.chkCheck.Name = "chkCheck";
            this.chkCheck.Size = new System.Drawing.Size(187, 17);
            this.chkCheck.TabIndex = 4;
            this.chkCheck.Text = "Независимая оценка качества ";
            this.chkCheck.UseVisualStyleBackColor = true;
            this.chkCheck.CheckedChanged += new System.EventHandler(this.chkCheck_CheckedChanged);
            // 
            // chkSortByDisc
            // 
            this.chkSortByDisc.AutoSize = true;
            this.chkSortByDisc.Location = new System.Drawing.Point(6, 19);
            this.chkSortByDisc.Name = "chkSortByDisc";
            this.chkSortByDisc.Size = new System.Drawing.Size(323, 17);
            this.chkSortByDisc.TabIndex = 4;
            this.chkSortByDisc.Text = "Заполнять кадровую справку, отталкиваясь от дисциплин";
            this.chkSortByDisc.UseVisualStyleBackColor = true;
            this.chkSortByDisc.CheckedChanged += new System.EventHandler(this.chkSortByDisc_CheckedChanged);
            // 
            // chkOnlyWithPrep
            // 
            this.chkOnlyWithPrep.Location = new System.Drawing.Point(6, 67);
            this.chkOnlyWithPrep.Name = "chkOnlyWithPrep";
            this.chkOnlyWithPrep.Size = new System.Drawing.Size(415, 19);
            this.chkOnlyWithPrep.TabIndex = 11;
            this.chkOnlyWithPrep.Text = "Не выводить дисциплины, у которых нет данных о преподавателе";
            this.chkOnlyWithPrep.UseVisualStyleBackColor = true;
            // 
            // gbKadr
            // 
            this.gbKadr.Controls.Add(this.chkSortByDisc);
            this.gbKadr.Controls.Add(this.chkOnlyWithPrep);
            this.gbKadr.Controls.Add(this.chkDetailHours);
            this.gbKadr.Location = new System.Drawing.Point(12, 359);
            this.gbKadr.Name = "gbKadr";
            this.gbKadr.Size = new System.Drawing.Size(428, 90);
            this.gbKadr.TabIndex = 12;
            this.gbKadr.TabStop = false;
            this.gbKadr.Text = "Кадровое обеспечение";
            // 
            // dlgReportParam
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(452, 489);
            this.Controls.Add(this.gbKadr);
            this.Controls.Add(this.chkCheck);
            this.Controls.Add(this.chkPOOP);
            this.Controls.Add(this.chkNetForm);
            this.Controls.Add(this.bPath);
            this.Controls.Add(this.txtPath);
            this.Controls.Add(this.chkToWord);
            this.Controls.Add(this.bOK);
            this.Controls.Add(this.bCancel);
            this.Controls.Add(this.gbPOOP);
            this.Controls.Add(this.gbNetForm);
            this.Controls.Add(this.gbCheck);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "dlgReportParam";
            this.Text = "Параметры выгрузки отчета";
            this.gbCheck.ResumeLayout(false);
            this.gbCheck.PerformLayout();
            this.gbNetForm.ResumeLayout(false);
            this.gbNetForm.PerformLayout();
            this.gbPOOP.ResumeLayout(false);
            this.gbPOOP.PerformLayout();
            this.gbKadr.ResumeLayout(false);
            this.gbKadr.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.CheckBox chkDetailHours;
        private System.Windows.Forms.GroupBox gbCheck;
        private System.Windows.Forms.TextBox txtCheck_ResultLink;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtCheck_OrderLink;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtCheck_Org;
        private System.Windows.Forms.GroupBox gbNetForm;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox txtNetForm_Org;
        private System.Windows.Forms.GroupBox gbPOOP;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox txtPOOPInfo;
        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.CheckBox chkToWord;
        private System.Windows.Forms.TextBox txtPath;
        private System.Windows.Forms.Button bPath;
        private System.Windows.Forms.CheckBox chkNetForm;
        private System.Windows.Forms.CheckBox chkPOOP;
        private System.Windows.Forms.CheckBox chkCheck;
        private System.Windows.Forms.CheckBox chkSortByDisc;
        private System.Windows.Forms.CheckBox chkOnlyWithPrep;
        private System.Windows.Forms.GroupBox gbKadr;
    }
}
