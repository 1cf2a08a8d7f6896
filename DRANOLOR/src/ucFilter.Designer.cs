namespace DRANOLOR
{
    partial class ucFilter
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
            this.PanelControl1 = new DevExpress.XtraEditors.PanelControl();
            this.picRefresh = new System.Windows.Forms.PictureBox();
            this.picHideFilter = new System.Windows.Forms.PictureBox();
            this.pContDek = new System.Windows.Forms.Panel();
            this.chkWithoutCont_Dek = new DevExpress.XtraEditors.CheckEdit();
            this.pContPl = new System.Windows.Forms.Panel();
            this.chkWithoutCont_Pl = new DevExpress.XtraEditors.CheckEdit();
            this.pIndiv = new System.Windows.Forms.Panel();
            this.labelControl8 = new DevExpress.XtraEditors.LabelControl();
            this.editIndiv = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.pYear = new System.Windows.Forms.Panel();
            this.chkUchYear = new DevExpress.XtraEditors.CheckEdit();
            this.SpinEdit1 = new DevExpress.XtraEditors.SpinEdit();
            this.txtUchYearEdit = new DevExpress.XtraEditors.TextEdit();
            this.pStatus = new System.Windows.Forms.Panel();
            this.labelControl7 = new DevExpress.XtraEditors.LabelControl();
            this.editStatus = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.pGeneral = new System.Windows.Forms.Panel();
            this.labelControl1 = new DevExpress.XtraEditors.LabelControl();
            this.editKaf = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.editFacultet = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.editFilial = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.LabelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.LabelControl3 = new DevExpress.XtraEditors.LabelControl();
            this.editFO = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.LabelControl4 = new DevExpress.XtraEditors.LabelControl();
            this.editLevel = new DevExpress.XtraEditors.CheckedComboBoxEdit();
            this.pDist = new System.Windows.Forms.Panel();
            this.chkDistF = new DevExpress.XtraEditors.CheckEdit();
            this.ttHide = new System.Windows.Forms.ToolTip(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControl1)).BeginInit();
            this.PanelControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picRefresh)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picHideFilter)).BeginInit();
            this.pContDek.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkWithoutCont_Dek.Properties)).BeginInit();
            this.pContPl.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkWithoutCont_Pl.Properties)).BeginInit();
            this.pIndiv.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editIndiv.Properties)).BeginInit();
            this.pYear.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkUchYear.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SpinEdit1.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtUchYearEdit.Properties)).BeginInit();
            this.pStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editStatus.Properties)).BeginInit();
            this.pGeneral.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.editKaf.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editFacultet.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editFilial.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editFO.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.editLevel.Properties)).BeginInit();
            this.pDist.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.chkDistF.Properties)).BeginInit();
            this.SuspendLayout();
            // 
            // PanelControl1
            // 
            this.PanelControl1.Controls.Add(this.picRefresh);
            this.PanelControl1.Controls.Add(this.picHideFilter);
            this.PanelControl1.Controls.Add(this.pContDek);
            this.PanelControl1.Controls.Add(this.pContPl);
            this.PanelControl1.Controls.Add(this.pIndiv);
            this.PanelControl1.Controls.Add(this.pYear);
            this.PanelControl1.Controls.Add(this.pStatus);
            this.PanelControl1.Controls.Add(this.pGeneral);
            this.PanelControl1.Controls.Add(this.pDist);
            this.PanelControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.PanelControl1.Location = new System.Drawing.Point(0, 0);
            this.PanelControl1.Name = "PanelControl1";
            this.PanelControl1.Size = new System.Drawing.Size(555, 195);
            this.PanelControl1.TabIndex = 3;
            this.PanelControl1.Resize += new System.EventHandler(this.PanelControl1_Resize);
            // 
            // picRefresh
            // 
            this.picRefresh.Image = global::DRANOLOR.Properties.Resources.arrow_refresh;
            this.picRefresh.Location = new System.Drawing.Point(483, 6);
            this.picRefresh.Name = "picRefresh";
            this.picRefresh.Size = new System.Drawing.Size(16, 16);
            this.picRefresh.TabIndex = 286;
            this.picRefresh.TabStop = false;
            this.ttHide.SetToolTip(this.picRefresh, "Обновить данные");
            this.picRefresh.Click += new System.EventHandler(this.picRefresh_Click);
            // 
            // picHideFilter
            // 
            this.picHideFilter.Image = global::DRANOLOR.Properties.Resources.up;
            this.picHideFilter.Location = new System.Drawing.Point(6, 6);
            this.picHideFilter.Name = "picHideFilter";
            this.picHideFilter.Size = new System.Drawing.Size(16, 16);
            this.picHideFilter.TabIndex = 9;
            this.picHideFilter.TabStop = false;
            this.picHideFilter.Click += new System.EventHandler(this.picHideFilter_Click);
            this.picHideFilter.MouseHover += new System.EventHandler(this.picHideFilter_MouseHover);
            // 
            // pContDek
            // 
            this.pContDek.Controls.Add(this.chkWithoutCont_Dek);
            this.pContDek.Location = new System.Drawing.Point(244, 168);
            this.pContDek.Name = "pContDek";
            this.pContDek.Size = new System.Drawing.Size(235, 24);
            this.pContDek.TabIndex = 285;
            // 
            // chkWithoutCont_Dek
            // 
            this.chkWithoutCont_Dek.Location = new System.Drawing.Point(3, 2);
            this.chkWithoutCont_Dek.Name = "chkWithoutCont_Dek";
            this.chkWithoutCont_Dek.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.chkWithoutCont_Dek.Properties.Appearance.Options.UseFont = true;
            this.chkWithoutCont_Dek.Properties.Caption = "Без контингента в Деканате";
            this.chkWithoutCont_Dek.Size = new System.Drawing.Size(202, 19);
            this.chkWithoutCont_Dek.TabIndex = 5;
            // 
            // pContPl
            // 
            this.pContPl.Controls.Add(this.chkWithoutCont_Pl);
            this.pContPl.Location = new System.Drawing.Point(3, 168);
            this.pContPl.Name = "pContPl";
            this.pContPl.Size = new System.Drawing.Size(235, 24);
            this.pContPl.TabIndex = 284;
            // 
            // chkWithoutCont_Pl
            // 
            this.chkWithoutCont_Pl.Location = new System.Drawing.Point(3, 2);
            this.chkWithoutCont_Pl.Name = "chkWithoutCont_Pl";
            this.chkWithoutCont_Pl.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.chkWithoutCont_Pl.Properties.Appearance.Options.UseFont = true;
            this.chkWithoutCont_Pl.Properties.Caption = "Без контингента в плане";
            this.chkWithoutCont_Pl.Size = new System.Drawing.Size(173, 19);
            this.chkWithoutCont_Pl.TabIndex = 5;
            // 
            // pIndiv
            // 
            this.pIndiv.Controls.Add(this.labelControl8);
            this.pIndiv.Controls.Add(this.editIndiv);
            this.pIndiv.Location = new System.Drawing.Point(3, 27);
            this.pIndiv.Name = "pIndiv";
            this.pIndiv.Size = new System.Drawing.Size(235, 24);
            this.pIndiv.TabIndex = 283;
            // 
            // labelControl8
            // 
            this.labelControl8.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.labelControl8.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl8.Appearance.Options.UseFont = true;
            this.labelControl8.Appearance.Options.UseTextOptions = true;
            this.labelControl8.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl8.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.labelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl8.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.labelControl8.Location = new System.Drawing.Point(2, 2);
            this.labelControl8.Name = "labelControl8";
            this.labelControl8.Size = new System.Drawing.Size(47, 21);
            this.labelControl8.TabIndex = 279;
            this.labelControl8.Text = "Планы";
            // 
            // editIndiv
            // 
            this.editIndiv.EditValue = "";
            this.editIndiv.Location = new System.Drawing.Point(55, 2);
            this.editIndiv.Name = "editIndiv";
            this.editIndiv.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editIndiv.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editIndiv.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editIndiv.Properties.Appearance.Options.UseBackColor = true;
            this.editIndiv.Properties.Appearance.Options.UseFont = true;
            this.editIndiv.Properties.Appearance.Options.UseTextOptions = true;
            this.editIndiv.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editIndiv.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editIndiv.Properties.Items.AddRange(new DevExpress.XtraEditors.Controls.CheckedListBoxItem[] {
            new DevExpress.XtraEditors.Controls.CheckedListBoxItem(1, "На группу"),
            new DevExpress.XtraEditors.Controls.CheckedListBoxItem(2, "Индивидуальные")});
            this.editIndiv.Size = new System.Drawing.Size(178, 20);
            this.editIndiv.TabIndex = 278;
            // 
            // pYear
            // 
            this.pYear.Controls.Add(this.chkUchYear);
            this.pYear.Controls.Add(this.SpinEdit1);
            this.pYear.Controls.Add(this.txtUchYearEdit);
            this.pYear.Location = new System.Drawing.Point(3, 2);
            this.pYear.Name = "pYear";
            this.pYear.Size = new System.Drawing.Size(235, 24);
            this.pYear.TabIndex = 279;
            // 
            // chkUchYear
            // 
            this.chkUchYear.EditValue = true;
            this.chkUchYear.Location = new System.Drawing.Point(31, 2);
            this.chkUchYear.Name = "chkUchYear";
            this.chkUchYear.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.chkUchYear.Properties.Appearance.Options.UseFont = true;
            this.chkUchYear.Properties.Caption = "Учебный год";
            this.chkUchYear.Size = new System.Drawing.Size(100, 19);
            this.chkUchYear.TabIndex = 272;
            this.chkUchYear.CheckedChanged += new System.EventHandler(this.chkUchYear_CheckedChanged);
            // 
            // SpinEdit1
            // 
            this.SpinEdit1.EditValue = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.SpinEdit1.Location = new System.Drawing.Point(215, 2);
            this.SpinEdit1.Name = "SpinEdit1";
            this.SpinEdit1.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton()});
            this.SpinEdit1.Properties.IsFloatValue = false;
            this.SpinEdit1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None;
            this.SpinEdit1.Properties.MaxValue = new decimal(new int[] {
            100,
            0,
            0,
            0});
            this.SpinEdit1.Properties.MinValue = new decimal(new int[] {
            50,
            0,
            0,
            -2147483648});
            this.SpinEdit1.Size = new System.Drawing.Size(18, 20);
            this.SpinEdit1.TabIndex = 1;
            this.SpinEdit1.EditValueChanging += new DevExpress.XtraEditors.Controls.ChangingEventHandler(this.SpinEdit1_EditValueChanging);
            // 
            // txtUchYearEdit
            // 
            this.txtUchYearEdit.EditValue = "";
            this.txtUchYearEdit.Location = new System.Drawing.Point(132, 2);
            this.txtUchYearEdit.Name = "txtUchYearEdit";
            this.txtUchYearEdit.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.txtUchYearEdit.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.txtUchYearEdit.Properties.Appearance.Options.UseBackColor = true;
            this.txtUchYearEdit.Properties.Appearance.Options.UseFont = true;
            this.txtUchYearEdit.Properties.Appearance.Options.UseTextOptions = true;
            this.txtUchYearEdit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.txtUchYearEdit.Properties.AutoHeight = false;
            this.txtUchYearEdit.Properties.Mask.EditMask = "([12][0-9][0-9][0-9])-([12][0-9][0-9][0-9])";
            this.txtUchYearEdit.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx;
            this.txtUchYearEdit.Properties.MaxLength = 9;
            this.txtUchYearEdit.Size = new System.Drawing.Size(84, 20);
            this.txtUchYearEdit.TabIndex = 271;
            this.txtUchYearEdit.EditValueChanged += new System.EventHandler(this.txtUchYearEdit_EditValueChanged);
            // 
            // pStatus
            // 
            this.pStatus.Controls.Add(this.labelControl7);
            this.pStatus.Controls.Add(this.editStatus);
            this.pStatus.Location = new System.Drawing.Point(244, 2);
            this.pStatus.Name = "pStatus";
            this.pStatus.Size = new System.Drawing.Size(235, 24);
            this.pStatus.TabIndex = 280;
            // 
            // labelControl7
            // 
            this.labelControl7.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl7.Appearance.Options.UseFont = true;
            this.labelControl7.Appearance.Options.UseTextOptions = true;
            this.labelControl7.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl7.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.labelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl7.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.labelControl7.Location = new System.Drawing.Point(3, 2);
            this.labelControl7.Name = "labelControl7";
            this.labelControl7.Size = new System.Drawing.Size(46, 21);
            this.labelControl7.TabIndex = 277;
            this.labelControl7.Text = "Статус";
            // 
            // editStatus
            // 
            this.editStatus.EditValue = "";
            this.editStatus.Location = new System.Drawing.Point(55, 2);
            this.editStatus.Name = "editStatus";
            this.editStatus.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editStatus.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editStatus.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editStatus.Properties.Appearance.Options.UseBackColor = true;
            this.editStatus.Properties.Appearance.Options.UseFont = true;
            this.editStatus.Properties.Appearance.Options.UseTextOptions = true;
            this.editStatus.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editStatus.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editStatus.Size = new System.Drawing.Size(178, 20);
            this.editStatus.TabIndex = 277;
            // 
            // pGeneral
            // 
            this.pGeneral.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pGeneral.Controls.Add(this.labelControl1);
            this.pGeneral.Controls.Add(this.editKaf);
            this.pGeneral.Controls.Add(this.editFacultet);
            this.pGeneral.Controls.Add(this.editFilial);
            this.pGeneral.Controls.Add(this.labelControl5);
            this.pGeneral.Controls.Add(this.LabelControl2);
            this.pGeneral.Controls.Add(this.LabelControl3);
            this.pGeneral.Controls.Add(this.editFO);
            this.pGeneral.Controls.Add(this.LabelControl4);
            this.pGeneral.Controls.Add(this.editLevel);
            this.pGeneral.Location = new System.Drawing.Point(3, 52);
            this.pGeneral.MinimumSize = new System.Drawing.Size(235, 0);
            this.pGeneral.Name = "pGeneral";
            this.pGeneral.Size = new System.Drawing.Size(549, 115);
            this.pGeneral.TabIndex = 281;
            // 
            // labelControl1
            // 
            this.labelControl1.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl1.Appearance.Options.UseFont = true;
            this.labelControl1.Appearance.Options.UseTextOptions = true;
            this.labelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.labelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl1.Location = new System.Drawing.Point(3, 4);
            this.labelControl1.Name = "labelControl1";
            this.labelControl1.Size = new System.Drawing.Size(110, 21);
            this.labelControl1.TabIndex = 275;
            this.labelControl1.Text = "Уровень";
            // 
            // editKaf
            // 
            this.editKaf.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editKaf.EditValue = "";
            this.editKaf.Location = new System.Drawing.Point(119, 92);
            this.editKaf.Name = "editKaf";
            this.editKaf.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editKaf.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editKaf.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editKaf.Properties.Appearance.Options.UseBackColor = true;
            this.editKaf.Properties.Appearance.Options.UseFont = true;
            this.editKaf.Properties.Appearance.Options.UseTextOptions = true;
            this.editKaf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editKaf.Properties.AppearanceDisabled.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editKaf.Properties.AppearanceDisabled.Options.UseFont = true;
            this.editKaf.Properties.AppearanceDropDown.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editKaf.Properties.AppearanceDropDown.Options.UseFont = true;
            this.editKaf.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editKaf.Size = new System.Drawing.Size(428, 20);
            this.editKaf.TabIndex = 259;
            this.editKaf.ToolTip = "Чтобы очистить поле, назмите CTRL+delete";
            this.editKaf.KeyDown += new System.Windows.Forms.KeyEventHandler(this.KafEdit_KeyDown);
            // 
            // editFacultet
            // 
            this.editFacultet.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editFacultet.EditValue = "";
            this.editFacultet.Location = new System.Drawing.Point(119, 70);
            this.editFacultet.Name = "editFacultet";
            this.editFacultet.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editFacultet.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editFacultet.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editFacultet.Properties.Appearance.Options.UseBackColor = true;
            this.editFacultet.Properties.Appearance.Options.UseFont = true;
            this.editFacultet.Properties.Appearance.Options.UseTextOptions = true;
            this.editFacultet.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editFacultet.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editFacultet.Size = new System.Drawing.Size(428, 20);
            this.editFacultet.TabIndex = 262;
            this.editFacultet.ToolTip = "Чтобы очистить поле, назмите CTRL+delete";
            this.editFacultet.KeyDown += new System.Windows.Forms.KeyEventHandler(this.FacultyEdit_KeyDown);
            // 
            // editFilial
            // 
            this.editFilial.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editFilial.EditValue = "";
            this.editFilial.Location = new System.Drawing.Point(119, 48);
            this.editFilial.Name = "editFilial";
            this.editFilial.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editFilial.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editFilial.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editFilial.Properties.Appearance.Options.UseBackColor = true;
            this.editFilial.Properties.Appearance.Options.UseFont = true;
            this.editFilial.Properties.Appearance.Options.UseTextOptions = true;
            this.editFilial.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editFilial.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.editFilial.Properties.AutoHeight = false;
            this.editFilial.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editFilial.Properties.NullValuePromptShowForEmptyValue = true;
            this.editFilial.Size = new System.Drawing.Size(428, 21);
            this.editFilial.TabIndex = 263;
            this.editFilial.ToolTip = "Чтобы очистить поле, назмите CTRL+delete";
            this.editFilial.KeyDown += new System.Windows.Forms.KeyEventHandler(this.InstituteNameEdit_KeyDown);
            // 
            // labelControl5
            // 
            this.labelControl5.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelControl5.Appearance.Options.UseFont = true;
            this.labelControl5.Appearance.Options.UseTextOptions = true;
            this.labelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.labelControl5.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.labelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.labelControl5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.labelControl5.Location = new System.Drawing.Point(3, 26);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(110, 21);
            this.labelControl5.TabIndex = 276;
            this.labelControl5.Text = "Форма обучения";
            // 
            // LabelControl2
            // 
            this.LabelControl2.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.LabelControl2.Appearance.Options.UseFont = true;
            this.LabelControl2.Appearance.Options.UseTextOptions = true;
            this.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.LabelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.LabelControl2.Location = new System.Drawing.Point(3, 48);
            this.LabelControl2.Name = "LabelControl2";
            this.LabelControl2.Size = new System.Drawing.Size(110, 21);
            this.LabelControl2.TabIndex = 8;
            this.LabelControl2.Text = "Подразделение";
            // 
            // LabelControl3
            // 
            this.LabelControl3.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.LabelControl3.Appearance.Options.UseFont = true;
            this.LabelControl3.Appearance.Options.UseTextOptions = true;
            this.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.LabelControl3.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.LabelControl3.Location = new System.Drawing.Point(3, 70);
            this.LabelControl3.Name = "LabelControl3";
            this.LabelControl3.Size = new System.Drawing.Size(110, 21);
            this.LabelControl3.TabIndex = 9;
            this.LabelControl3.Text = "Факультет";
            // 
            // editFO
            // 
            this.editFO.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editFO.EditValue = "";
            this.editFO.Location = new System.Drawing.Point(119, 26);
            this.editFO.Name = "editFO";
            this.editFO.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editFO.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editFO.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editFO.Properties.Appearance.Options.UseBackColor = true;
            this.editFO.Properties.Appearance.Options.UseFont = true;
            this.editFO.Properties.Appearance.Options.UseTextOptions = true;
            this.editFO.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editFO.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editFO.Size = new System.Drawing.Size(428, 20);
            this.editFO.TabIndex = 274;
            this.editFO.ToolTip = "Чтобы очистить поле, назмите CTRL+delete";
            // 
            // LabelControl4
            // 
            this.LabelControl4.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.LabelControl4.Appearance.Options.UseFont = true;
            this.LabelControl4.Appearance.Options.UseTextOptions = true;
            this.LabelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
            this.LabelControl4.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.LabelControl4.Location = new System.Drawing.Point(3, 92);
            this.LabelControl4.Name = "LabelControl4";
            this.LabelControl4.Size = new System.Drawing.Size(110, 21);
            this.LabelControl4.TabIndex = 10;
            this.LabelControl4.Text = "Кафедра";
            // 
            // editLevel
            // 
            this.editLevel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.editLevel.EditValue = "";
            this.editLevel.Location = new System.Drawing.Point(119, 4);
            this.editLevel.Name = "editLevel";
            this.editLevel.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.True;
            this.editLevel.Properties.Appearance.BackColor = System.Drawing.Color.White;
            this.editLevel.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.editLevel.Properties.Appearance.Options.UseBackColor = true;
            this.editLevel.Properties.Appearance.Options.UseFont = true;
            this.editLevel.Properties.Appearance.Options.UseTextOptions = true;
            this.editLevel.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.editLevel.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.editLevel.Size = new System.Drawing.Size(428, 20);
            this.editLevel.TabIndex = 273;
            this.editLevel.ToolTip = "Чтобы очистить поле, назмите CTRL+delete";
            // 
            // pDist
            // 
            this.pDist.Controls.Add(this.chkDistF);
            this.pDist.Location = new System.Drawing.Point(244, 27);
            this.pDist.Name = "pDist";
            this.pDist.Size = new System.Drawing.Size(235, 24);
            this.pDist.TabIndex = 282;
            // 
            // chkDistF
            // 
            this.chkDistF.Location = new System.Drawing.Point(3, 2);
            this.chkDistF.Name = "chkDistF";
            this.chkDistF.Properties.Appearance.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.chkDistF.Properties.Appearance.Options.UseFont = true;
            this.chkDistF.Properties.Caption = "Дистанционное обучение";
            this.chkDistF.Size = new System.Drawing.Size(173, 19);
            this.chkDistF.TabIndex = 5;
            // 
            // ucFilter
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Controls.Add(this.PanelControl1);
            this.Name = "ucFilter";
            this.Size = new System.Drawing.Size(555, 195);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControl1)).EndInit();
            this.PanelControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picRefresh)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picHideFilter)).EndInit();
            this.pContDek.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.chkWithoutCont_Dek.Properties)).EndInit();
            this.pContPl.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.chkWithoutCont_Pl.Properties)).EndInit();
            this.pIndiv.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.editIndiv.Properties)).EndInit();
            this.pYear.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.chkUchYear.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SpinEdit1.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtUchYearEdit.Properties)).EndInit();
            this.pStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.editStatus.Properties)).EndInit();
            this.pGeneral.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.editKaf.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editFacultet.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editFilial.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editFO.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.editLevel.Properties)).EndInit();
            this.pDist.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.chkDistF.Properties)).EndInit();
            this.ResumeLayout(false);

        }

        internal DevExpress.XtraEditors.PanelControl PanelControl1;
        internal DevExpress.XtraEditors.CheckEdit chkUchYear;
        internal DevExpress.XtraEditors.TextEdit txtUchYearEdit;
        internal DevExpress.XtraEditors.LabelControl LabelControl4;
        internal DevExpress.XtraEditors.LabelControl LabelControl3;
        internal DevExpress.XtraEditors.LabelControl LabelControl2;
        internal DevExpress.XtraEditors.CheckEdit chkDistF;
        internal DevExpress.XtraEditors.SpinEdit SpinEdit1;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editFilial;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editFacultet;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editKaf;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editFO;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editLevel;
        internal DevExpress.XtraEditors.LabelControl labelControl1;
        internal DevExpress.XtraEditors.LabelControl labelControl5;
        private System.Windows.Forms.PictureBox picHideFilter;
        private System.Windows.Forms.ToolTip ttHide;
        internal DevExpress.XtraEditors.LabelControl labelControl7;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editStatus;
        private System.Windows.Forms.Panel pYear;
        private System.Windows.Forms.Panel pStatus;
        private System.Windows.Forms.Panel pDist;
        private System.Windows.Forms.Panel pGeneral;
        private System.Windows.Forms.Panel pIndiv;
        internal DevExpress.XtraEditors.LabelControl labelControl8;
        private DevExpress.XtraEditors.CheckedComboBoxEdit editIndiv;
        private System.Windows.Forms.Panel pContDek;
        internal DevExpress.XtraEditors.CheckEdit chkWithoutCont_Dek;
        private System.Windows.Forms.Panel pContPl;
        internal DevExpress.XtraEditors.CheckEdit chkWithoutCont_Pl;
        private System.Windows.Forms.PictureBox picRefresh;
    }
}
