namespace DRANOLOR
{
    partial class frmAddOOP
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddOOP));
            this.bCancel = new System.Windows.Forms.Button();
            this.txtCode = new System.Windows.Forms.TextBox();
            this.lblCode = new System.Windows.Forms.Label();
            this.txtName = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.cmbGOS = new System.Windows.Forms.ComboBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.cmbEduForm = new System.Windows.Forms.ComboBox();
            this.lblParent = new System.Windows.Forms.Label();
            this.numY = new System.Windows.Forms.NumericUpDown();
            this.label7 = new System.Windows.Forms.Label();
            this.numM = new System.Windows.Forms.NumericUpDown();
            this.label8 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.numZETYear = new System.Windows.Forms.NumericUpDown();
            this.numZETItogo = new System.Windows.Forms.NumericUpDown();
            this.label10 = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.txtDocNum = new System.Windows.Forms.TextBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.dateEdit1 = new DevExpress.XtraEditors.DateEdit();
            this.label13 = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.cmbLevel = new System.Windows.Forms.ComboBox();
            this.bOK = new System.Windows.Forms.Button();
            this.chkUsed = new System.Windows.Forms.CheckBox();
            this.txtPref = new System.Windows.Forms.TextBox();
            this.lblPref = new System.Windows.Forms.Label();
            this.bTargets = new System.Windows.Forms.Button();
            this.txtParent = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.cmbSrc = new System.Windows.Forms.ComboBox();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pDPOProgram = new System.Windows.Forms.Panel();
            this.cmbDPOProgram = new System.Windows.Forms.ComboBox();
            this.label5 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.numY)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numM)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numZETYear)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numZETItogo)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties.CalendarTimeProperties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties)).BeginInit();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pDPOProgram.SuspendLayout();
            this.SuspendLayout();
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(652, 3);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 0;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // txtCode
            // 
            this.txtCode.Location = new System.Drawing.Point(8, 20);
            this.txtCode.Name = "txtCode";
            this.txtCode.Size = new System.Drawing.Size(121, 21);
            this.txtCode.TabIndex = 1;
            // 
            // lblCode
            // 
            this.lblCode.AutoSize = true;
            this.lblCode.Location = new System.Drawing.Point(9, 4);
            this.lblCode.Name = "lblCode";
            this.lblCode.Size = new System.Drawing.Size(107, 13);
            this.lblCode.TabIndex = 2;
            this.lblCode.Text = "Код (по стандарту)";
            // 
            // txtName
            // 
            this.txtName.Location = new System.Drawing.Point(8, 60);
            this.txtName.Multiline = true;
            this.txtName.Name = "txtName";
            this.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtName.Size = new System.Drawing.Size(609, 42);
            this.txtName.TabIndex = 3;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(9, 44);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(86, 13);
            this.label2.TabIndex = 4;
            this.label2.Text = "Наименование*";
            // 
            // cmbGOS
            // 
            this.cmbGOS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbGOS.FormattingEnabled = true;
            this.cmbGOS.Location = new System.Drawing.Point(517, 20);
            this.cmbGOS.Name = "cmbGOS";
            this.cmbGOS.Size = new System.Drawing.Size(100, 21);
            this.cmbGOS.TabIndex = 5;
            this.cmbGOS.SelectedIndexChanged += new System.EventHandler(this.cmbGOS_SelectedIndexChanged);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(518, 4);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(61, 13);
            this.label3.TabIndex = 6;
            this.label3.Text = "Тип ГОСа*";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(242, 4);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(119, 13);
            this.label4.TabIndex = 8;
            this.label4.Text = "Уровень подготовки*";
            // 
            // cmbEduForm
            // 
            this.cmbEduForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbEduForm.DropDownWidth = 250;
            this.cmbEduForm.FormattingEnabled = true;
            this.cmbEduForm.Location = new System.Drawing.Point(241, 20);
            this.cmbEduForm.Name = "cmbEduForm";
            this.cmbEduForm.Size = new System.Drawing.Size(269, 21);
            this.cmbEduForm.TabIndex = 7;
            this.cmbEduForm.SelectedIndexChanged += new System.EventHandler(this.cmbEduForm_SelectedIndexChanged);
            // 
            // lblParent
            // 
            this.lblParent.AutoSize = true;
            this.lblParent.Location = new System.Drawing.Point(9, 2);
            this.lblParent.Name = "lblParent";
            this.lblParent.Size = new System.Drawing.Size(182, 13);
            this.lblParent.TabIndex = 10;
            this.lblParent.Text = "Родительская ООП (для профиля)";
            // 
            // numY
            // 
            this.numY.Location = new System.Drawing.Point(38, 18);
            this.numY.Maximum = new decimal(new int[] {
            15,
            0,
            0,
            0});
            this.numY.Name = "numY";
            this.numY.Size = new System.Drawing.Size(38, 21);
            this.numY.TabIndex = 13;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(6, 20);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(29, 13);
            this.label7.TabIndex = 14;
            this.label7.Text = "лет:";
            // 
            // numM
            // 
            this.numM.Location = new System.Drawing.Point(122, 18);
            this.numM.Maximum = new decimal(new int[] {
            11,
            0,
            0,
            0});
            this.numM.Name = "numM";
            this.numM.Size = new System.Drawing.Size(38, 21);
            this.numM.TabIndex = 15;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(87, 20);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(32, 13);
            this.label8.TabIndex = 16;
            this.label8.Text = "мес.:";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(8, 20);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(40, 13);
            this.label9.TabIndex = 17;
            this.label9.Text = "итого:";
            // 
            // numZETYear
            // 
            this.numZETYear.Location = new System.Drawing.Point(152, 18);
            this.numZETYear.Maximum = new decimal(new int[] {
            999,
            0,
            0,
            0});
            this.numZETYear.Name = "numZETYear";
            this.numZETYear.Size = new System.Drawing.Size(42, 21);
            this.numZETYear.TabIndex = 19;
            // 
            // numZETItogo
            // 
            this.numZETItogo.Location = new System.Drawing.Point(54, 18);
            this.numZETItogo.Maximum = new decimal(new int[] {
            999,
            0,
            0,
            0});
            this.numZETItogo.Name = "numZETItogo";
            this.numZETItogo.Size = new System.Drawing.Size(43, 21);
            this.numZETItogo.TabIndex = 18;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(111, 20);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(38, 13);
            this.label10.TabIndex = 20;
            this.label10.Text = "в год:";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.label7);
            this.groupBox1.Controls.Add(this.numY);
            this.groupBox1.Controls.Add(this.numM);
            this.groupBox1.Controls.Add(this.label8);
            this.groupBox1.Location = new System.Drawing.Point(8, 110);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(167, 45);
            this.groupBox1.TabIndex = 21;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Срок обучения";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.numZETItogo);
            this.groupBox2.Controls.Add(this.label9);
            this.groupBox2.Controls.Add(this.label10);
            this.groupBox2.Controls.Add(this.numZETYear);
            this.groupBox2.Location = new System.Drawing.Point(181, 110);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(200, 45);
            this.groupBox2.TabIndex = 22;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Трудоемкость";
            // 
            // txtDocNum
            // 
            this.txtDocNum.Location = new System.Drawing.Point(53, 18);
            this.txtDocNum.Name = "txtDocNum";
            this.txtDocNum.Size = new System.Drawing.Size(81, 21);
            this.txtDocNum.TabIndex = 23;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.dateEdit1);
            this.groupBox3.Controls.Add(this.label13);
            this.groupBox3.Controls.Add(this.label12);
            this.groupBox3.Controls.Add(this.txtDocNum);
            this.groupBox3.Location = new System.Drawing.Point(388, 110);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(335, 45);
            this.groupBox3.TabIndex = 28;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Документ";
            // 
            // dateEdit1
            // 
            this.dateEdit1.EditValue = null;
            this.dateEdit1.Location = new System.Drawing.Point(182, 18);
            this.dateEdit1.Name = "dateEdit1";
            this.dateEdit1.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.dateEdit1.Properties.CalendarTimeProperties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.dateEdit1.Size = new System.Drawing.Size(140, 20);
            this.dateEdit1.TabIndex = 32;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(140, 21);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(36, 13);
            this.label13.TabIndex = 24;
            this.label13.Text = "дата:";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(6, 20);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(41, 13);
            this.label12.TabIndex = 21;
            this.label12.Text = "номер:";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(135, 4);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(98, 13);
            this.label6.TabIndex = 30;
            this.label6.Text = "Ур. образования*";
            // 
            // cmbLevel
            // 
            this.cmbLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbLevel.FormattingEnabled = true;
            this.cmbLevel.Location = new System.Drawing.Point(135, 20);
            this.cmbLevel.Name = "cmbLevel";
            this.cmbLevel.Size = new System.Drawing.Size(100, 21);
            this.cmbLevel.TabIndex = 29;
            this.cmbLevel.SelectedIndexChanged += new System.EventHandler(this.cmbLevel_SelectedIndexChanged);
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(571, 3);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 31;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // chkUsed
            // 
            this.chkUsed.AutoSize = true;
            this.chkUsed.Location = new System.Drawing.Point(8, 7);
            this.chkUsed.Name = "chkUsed";
            this.chkUsed.Size = new System.Drawing.Size(263, 17);
            this.chkUsed.TabIndex = 32;
            this.chkUsed.Text = "Используется в образовательном учреждении";
            this.chkUsed.UseVisualStyleBackColor = true;
            // 
            // txtPref
            // 
            this.txtPref.Location = new System.Drawing.Point(623, 60);
            this.txtPref.MaxLength = 20;
            this.txtPref.Multiline = true;
            this.txtPref.Name = "txtPref";
            this.txtPref.Size = new System.Drawing.Size(100, 42);
            this.txtPref.TabIndex = 33;
            // 
            // lblPref
            // 
            this.lblPref.AutoSize = true;
            this.lblPref.Location = new System.Drawing.Point(620, 44);
            this.lblPref.Name = "lblPref";
            this.lblPref.Size = new System.Drawing.Size(51, 13);
            this.lblPref.TabIndex = 34;
            this.lblPref.Text = "Префикс";
            // 
            // bTargets
            // 
            this.bTargets.Image = global::DRANOLOR.Properties.Resources.pencil;
            this.bTargets.Location = new System.Drawing.Point(699, 17);
            this.bTargets.Name = "bTargets";
            this.bTargets.Size = new System.Drawing.Size(24, 23);
            this.bTargets.TabIndex = 43;
            this.bTargets.UseVisualStyleBackColor = true;
            this.bTargets.Click += new System.EventHandler(this.bTargets_Click);
            // 
            // txtParent
            // 
            this.txtParent.Location = new System.Drawing.Point(8, 18);
            this.txtParent.Name = "txtParent";
            this.txtParent.ReadOnly = true;
            this.txtParent.Size = new System.Drawing.Size(685, 21);
            this.txtParent.TabIndex = 44;
            this.txtParent.TextChanged += new System.EventHandler(this.txtParent_TextChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(623, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(55, 13);
            this.label1.TabIndex = 46;
            this.label1.Text = "Источник";
            // 
            // cmbSrc
            // 
            this.cmbSrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSrc.DropDownWidth = 90;
            this.cmbSrc.FormattingEnabled = true;
            this.cmbSrc.Location = new System.Drawing.Point(623, 20);
            this.cmbSrc.Name = "cmbSrc";
            this.cmbSrc.Size = new System.Drawing.Size(100, 21);
            this.cmbSrc.TabIndex = 45;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.Controls.Add(this.panel3, 0, 3);
            this.tableLayoutPanel1.Controls.Add(this.panel2, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.pDPOProgram, 0, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 4;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(736, 284);
            this.tableLayoutPanel1.TabIndex = 47;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.bCancel);
            this.panel3.Controls.Add(this.bOK);
            this.panel3.Controls.Add(this.chkUsed);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(3, 252);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(730, 29);
            this.panel3.TabIndex = 48;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lblParent);
            this.panel2.Controls.Add(this.txtName);
            this.panel2.Controls.Add(this.txtParent);
            this.panel2.Controls.Add(this.label2);
            this.panel2.Controls.Add(this.bTargets);
            this.panel2.Controls.Add(this.groupBox1);
            this.panel2.Controls.Add(this.lblPref);
            this.panel2.Controls.Add(this.groupBox2);
            this.panel2.Controls.Add(this.txtPref);
            this.panel2.Controls.Add(this.groupBox3);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 85);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(730, 161);
            this.panel2.TabIndex = 48;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.lblCode);
            this.panel1.Controls.Add(this.txtCode);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.cmbGOS);
            this.panel1.Controls.Add(this.cmbSrc);
            this.panel1.Controls.Add(this.label3);
            this.panel1.Controls.Add(this.cmbEduForm);
            this.panel1.Controls.Add(this.label4);
            this.panel1.Controls.Add(this.cmbLevel);
            this.panel1.Controls.Add(this.label6);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(730, 44);
            this.panel1.TabIndex = 48;
            // 
            // pDPOProgram
            // 
            this.pDPOProgram.Controls.Add(this.cmbDPOProgram);
            this.pDPOProgram.Controls.Add(this.label5);
            this.pDPOProgram.Location = new System.Drawing.Point(3, 53);
            this.pDPOProgram.Name = "pDPOProgram";
            this.pDPOProgram.Size = new System.Drawing.Size(730, 26);
            this.pDPOProgram.TabIndex = 49;
            // 
            // cmbDPOProgram
            // 
            this.cmbDPOProgram.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbDPOProgram.DropDownWidth = 250;
            this.cmbDPOProgram.FormattingEnabled = true;
            this.cmbDPOProgram.Location = new System.Drawing.Point(98, 3);
            this.cmbDPOProgram.Name = "cmbDPOProgram";
            this.cmbDPOProgram.Size = new System.Drawing.Size(625, 21);
            this.cmbDPOProgram.TabIndex = 9;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(9, 6);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(84, 13);
            this.label5.TabIndex = 10;
            this.label5.Text = "Вид программы";
            // 
            // frmAddOOP
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(736, 284);
            this.Controls.Add(this.tableLayoutPanel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddOOP";
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Добавить/редактировать направление/специальность";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmAddOOP_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.numY)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numM)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numZETYear)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numZETItogo)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties.CalendarTimeProperties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dateEdit1.Properties)).EndInit();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pDPOProgram.ResumeLayout(false);
            this.pDPOProgram.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.TextBox txtCode;
        private System.Windows.Forms.Label lblCode;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ComboBox cmbGOS;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.ComboBox cmbEduForm;
        private System.Windows.Forms.Label lblParent;
        private System.Windows.Forms.NumericUpDown numY;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.NumericUpDown numM;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.NumericUpDown numZETYear;
        private System.Windows.Forms.NumericUpDown numZETItogo;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.TextBox txtDocNum;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.ComboBox cmbLevel;
        private System.Windows.Forms.Button bOK;
        private DevExpress.XtraEditors.DateEdit dateEdit1;
        private System.Windows.Forms.CheckBox chkUsed;
        private System.Windows.Forms.TextBox txtPref;
        private System.Windows.Forms.Label lblPref;
        private System.Windows.Forms.Button bTargets;
        private System.Windows.Forms.TextBox txtParent;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cmbSrc;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel pDPOProgram;
        private System.Windows.Forms.ComboBox cmbDPOProgram;
        private System.Windows.Forms.Label label5;
    }
}
