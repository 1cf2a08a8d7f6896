namespace PrepsAdding
{
    partial class PrepAdd
    {
        /// <summary>
        /// Обязательная переменная конструктора.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        private System.Windows.Forms.Label label_F;
        private System.Windows.Forms.Label label_I;
        private System.Windows.Forms.Label label_O;
        private System.Windows.Forms.TextBox textBoxF;
        private System.Windows.Forms.TextBox textBoxI;
        private System.Windows.Forms.TextBox textBoxO;

        private System.Windows.Forms.Label label_Year;
        private System.Windows.Forms.Label label_Prog;
        private System.Windows.Forms.Label label_Place;
        private System.Windows.Forms.Label label_Hours;
        private System.Windows.Forms.Label label_Format;
        private System.Windows.Forms.Label label_OrgName;
        private System.Windows.Forms.Label label_DocDetails;
        private System.Windows.Forms.TextBox textBoxDevYear;
        private System.Windows.Forms.TextBox textBoxPlace;
        private System.Windows.Forms.TextBox textBoxHours;
        private System.Windows.Forms.TextBox textBoxOrgName;
        private System.Windows.Forms.TextBox textBoxDocDetails;
        private System.Windows.Forms.Button buttonPrev;
        private System.Windows.Forms.Button buttonNext;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Button buttonUpdate;
        private System.Windows.Forms.Button buttonAdd;
        private System.Windows.Forms.TextBox textBoxProfDev;
        private System.Windows.Forms.Label labelURL;
        private System.Windows.Forms.TextBox textBoxURL;
        private System.Windows.Forms.Button buttonDelURL;
        private System.Windows.Forms.Button buttonAddURL;
        private System.Windows.Forms.CheckBox checkBoxUPD;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private DevExpress.XtraGrid.GridControl gridControlProfDev;
        private DevExpress.XtraGrid.Views.Grid.GridView gridViewProfDev;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumnProfDev;
        private DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit GridLookUpProfDev;
        private DevExpress.XtraGrid.Views.Grid.GridView repositoryItemGridLookUpEdit1View;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumnRepProfDev;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumnRepPrepID;
        private System.Windows.Forms.Label labelCheckPrep;
        private System.Windows.Forms.PictureBox pictureBoxOkNo1;
        private System.Windows.Forms.ImageList imageListOkNo;
        private System.Windows.Forms.Label labelPrepQual;
        private System.Windows.Forms.ComboBox comboBoxPrepQual;
        private System.Windows.Forms.Button buttonAddProfDev;
        private System.Windows.Forms.TextBox textBoxProg;
        private DevExpress.XtraGrid.Columns.GridColumn gridColumnDocDetails;
        private System.Windows.Forms.ComboBox comboBoxFormat;
        private System.Windows.Forms.GroupBox groupBoxProfDev;
        private System.Windows.Forms.ComboBox comboBoxKaf;
        private System.Windows.Forms.Label labelStavok;
        private System.Windows.Forms.Label labelKodKaf;
        private System.Windows.Forms.TextBox textBoxStavok;
        private System.Windows.Forms.Label labelCheckPrepKaf;
        private System.Windows.Forms.PictureBox pictureBoxOkNo2;
        private System.Windows.Forms.ComboBox comboBoxSovm;
        private System.Windows.Forms.Label labelSovm;
        private System.Windows.Forms.Button buttonNextProfDev;
        private System.Windows.Forms.Button buttonPrevProfDev;
        private System.Windows.Forms.Button buttonToIter;
        private System.Windows.Forms.TextBox textBoxToIter;
        private System.Windows.Forms.Label labelToIter;
        private System.Windows.Forms.CheckBox checkBoxAddAnother;
        private System.Windows.Forms.Label labelEmpPrepLevel;
        private System.Windows.Forms.ComboBox comboBoxPrepLevel;
        private System.Windows.Forms.Label labelEmpQual;
        private System.Windows.Forms.ComboBox comboBoxEmpQual;
        private System.Windows.Forms.Button buttonManual;
        private System.Windows.Forms.ComboBox comboBoxPost;
        private System.Windows.Forms.Label labelPost;

        /// <summary>
        /// Освободить все используемые ресурсы.
        /// </summary>
        /// <param name="disposing">истинно, если управляемый ресурс должен быть удален; иначе ложно.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Код, автоматически созданный конструктором форм

        /// <summary>
        /// Обязательный метод для поддержки конструктора - не изменяйте
        /// содержимое данного метода при помощи редактора кода.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PrepAdd));
            this.label_F = new System.Windows.Forms.Label();
            this.label_I = new System.Windows.Forms.Label();
            this.label_O = new System.Windows.Forms.Label();
            this.textBoxF = new System.Windows.Forms.TextBox();
            this.textBoxI = new System.Windows.Forms.TextBox();
            this.textBoxO = new System.Windows.Forms.TextBox();
            this.label_Year = new System.Windows.Forms.Label();
            this.label_Prog = new System.Windows.Forms.Label();
            this.label_Place = new System.Windows.Forms.Label();
            this.label_Hours = new System.Windows.Forms.Label();
            this.label_Format = new System.Windows.Forms.Label();
            this.label_OrgName = new System.Windows.Forms.Label();
            this.label_DocDetails = new System.Windows.Forms.Label();
            this.textBoxDevYear = new System.Windows.Forms.TextBox();
            this.textBoxPlace = new System.Windows.Forms.TextBox();
            this.textBoxHours = new System.Windows.Forms.TextBox();
            this.textBoxOrgName = new System.Windows.Forms.TextBox();
            this.textBoxDocDetails = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.buttonUpdate = new System.Windows.Forms.Button();
            this.buttonAdd = new System.Windows.Forms.Button();
            this.buttonAddURL = new System.Windows.Forms.Button();
            this.buttonDelURL = new System.Windows.Forms.Button();
            this.buttonNext = new System.Windows.Forms.Button();
            this.buttonPrev = new System.Windows.Forms.Button();
            this.checkBoxUPD = new System.Windows.Forms.CheckBox();
            this.buttonAddProfDev = new System.Windows.Forms.Button();
            this.labelStavok = new System.Windows.Forms.Label();
            this.textBoxStavok = new System.Windows.Forms.TextBox();
            this.buttonNextProfDev = new System.Windows.Forms.Button();
            this.buttonPrevProfDev = new System.Windows.Forms.Button();
            this.buttonToIter = new System.Windows.Forms.Button();
            this.buttonManual = new System.Windows.Forms.Button();
            this.textBoxProfDev = new System.Windows.Forms.TextBox();
            this.labelURL = new System.Windows.Forms.Label();
            this.textBoxURL = new System.Windows.Forms.TextBox();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.comboBoxPost = new System.Windows.Forms.ComboBox();
            this.labelPost = new System.Windows.Forms.Label();
            this.labelEmpPrepLevel = new System.Windows.Forms.Label();
            this.comboBoxPrepLevel = new System.Windows.Forms.ComboBox();
            this.labelEmpQual = new System.Windows.Forms.Label();
            this.comboBoxEmpQual = new System.Windows.Forms.ComboBox();
            this.checkBoxAddAnother = new System.Windows.Forms.CheckBox();
            this.labelToIter = new System.Windows.Forms.Label();
            this.textBoxToIter = new System.Windows.Forms.TextBox();
            this.comboBoxSovm = new System.Windows.Forms.ComboBox();
            this.labelSovm = new System.Windows.Forms.Label();
            this.labelCheckPrepKaf = new System.Windows.Forms.Label();
            this.pictureBoxOkNo2 = new System.Windows.Forms.PictureBox();
            this.comboBoxKaf = new System.Windows.Forms.ComboBox();
            this.labelKodKaf = new System.Windows.Forms.Label();
            this.groupBoxProfDev = new System.Windows.Forms.GroupBox();
            this.comboBoxFormat = new System.Windows.Forms.ComboBox();
            this.textBoxProg = new System.Windows.Forms.TextBox();
            this.labelPrepQual = new System.Windows.Forms.Label();
            this.comboBoxPrepQual = new System.Windows.Forms.ComboBox();
            this.labelCheckPrep = new System.Windows.Forms.Label();
            this.pictureBoxOkNo1 = new System.Windows.Forms.PictureBox();
            this.gridControlProfDev = new DevExpress.XtraGrid.GridControl();
            this.gridViewProfDev = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumnProfDev = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnDocDetails = new DevExpress.XtraGrid.Columns.GridColumn();
            this.GridLookUpProfDev = new DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit();
            this.repositoryItemGridLookUpEdit1View = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.gridColumnRepProfDev = new DevExpress.XtraGrid.Columns.GridColumn();
            this.gridColumnRepPrepID = new DevExpress.XtraGrid.Columns.GridColumn();
            this.imageListOkNo = new System.Windows.Forms.ImageList(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxOkNo2)).BeginInit();
            this.groupBoxProfDev.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxOkNo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlProfDev)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewProfDev)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridLookUpProfDev)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemGridLookUpEdit1View)).BeginInit();
            this.SuspendLayout();
            // 
            // label_F
            // 
            this.label_F.AutoSize = true;
            this.label_F.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_F.Location = new System.Drawing.Point(8, 97);
            this.label_F.Name = "label_F";
            this.label_F.Size = new System.Drawing.Size(67, 16);
            this.label_F.TabIndex = 1;
            this.label_F.Text = "Фамилия";
            // 
            // label_I
            // 
            this.label_I.AutoSize = true;
            this.label_I.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_I.Location = new System.Drawing.Point(8, 125);
            this.label_I.Name = "label_I";
            this.label_I.Size = new System.Drawing.Size(34, 16);
            this.label_I.TabIndex = 2;
            this.label_I.Text = "Имя";
            // 
            // label_O
            // 
            this.label_O.AutoSize = true;
            this.label_O.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_O.Location = new System.Drawing.Point(8, 153);
            this.label_O.Name = "label_O";
            this.label_O.Size = new System.Drawing.Size(71, 16);
            this.label_O.TabIndex = 3;
            this.label_O.Text = "Отчество";
            // 
            // textBoxF
            // 
            this.textBoxF.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxF.Location = new System.Drawing.Point(80, 96);
            this.textBoxF.Name = "textBoxF";
            this.textBoxF.Size = new System.Drawing.Size(141, 21);
            this.textBoxF.TabIndex = 11;
            // 
            // textBoxI
            // 
            this.textBoxI.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxI.Location = new System.Drawing.Point(80, 124);
            this.textBoxI.Name = "textBoxI";
            this.textBoxI.Size = new System.Drawing.Size(141, 21);
            this.textBoxI.TabIndex = 12;
            // 
            // textBoxO
            // 
            this.textBoxO.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxO.Location = new System.Drawing.Point(80, 152);
            this.textBoxO.Name = "textBoxO";
            this.textBoxO.Size = new System.Drawing.Size(141, 21);
            this.textBoxO.TabIndex = 13;
            // 
            // label_Year
            // 
            this.label_Year.AutoSize = true;
            this.label_Year.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_Year.Location = new System.Drawing.Point(4, 40);
            this.label_Year.Name = "label_Year";
            this.label_Year.Size = new System.Drawing.Size(91, 16);
            this.label_Year.TabIndex = 21;
            this.label_Year.Text = "Учебный год";
            // 
            // label_Prog
            // 
            this.label_Prog.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Prog.AutoSize = true;
            this.label_Prog.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_Prog.Location = new System.Drawing.Point(4, 66);
            this.label_Prog.Name = "label_Prog";
            this.label_Prog.Size = new System.Drawing.Size(82, 16);
            this.label_Prog.TabIndex = 22;
            this.label_Prog.Text = "Программа";
            // 
            // label_Place
            // 
            this.label_Place.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Place.AutoSize = true;
            this.label_Place.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_Place.Location = new System.Drawing.Point(4, 139);
            this.label_Place.Name = "label_Place";
            this.label_Place.Size = new System.Drawing.Size(138, 16);
            this.label_Place.TabIndex = 23;
            this.label_Place.Text = "Место прохождения";
            // 
            // label_Hours
            // 
            this.label_Hours.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Hours.AutoSize = true;
            this.label_Hours.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_Hours.Location = new System.Drawing.Point(4, 166);
            this.label_Hours.Name = "label_Hours";
            this.label_Hours.Size = new System.Drawing.Size(94, 16);
            this.label_Hours.TabIndex = 24;
            this.label_Hours.Text = "Объём часов";
            // 
            // label_Format
            // 
            this.label_Format.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_Format.AutoSize = true;
            this.label_Format.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_Format.Location = new System.Drawing.Point(4, 193);
            this.label_Format.Name = "label_Format";
            this.label_Format.Size = new System.Drawing.Size(128, 16);
            this.label_Format.TabIndex = 25;
            this.label_Format.Text = "Форма программы";
            // 
            // label_OrgName
            // 
            this.label_OrgName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_OrgName.AutoSize = true;
            this.label_OrgName.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_OrgName.Location = new System.Drawing.Point(4, 220);
            this.label_OrgName.Name = "label_OrgName";
            this.label_OrgName.Size = new System.Drawing.Size(196, 16);
            this.label_OrgName.TabIndex = 26;
            this.label_OrgName.Text = "Наименование организации";
            // 
            // label_DocDetails
            // 
            this.label_DocDetails.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label_DocDetails.AutoSize = true;
            this.label_DocDetails.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label_DocDetails.Location = new System.Drawing.Point(4, 246);
            this.label_DocDetails.Name = "label_DocDetails";
            this.label_DocDetails.Size = new System.Drawing.Size(154, 16);
            this.label_DocDetails.TabIndex = 27;
            this.label_DocDetails.Text = "Реквизиты документа";
            // 
            // textBoxDevYear
            // 
            this.textBoxDevYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxDevYear.Location = new System.Drawing.Point(98, 39);
            this.textBoxDevYear.Name = "textBoxDevYear";
            this.textBoxDevYear.Size = new System.Drawing.Size(100, 21);
            this.textBoxDevYear.TabIndex = 28;
            // 
            // textBoxPlace
            // 
            this.textBoxPlace.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxPlace.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxPlace.Location = new System.Drawing.Point(146, 138);
            this.textBoxPlace.Name = "textBoxPlace";
            this.textBoxPlace.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.textBoxPlace.Size = new System.Drawing.Size(188, 21);
            this.textBoxPlace.TabIndex = 30;
            // 
            // textBoxHours
            // 
            this.textBoxHours.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxHours.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxHours.Location = new System.Drawing.Point(146, 165);
            this.textBoxHours.Name = "textBoxHours";
            this.textBoxHours.Size = new System.Drawing.Size(188, 21);
            this.textBoxHours.TabIndex = 31;
            // 
            // textBoxOrgName
            // 
            this.textBoxOrgName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxOrgName.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxOrgName.Location = new System.Drawing.Point(205, 219);
            this.textBoxOrgName.Name = "textBoxOrgName";
            this.textBoxOrgName.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal;
            this.textBoxOrgName.Size = new System.Drawing.Size(438, 21);
            this.textBoxOrgName.TabIndex = 33;
            // 
            // textBoxDocDetails
            // 
            this.textBoxDocDetails.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxDocDetails.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxDocDetails.Location = new System.Drawing.Point(205, 245);
            this.textBoxDocDetails.Name = "textBoxDocDetails";
            this.textBoxDocDetails.Size = new System.Drawing.Size(438, 21);
            this.textBoxDocDetails.TabIndex = 34;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label1.Location = new System.Drawing.Point(5, 318);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(197, 16);
            this.label1.TabIndex = 76;
            this.label1.Text = "Действия с информацией";
            // 
            // buttonUpdate
            // 
            this.buttonUpdate.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonUpdate.Location = new System.Drawing.Point(461, 362);
            this.buttonUpdate.Name = "buttonUpdate";
            this.buttonUpdate.Size = new System.Drawing.Size(91, 23);
            this.buttonUpdate.TabIndex = 77;
            this.buttonUpdate.Text = "Обновить";
            this.toolTip1.SetToolTip(this.buttonUpdate, "Обновить информацию о существующем преподавателе в базе данных");
            this.buttonUpdate.UseVisualStyleBackColor = true;
            this.buttonUpdate.Click += new System.EventHandler(this.buttonUpdate_Click);
            // 
            // buttonAdd
            // 
            this.buttonAdd.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonAdd.Location = new System.Drawing.Point(558, 362);
            this.buttonAdd.Name = "buttonAdd";
            this.buttonAdd.Size = new System.Drawing.Size(91, 23);
            this.buttonAdd.TabIndex = 78;
            this.buttonAdd.Text = "Добавить";
            this.toolTip1.SetToolTip(this.buttonAdd, "Добавить преподавателя в базу данных");
            this.buttonAdd.UseVisualStyleBackColor = true;
            this.buttonAdd.Click += new System.EventHandler(this.buttonAdd_Click);
            // 
            // buttonAddURL
            // 
            this.buttonAddURL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonAddURL.Image = global::PrepsAdding.Properties.Resources.check;
            this.buttonAddURL.Location = new System.Drawing.Point(595, 35);
            this.buttonAddURL.Name = "buttonAddURL";
            this.buttonAddURL.Size = new System.Drawing.Size(26, 25);
            this.buttonAddURL.TabIndex = 86;
            this.toolTip1.SetToolTip(this.buttonAddURL, "Подтвердить ссылку");
            this.buttonAddURL.UseVisualStyleBackColor = true;
            this.buttonAddURL.Click += new System.EventHandler(this.buttonAddURL_Click);
            // 
            // buttonDelURL
            // 
            this.buttonDelURL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonDelURL.Image = global::PrepsAdding.Properties.Resources.pencil_delete;
            this.buttonDelURL.Location = new System.Drawing.Point(627, 35);
            this.buttonDelURL.Name = "buttonDelURL";
            this.buttonDelURL.Size = new System.Drawing.Size(26, 25);
            this.buttonDelURL.TabIndex = 85;
            this.toolTip1.SetToolTip(this.buttonDelURL, "Удалить ссылку");
            this.buttonDelURL.UseVisualStyleBackColor = true;
            this.buttonDelURL.Click += new System.EventHandler(this.buttonDelURL_Click);
            // 
            // buttonNext
            // 
            this.buttonNext.Image = global::PrepsAdding.Properties.Resources.arrow_right_1_;
            this.buttonNext.Location = new System.Drawing.Point(39, 362);
            this.buttonNext.Name = "buttonNext";
            this.buttonNext.Size = new System.Drawing.Size(26, 23);
            this.buttonNext.TabIndex = 75;
            this.toolTip1.SetToolTip(this.buttonNext, "Следующий преподаватель");
            this.buttonNext.UseVisualStyleBackColor = true;
            this.buttonNext.Click += new System.EventHandler(this.buttonNext_Click);
            // 
            // buttonPrev
            // 
            this.buttonPrev.Image = global::PrepsAdding.Properties.Resources.arrow_left_1_;
            this.buttonPrev.Location = new System.Drawing.Point(7, 362);
            this.buttonPrev.Name = "buttonPrev";
            this.buttonPrev.Size = new System.Drawing.Size(26, 23);
            this.buttonPrev.TabIndex = 74;
            this.toolTip1.SetToolTip(this.buttonPrev, "Предыдущий преподаватель");
            this.buttonPrev.UseVisualStyleBackColor = true;
            this.buttonPrev.Click += new System.EventHandler(this.buttonPrev_Click);
            // 
            // checkBoxUPD
            // 
            this.checkBoxUPD.AutoSize = true;
            this.checkBoxUPD.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.checkBoxUPD.Location = new System.Drawing.Point(8, 337);
            this.checkBoxUPD.Name = "checkBoxUPD";
            this.checkBoxUPD.Size = new System.Drawing.Size(267, 20);
            this.checkBoxUPD.TabIndex = 87;
            this.checkBoxUPD.Text = "Обновлять данные о преподавателе";
            this.toolTip1.SetToolTip(this.checkBoxUPD, "Обновлять данные о стаже преподавателя (рекомендуется)");
            this.checkBoxUPD.UseVisualStyleBackColor = true;
            // 
            // buttonAddProfDev
            // 
            this.buttonAddProfDev.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonAddProfDev.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonAddProfDev.Location = new System.Drawing.Point(552, 283);
            this.buttonAddProfDev.Name = "buttonAddProfDev";
            this.buttonAddProfDev.Size = new System.Drawing.Size(91, 23);
            this.buttonAddProfDev.TabIndex = 92;
            this.buttonAddProfDev.Text = "Добавить";
            this.toolTip1.SetToolTip(this.buttonAddProfDev, "Добавить сведения о повышении квалификации в базу данных");
            this.buttonAddProfDev.UseVisualStyleBackColor = true;
            this.buttonAddProfDev.Click += new System.EventHandler(this.buttonAddProfDev_Click);
            // 
            // labelStavok
            // 
            this.labelStavok.AutoSize = true;
            this.labelStavok.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelStavok.Location = new System.Drawing.Point(8, 266);
            this.labelStavok.Name = "labelStavok";
            this.labelStavok.Size = new System.Drawing.Size(160, 16);
            this.labelStavok.TabIndex = 97;
            this.labelStavok.Text = "Ставка преподавателя";
            this.toolTip1.SetToolTip(this.labelStavok, "Можно указать с точностью до 0,01");
            // 
            // textBoxStavok
            // 
            this.textBoxStavok.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxStavok.Location = new System.Drawing.Point(171, 266);
            this.textBoxStavok.Name = "textBoxStavok";
            this.textBoxStavok.Size = new System.Drawing.Size(108, 21);
            this.textBoxStavok.TabIndex = 98;
            this.toolTip1.SetToolTip(this.textBoxStavok, "Можно указать с точностью до 0,01");
            // 
            // buttonNextProfDev
            // 
            this.buttonNextProfDev.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonNextProfDev.Image = global::PrepsAdding.Properties.Resources.arrow_right_1_;
            this.buttonNextProfDev.Location = new System.Drawing.Point(37, 283);
            this.buttonNextProfDev.Name = "buttonNextProfDev";
            this.buttonNextProfDev.Size = new System.Drawing.Size(26, 23);
            this.buttonNextProfDev.TabIndex = 104;
            this.toolTip1.SetToolTip(this.buttonNextProfDev, "Следующий преподаватель");
            this.buttonNextProfDev.UseVisualStyleBackColor = true;
            this.buttonNextProfDev.Click += new System.EventHandler(this.buttonNextProfDev_Click);
            // 
            // buttonPrevProfDev
            // 
            this.buttonPrevProfDev.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonPrevProfDev.Image = global::PrepsAdding.Properties.Resources.arrow_left_1_;
            this.buttonPrevProfDev.Location = new System.Drawing.Point(5, 283);
            this.buttonPrevProfDev.Name = "buttonPrevProfDev";
            this.buttonPrevProfDev.Size = new System.Drawing.Size(26, 23);
            this.buttonPrevProfDev.TabIndex = 103;
            this.toolTip1.SetToolTip(this.buttonPrevProfDev, "Предыдущий преподаватель");
            this.buttonPrevProfDev.UseVisualStyleBackColor = true;
            this.buttonPrevProfDev.Click += new System.EventHandler(this.buttonPrevProfDev_Click);
            // 
            // buttonToIter
            // 
            this.buttonToIter.Image = global::PrepsAdding.Properties.Resources.check;
            this.buttonToIter.Location = new System.Drawing.Point(398, 362);
            this.buttonToIter.Name = "buttonToIter";
            this.buttonToIter.Size = new System.Drawing.Size(26, 23);
            this.buttonToIter.TabIndex = 104;
            this.toolTip1.SetToolTip(this.buttonToIter, "Следующий преподаватель");
            this.buttonToIter.UseVisualStyleBackColor = true;
            this.buttonToIter.Click += new System.EventHandler(this.buttonToIter_Click);
            // 
            // buttonManual
            // 
            this.buttonManual.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonManual.Image = global::PrepsAdding.Properties.Resources._9or9_16x16;
            this.buttonManual.Location = new System.Drawing.Point(627, 66);
            this.buttonManual.Name = "buttonManual";
            this.buttonManual.Size = new System.Drawing.Size(26, 25);
            this.buttonManual.TabIndex = 113;
            this.toolTip1.SetToolTip(this.buttonManual, "Открыть руководство");
            this.buttonManual.UseVisualStyleBackColor = true;
            this.buttonManual.Click += new System.EventHandler(this.buttonManual_Click);
            // 
            // textBoxProfDev
            // 
            this.textBoxProfDev.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxProfDev.Location = new System.Drawing.Point(340, 40);
            this.textBoxProfDev.Multiline = true;
            this.textBoxProfDev.Name = "textBoxProfDev";
            this.textBoxProfDev.ReadOnly = true;
            this.textBoxProfDev.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.textBoxProfDev.Size = new System.Drawing.Size(303, 173);
            this.textBoxProfDev.TabIndex = 81;
            // 
            // labelURL
            // 
            this.labelURL.AutoSize = true;
            this.labelURL.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelURL.Location = new System.Drawing.Point(8, 10);
            this.labelURL.Name = "labelURL";
            this.labelURL.Size = new System.Drawing.Size(78, 16);
            this.labelURL.TabIndex = 83;
            this.labelURL.Text = "URL-адрес";
            // 
            // textBoxURL
            // 
            this.textBoxURL.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxURL.Location = new System.Drawing.Point(92, 9);
            this.textBoxURL.Name = "textBoxURL";
            this.textBoxURL.Size = new System.Drawing.Size(561, 20);
            this.textBoxURL.TabIndex = 84;
            this.textBoxURL.TextChanged += new System.EventHandler(this.textBoxURL_TextChanged);
            // 
            // splitContainer1
            // 
            this.splitContainer1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.splitContainer1.Location = new System.Drawing.Point(2, 3);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxPost);
            this.splitContainer1.Panel1.Controls.Add(this.labelPost);
            this.splitContainer1.Panel1.Controls.Add(this.buttonManual);
            this.splitContainer1.Panel1.Controls.Add(this.labelEmpPrepLevel);
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxPrepLevel);
            this.splitContainer1.Panel1.Controls.Add(this.labelEmpQual);
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxEmpQual);
            this.splitContainer1.Panel1.Controls.Add(this.checkBoxAddAnother);
            this.splitContainer1.Panel1.Controls.Add(this.labelToIter);
            this.splitContainer1.Panel1.Controls.Add(this.buttonToIter);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxToIter);
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxSovm);
            this.splitContainer1.Panel1.Controls.Add(this.labelSovm);
            this.splitContainer1.Panel1.Controls.Add(this.labelCheckPrepKaf);
            this.splitContainer1.Panel1.Controls.Add(this.pictureBoxOkNo2);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxStavok);
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxKaf);
            this.splitContainer1.Panel1.Controls.Add(this.labelStavok);
            this.splitContainer1.Panel1.Controls.Add(this.labelKodKaf);
            this.splitContainer1.Panel1.Controls.Add(this.groupBoxProfDev);
            this.splitContainer1.Panel1.Controls.Add(this.labelPrepQual);
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxPrepQual);
            this.splitContainer1.Panel1.Controls.Add(this.buttonAdd);
            this.splitContainer1.Panel1.Controls.Add(this.checkBoxUPD);
            this.splitContainer1.Panel1.Controls.Add(this.label_F);
            this.splitContainer1.Panel1.Controls.Add(this.buttonAddURL);
            this.splitContainer1.Panel1.Controls.Add(this.labelCheckPrep);
            this.splitContainer1.Panel1.Controls.Add(this.label_I);
            this.splitContainer1.Panel1.Controls.Add(this.pictureBoxOkNo1);
            this.splitContainer1.Panel1.Controls.Add(this.buttonDelURL);
            this.splitContainer1.Panel1.Controls.Add(this.label_O);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxURL);
            this.splitContainer1.Panel1.Controls.Add(this.labelURL);
            this.splitContainer1.Panel1.Controls.Add(this.buttonUpdate);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxF);
            this.splitContainer1.Panel1.Controls.Add(this.label1);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxI);
            this.splitContainer1.Panel1.Controls.Add(this.buttonNext);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxO);
            this.splitContainer1.Panel1.Controls.Add(this.buttonPrev);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.gridControlProfDev);
            this.splitContainer1.Size = new System.Drawing.Size(1058, 707);
            this.splitContainer1.SplitterDistance = 659;
            this.splitContainer1.TabIndex = 88;
            // 
            // comboBoxPost
            // 
            this.comboBoxPost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxPost.DropDownWidth = 180;
            this.comboBoxPost.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxPost.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxPost.Location = new System.Drawing.Point(425, 264);
            this.comboBoxPost.Name = "comboBoxPost";
            this.comboBoxPost.Size = new System.Drawing.Size(222, 23);
            this.comboBoxPost.TabIndex = 114;
            // 
            // labelPost
            // 
            this.labelPost.AutoSize = true;
            this.labelPost.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelPost.Location = new System.Drawing.Point(287, 266);
            this.labelPost.Name = "labelPost";
            this.labelPost.Size = new System.Drawing.Size(79, 16);
            this.labelPost.TabIndex = 115;
            this.labelPost.Text = "Должность";
            // 
            // labelEmpPrepLevel
            // 
            this.labelEmpPrepLevel.AutoSize = true;
            this.labelEmpPrepLevel.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelEmpPrepLevel.Location = new System.Drawing.Point(8, 182);
            this.labelEmpPrepLevel.Name = "labelEmpPrepLevel";
            this.labelEmpPrepLevel.Size = new System.Drawing.Size(154, 16);
            this.labelEmpPrepLevel.TabIndex = 112;
            this.labelEmpPrepLevel.Text = "Уровень образования";
            // 
            // comboBoxPrepLevel
            // 
            this.comboBoxPrepLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxPrepLevel.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxPrepLevel.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxPrepLevel.FormattingEnabled = true;
            this.comboBoxPrepLevel.Location = new System.Drawing.Point(171, 179);
            this.comboBoxPrepLevel.Name = "comboBoxPrepLevel";
            this.comboBoxPrepLevel.Size = new System.Drawing.Size(478, 23);
            this.comboBoxPrepLevel.TabIndex = 111;
            // 
            // labelEmpQual
            // 
            this.labelEmpQual.AutoSize = true;
            this.labelEmpQual.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelEmpQual.Location = new System.Drawing.Point(8, 240);
            this.labelEmpQual.Name = "labelEmpQual";
            this.labelEmpQual.Size = new System.Drawing.Size(109, 16);
            this.labelEmpQual.TabIndex = 110;
            this.labelEmpQual.Text = "Специальность";
            // 
            // comboBoxEmpQual
            // 
            this.comboBoxEmpQual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxEmpQual.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxEmpQual.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxEmpQual.FormattingEnabled = true;
            this.comboBoxEmpQual.Location = new System.Drawing.Point(171, 237);
            this.comboBoxEmpQual.Name = "comboBoxEmpQual";
            this.comboBoxEmpQual.Size = new System.Drawing.Size(477, 23);
            this.comboBoxEmpQual.TabIndex = 109;
            // 
            // checkBoxAddAnother
            // 
            this.checkBoxAddAnother.AutoSize = true;
            this.checkBoxAddAnother.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.checkBoxAddAnother.Location = new System.Drawing.Point(391, 321);
            this.checkBoxAddAnother.Name = "checkBoxAddAnother";
            this.checkBoxAddAnother.Size = new System.Drawing.Size(258, 36);
            this.checkBoxAddAnother.TabIndex = 108;
            this.checkBoxAddAnother.Text = "Добавить этого же преподавателя \r\n(на другую кафедру и т.п.)";
            this.checkBoxAddAnother.UseVisualStyleBackColor = true;
            this.checkBoxAddAnother.CheckedChanged += new System.EventHandler(this.checkBoxAddAnother_CheckedChanged);
            // 
            // labelToIter
            // 
            this.labelToIter.AutoSize = true;
            this.labelToIter.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelToIter.Location = new System.Drawing.Point(67, 365);
            this.labelToIter.Name = "labelToIter";
            this.labelToIter.Size = new System.Drawing.Size(280, 16);
            this.labelToIter.TabIndex = 105;
            this.labelToIter.Text = "| Перейти к преподавателю под номером:";
            // 
            // textBoxToIter
            // 
            this.textBoxToIter.Location = new System.Drawing.Point(348, 363);
            this.textBoxToIter.Name = "textBoxToIter";
            this.textBoxToIter.Size = new System.Drawing.Size(44, 20);
            this.textBoxToIter.TabIndex = 103;
            // 
            // comboBoxSovm
            // 
            this.comboBoxSovm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxSovm.DropDownWidth = 180;
            this.comboBoxSovm.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxSovm.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxSovm.Location = new System.Drawing.Point(425, 290);
            this.comboBoxSovm.Name = "comboBoxSovm";
            this.comboBoxSovm.Size = new System.Drawing.Size(222, 23);
            this.comboBoxSovm.TabIndex = 101;
            // 
            // labelSovm
            // 
            this.labelSovm.AutoSize = true;
            this.labelSovm.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelSovm.Location = new System.Drawing.Point(287, 292);
            this.labelSovm.Name = "labelSovm";
            this.labelSovm.Size = new System.Drawing.Size(132, 16);
            this.labelSovm.TabIndex = 102;
            this.labelSovm.Text = "Совместительство";
            // 
            // labelCheckPrepKaf
            // 
            this.labelCheckPrepKaf.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.labelCheckPrepKaf.AutoSize = true;
            this.labelCheckPrepKaf.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelCheckPrepKaf.Location = new System.Drawing.Point(32, 66);
            this.labelCheckPrepKaf.Name = "labelCheckPrepKaf";
            this.labelCheckPrepKaf.Size = new System.Drawing.Size(0, 16);
            this.labelCheckPrepKaf.TabIndex = 100;
            // 
            // pictureBoxOkNo2
            // 
            this.pictureBoxOkNo2.Location = new System.Drawing.Point(11, 65);
            this.pictureBoxOkNo2.Name = "pictureBoxOkNo2";
            this.pictureBoxOkNo2.Size = new System.Drawing.Size(19, 20);
            this.pictureBoxOkNo2.TabIndex = 99;
            this.pictureBoxOkNo2.TabStop = false;
            // 
            // comboBoxKaf
            // 
            this.comboBoxKaf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxKaf.DropDownWidth = 410;
            this.comboBoxKaf.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxKaf.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxKaf.FormattingEnabled = true;
            this.comboBoxKaf.Location = new System.Drawing.Point(172, 292);
            this.comboBoxKaf.Name = "comboBoxKaf";
            this.comboBoxKaf.Size = new System.Drawing.Size(107, 23);
            this.comboBoxKaf.TabIndex = 95;
            // 
            // labelKodKaf
            // 
            this.labelKodKaf.AutoSize = true;
            this.labelKodKaf.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelKodKaf.Location = new System.Drawing.Point(8, 295);
            this.labelKodKaf.Name = "labelKodKaf";
            this.labelKodKaf.Size = new System.Drawing.Size(94, 16);
            this.labelKodKaf.TabIndex = 96;
            this.labelKodKaf.Text = "Код кафедры";
            // 
            // groupBoxProfDev
            // 
            this.groupBoxProfDev.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBoxProfDev.BackColor = System.Drawing.SystemColors.Control;
            this.groupBoxProfDev.Controls.Add(this.buttonNextProfDev);
            this.groupBoxProfDev.Controls.Add(this.buttonPrevProfDev);
            this.groupBoxProfDev.Controls.Add(this.textBoxProfDev);
            this.groupBoxProfDev.Controls.Add(this.buttonAddProfDev);
            this.groupBoxProfDev.Controls.Add(this.comboBoxFormat);
            this.groupBoxProfDev.Controls.Add(this.label_Format);
            this.groupBoxProfDev.Controls.Add(this.textBoxProg);
            this.groupBoxProfDev.Controls.Add(this.label_OrgName);
            this.groupBoxProfDev.Controls.Add(this.label_Hours);
            this.groupBoxProfDev.Controls.Add(this.label_DocDetails);
            this.groupBoxProfDev.Controls.Add(this.label_Place);
            this.groupBoxProfDev.Controls.Add(this.textBoxDevYear);
            this.groupBoxProfDev.Controls.Add(this.label_Prog);
            this.groupBoxProfDev.Controls.Add(this.textBoxPlace);
            this.groupBoxProfDev.Controls.Add(this.label_Year);
            this.groupBoxProfDev.Controls.Add(this.textBoxHours);
            this.groupBoxProfDev.Controls.Add(this.textBoxOrgName);
            this.groupBoxProfDev.Controls.Add(this.textBoxDocDetails);
            this.groupBoxProfDev.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.groupBoxProfDev.Location = new System.Drawing.Point(6, 391);
            this.groupBoxProfDev.Name = "groupBoxProfDev";
            this.groupBoxProfDev.Size = new System.Drawing.Size(649, 312);
            this.groupBoxProfDev.TabIndex = 95;
            this.groupBoxProfDev.TabStop = false;
            this.groupBoxProfDev.Text = "Сведения о повышении квалификации и (или) профессиональной переподготовке";
            // 
            // comboBoxFormat
            // 
            this.comboBoxFormat.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxFormat.DropDownWidth = 220;
            this.comboBoxFormat.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxFormat.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxFormat.FormattingEnabled = true;
            this.comboBoxFormat.Location = new System.Drawing.Point(146, 190);
            this.comboBoxFormat.Name = "comboBoxFormat";
            this.comboBoxFormat.Size = new System.Drawing.Size(188, 23);
            this.comboBoxFormat.TabIndex = 94;
            // 
            // textBoxProg
            // 
            this.textBoxProg.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxProg.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxProg.Location = new System.Drawing.Point(98, 65);
            this.textBoxProg.Multiline = true;
            this.textBoxProg.Name = "textBoxProg";
            this.textBoxProg.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.textBoxProg.Size = new System.Drawing.Size(236, 67);
            this.textBoxProg.TabIndex = 93;
            // 
            // labelPrepQual
            // 
            this.labelPrepQual.AutoSize = true;
            this.labelPrepQual.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelPrepQual.Location = new System.Drawing.Point(8, 211);
            this.labelPrepQual.Name = "labelPrepQual";
            this.labelPrepQual.Size = new System.Drawing.Size(105, 16);
            this.labelPrepQual.TabIndex = 91;
            this.labelPrepQual.Text = "Квалификация";
            // 
            // comboBoxPrepQual
            // 
            this.comboBoxPrepQual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxPrepQual.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxPrepQual.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.comboBoxPrepQual.FormattingEnabled = true;
            this.comboBoxPrepQual.Location = new System.Drawing.Point(171, 208);
            this.comboBoxPrepQual.Name = "comboBoxPrepQual";
            this.comboBoxPrepQual.Size = new System.Drawing.Size(477, 23);
            this.comboBoxPrepQual.TabIndex = 90;
            // 
            // labelCheckPrep
            // 
            this.labelCheckPrep.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.labelCheckPrep.AutoSize = true;
            this.labelCheckPrep.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelCheckPrep.Location = new System.Drawing.Point(32, 40);
            this.labelCheckPrep.Name = "labelCheckPrep";
            this.labelCheckPrep.Size = new System.Drawing.Size(0, 16);
            this.labelCheckPrep.TabIndex = 89;
            // 
            // pictureBoxOkNo1
            // 
            this.pictureBoxOkNo1.Location = new System.Drawing.Point(11, 39);
            this.pictureBoxOkNo1.Name = "pictureBoxOkNo1";
            this.pictureBoxOkNo1.Size = new System.Drawing.Size(19, 20);
            this.pictureBoxOkNo1.TabIndex = 88;
            this.pictureBoxOkNo1.TabStop = false;
            // 
            // gridControlProfDev
            // 
            this.gridControlProfDev.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridControlProfDev.Location = new System.Drawing.Point(3, 9);
            this.gridControlProfDev.MainView = this.gridViewProfDev;
            this.gridControlProfDev.Name = "gridControlProfDev";
            this.gridControlProfDev.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.GridLookUpProfDev});
            this.gridControlProfDev.Size = new System.Drawing.Size(389, 766);
            this.gridControlProfDev.TabIndex = 0;
            this.gridControlProfDev.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridViewProfDev});
            // 
            // gridViewProfDev
            // 
            this.gridViewProfDev.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumnProfDev,
            this.gridColumnDocDetails});
            this.gridViewProfDev.GridControl = this.gridControlProfDev;
            this.gridViewProfDev.Name = "gridViewProfDev";
            // 
            // gridColumnProfDev
            // 
            this.gridColumnProfDev.Caption = "Программа повышения квалификации(уже есть в БД)";
            this.gridColumnProfDev.FieldName = "Программа";
            this.gridColumnProfDev.Name = "gridColumnProfDev";
            this.gridColumnProfDev.OptionsColumn.AllowEdit = false;
            this.gridColumnProfDev.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False;
            this.gridColumnProfDev.OptionsColumn.ReadOnly = true;
            this.gridColumnProfDev.Visible = true;
            this.gridColumnProfDev.VisibleIndex = 0;
            // 
            // gridColumnDocDetails
            // 
            this.gridColumnDocDetails.Caption = "РеквизитыДокумента";
            this.gridColumnDocDetails.FieldName = "РеквизитыДокумента";
            this.gridColumnDocDetails.Name = "gridColumnDocDetails";
            this.gridColumnDocDetails.Visible = true;
            this.gridColumnDocDetails.VisibleIndex = 1;
            // 
            // GridLookUpProfDev
            // 
            this.GridLookUpProfDev.AutoHeight = false;
            this.GridLookUpProfDev.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.GridLookUpProfDev.Name = "GridLookUpProfDev";
            this.GridLookUpProfDev.PopupView = this.repositoryItemGridLookUpEdit1View;
            // 
            // repositoryItemGridLookUpEdit1View
            // 
            this.repositoryItemGridLookUpEdit1View.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.gridColumnRepProfDev,
            this.gridColumnRepPrepID});
            this.repositoryItemGridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            this.repositoryItemGridLookUpEdit1View.Name = "repositoryItemGridLookUpEdit1View";
            this.repositoryItemGridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = false;
            this.repositoryItemGridLookUpEdit1View.OptionsView.ShowGroupPanel = false;
            // 
            // gridColumnRepProfDev
            // 
            this.gridColumnRepProfDev.Caption = "Проф. переподготовка или повышение квал.";
            this.gridColumnRepProfDev.FieldName = "Программа";
            this.gridColumnRepProfDev.Name = "gridColumnRepProfDev";
            this.gridColumnRepProfDev.Visible = true;
            this.gridColumnRepProfDev.VisibleIndex = 0;
            // 
            // gridColumnRepPrepID
            // 
            this.gridColumnRepPrepID.Caption = "КодПреподавателя";
            this.gridColumnRepPrepID.FieldName = "КодПреподавателя";
            this.gridColumnRepPrepID.Name = "gridColumnRepPrepID";
            // 
            // imageListOkNo
            // 
            this.imageListOkNo.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageListOkNo.ImageStream")));
            this.imageListOkNo.TransparentColor = System.Drawing.Color.Transparent;
            this.imageListOkNo.Images.SetKeyName(0, "RedCross.png");
            this.imageListOkNo.Images.SetKeyName(1, "GreenOk.png");
            // 
            // PrepAdd
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1064, 713);
            this.Controls.Add(this.splitContainer1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximumSize = new System.Drawing.Size(1500, 840);
            this.Name = "PrepAdd";
            this.Text = "Информация о преподавателях";
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxOkNo2)).EndInit();
            this.groupBoxProfDev.ResumeLayout(false);
            this.groupBoxProfDev.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxOkNo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlProfDev)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewProfDev)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridLookUpProfDev)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemGridLookUpEdit1View)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
