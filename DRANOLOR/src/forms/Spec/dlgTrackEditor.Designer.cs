namespace DRANOLOR.forms.Spec
{
    partial class dlgTrackEditor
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgTrackEditor));
            this.bCancel = new System.Windows.Forms.Button();
            this.bOK = new System.Windows.Forms.Button();
            this.txtName = new System.Windows.Forms.TextBox();
            this.txtWorkSphere = new System.Windows.Forms.TextBox();
            this.lookOOP = new DevExpress.XtraEditors.LookUpEdit();
            this.txtTypeOOP = new System.Windows.Forms.TextBox();
            this.txtNameOOP = new System.Windows.Forms.TextBox();
            this.grOOP = new DevExpress.XtraEditors.GroupControl();
            this.tlpOOP = new System.Windows.Forms.TableLayoutPanel();
            this.txtDocDate = new System.Windows.Forms.TextBox();
            this.txtDocNum = new System.Windows.Forms.TextBox();
            this.scOOP = new System.Windows.Forms.SplitContainer();
            this.lookProfile = new DevExpress.XtraEditors.LookUpEdit();
            this.grWorkSphere = new DevExpress.XtraEditors.GroupControl();
            this.grName = new DevExpress.XtraEditors.GroupControl();
            this.panel1 = new System.Windows.Forms.Panel();
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.pTrackFilter = new System.Windows.Forms.Panel();
            this.gcFilter = new DevExpress.XtraGrid.GridControl();
            this.gvFilter = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.gridBand1 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clId = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand2 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clEduForm = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand7 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand3 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clSrokYears = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand4 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clSrokMonth = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand9 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridBand5 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clMinYear = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gridBand6 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.clMaxYear = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.tsbAddFilterRow = new System.Windows.Forms.ToolStripButton();
            this.tsbEditFilterRow = new System.Windows.Forms.ToolStripButton();
            this.tsbDelFilterRow = new System.Windows.Forms.ToolStripButton();
            this.grLeader = new DevExpress.XtraEditors.GroupControl();
            this.txtUrl = new System.Windows.Forms.TextBox();
            this.lookLeader = new DevExpress.XtraEditors.LookUpEdit();
            this.txtEMail = new System.Windows.Forms.TextBox();
            this.txtPost = new System.Windows.Forms.TextBox();
            this.grStudents = new DevExpress.XtraEditors.GroupControl();
            this.numStud = new System.Windows.Forms.NumericUpDown();
            this.grNIR = new DevExpress.XtraEditors.GroupControl();
            this.txtNIR = new System.Windows.Forms.TextBox();
            this.grKaf = new DevExpress.XtraEditors.GroupControl();
            this.lookKaf = new DevExpress.XtraEditors.LookUpEdit();
            this.txtKaf = new System.Windows.Forms.TextBox();
            this.grCareere = new DevExpress.XtraEditors.GroupControl();
            this.txtCareere = new System.Windows.Forms.TextBox();
            this.grKnown = new DevExpress.XtraEditors.GroupControl();
            this.txtKnowledge = new System.Windows.Forms.TextBox();
            this.grJobs = new DevExpress.XtraEditors.GroupControl();
            this.txtJobs = new System.Windows.Forms.TextBox();
            this.grMoney = new DevExpress.XtraEditors.GroupControl();
            this.txtMoney = new System.Windows.Forms.TextBox();
            this.grFunc = new DevExpress.XtraEditors.GroupControl();
            this.txtFunction = new System.Windows.Forms.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.lookOOP.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grOOP)).BeginInit();
            this.grOOP.SuspendLayout();
            this.tlpOOP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.scOOP)).BeginInit();
            this.scOOP.Panel1.SuspendLayout();
            this.scOOP.Panel2.SuspendLayout();
            this.scOOP.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.lookProfile.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grWorkSphere)).BeginInit();
            this.grWorkSphere.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grName)).BeginInit();
            this.grName.SuspendLayout();
            this.panel1.SuspendLayout();
            this.tlpMain.SuspendLayout();
            this.pTrackFilter.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcFilter)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvFilter)).BeginInit();
            this.toolStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grLeader)).BeginInit();
            this.grLeader.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.lookLeader.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grStudents)).BeginInit();
            this.grStudents.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numStud)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grNIR)).BeginInit();
            this.grNIR.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grKaf)).BeginInit();
            this.grKaf.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.lookKaf.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grCareere)).BeginInit();
            this.grCareere.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grKnown)).BeginInit();
            this.grKnown.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grJobs)).BeginInit();
            this.grJobs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grMoney)).BeginInit();
            this.grMoney.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grFunc)).BeginInit();
            this.grFunc.SuspendLayout();
            this.SuspendLayout();
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(990, 2);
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
            this.bOK.Location = new System.Drawing.Point(909, 2);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 35;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // txtName
            // 
            this.txtName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtName.Location = new System.Drawing.Point(2, 20);
            this.txtName.MaxLength = 8000;
            this.txtName.Name = "txtName";
            this.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtName.Size = new System.Drawing.Size(1064, 21);
            this.txtName.TabIndex = 37;
            // 
            // txtWorkSphere
            // 
            this.txtWorkSphere.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtWorkSphere.Location = new System.Drawing.Point(2, 20);
            this.txtWorkSphere.MaxLength = 8000;
            this.txtWorkSphere.Multiline = true;
            this.txtWorkSphere.Name = "txtWorkSphere";
            this.txtWorkSphere.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtWorkSphere.Size = new System.Drawing.Size(344, 87);
            this.txtWorkSphere.TabIndex = 39;
            // 
            // lookOOP
            // 
            this.tlpOOP.SetColumnSpan(this.lookOOP, 2);
            this.lookOOP.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lookOOP.Location = new System.Drawing.Point(3, 3);
            this.lookOOP.Name = "lookOOP";
            this.lookOOP.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookOOP.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Шифр", "Шифр", 70, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 250, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Source", "Источник", 70, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Type", "Тип", 80, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("НомерДокумента", "№ док.", 50, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("ДатаДокумента", "Дата док.", 80, DevExpress.Utils.FormatType.DateTime, "d", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.lookOOP.Properties.NullText = "[Введите код ОП]";
            this.lookOOP.Properties.PopupWidth = 600;
            this.lookOOP.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth;
            this.lookOOP.Size = new System.Drawing.Size(128, 20);
            this.lookOOP.TabIndex = 40;
            this.lookOOP.EditValueChanged += new System.EventHandler(this.lookOOP_EditValueChanged);
            // 
            // txtTypeOOP
            // 
            this.txtTypeOOP.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtTypeOOP.Location = new System.Drawing.Point(137, 3);
            this.txtTypeOOP.Name = "txtTypeOOP";
            this.txtTypeOOP.ReadOnly = true;
            this.txtTypeOOP.Size = new System.Drawing.Size(61, 21);
            this.txtTypeOOP.TabIndex = 42;
            this.txtTypeOOP.Text = "ФГОС-3++";
            this.txtTypeOOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // txtNameOOP
            // 
            this.txtNameOOP.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtNameOOP.Location = new System.Drawing.Point(0, 0);
            this.txtNameOOP.MaxLength = 8000;
            this.txtNameOOP.Multiline = true;
            this.txtNameOOP.Name = "txtNameOOP";
            this.txtNameOOP.ReadOnly = true;
            this.txtNameOOP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNameOOP.Size = new System.Drawing.Size(338, 50);
            this.txtNameOOP.TabIndex = 44;
            // 
            // grOOP
            // 
            this.grOOP.Controls.Add(this.tlpOOP);
            this.grOOP.Controls.Add(this.scOOP);
            this.grOOP.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grOOP.Location = new System.Drawing.Point(3, 341);
            this.grOOP.Name = "grOOP";
            this.grOOP.Size = new System.Drawing.Size(348, 104);
            this.grOOP.TabIndex = 45;
            this.grOOP.Text = "Образовательная программа";
            // 
            // tlpOOP
            // 
            this.tlpOOP.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tlpOOP.ColumnCount = 5;
            this.tlpOOP.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpOOP.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpOOP.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpOOP.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpOOP.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpOOP.Controls.Add(this.txtDocDate, 4, 0);
            this.tlpOOP.Controls.Add(this.lookOOP, 0, 0);
            this.tlpOOP.Controls.Add(this.txtDocNum, 3, 0);
            this.tlpOOP.Controls.Add(this.txtTypeOOP, 2, 0);
            this.tlpOOP.Location = new System.Drawing.Point(5, 21);
            this.tlpOOP.Name = "tlpOOP";
            this.tlpOOP.RowCount = 1;
            this.tlpOOP.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpOOP.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27F));
            this.tlpOOP.Size = new System.Drawing.Size(338, 27);
            this.tlpOOP.TabIndex = 45;
            // 
            // txtDocDate
            // 
            this.txtDocDate.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtDocDate.Location = new System.Drawing.Point(271, 3);
            this.txtDocDate.Name = "txtDocDate";
            this.txtDocDate.ReadOnly = true;
            this.txtDocDate.Size = new System.Drawing.Size(64, 21);
            this.txtDocDate.TabIndex = 46;
            // 
            // txtDocNum
            // 
            this.txtDocNum.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtDocNum.Location = new System.Drawing.Point(204, 3);
            this.txtDocNum.Name = "txtDocNum";
            this.txtDocNum.ReadOnly = true;
            this.txtDocNum.Size = new System.Drawing.Size(61, 21);
            this.txtDocNum.TabIndex = 45;
            // 
            // scOOP
            // 
            this.scOOP.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.scOOP.Location = new System.Drawing.Point(5, 50);
            this.scOOP.Name = "scOOP";
            this.scOOP.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // scOOP.Panel1
            // 
            this.scOOP.Panel1.Controls.Add(this.lookProfile);
            this.scOOP.Panel1Collapsed = true;
            // 
            // scOOP.Panel2
            // 
            this.scOOP.Panel2.Controls.Add(this.txtNameOOP);
            this.scOOP.Size = new System.Drawing.Size(338, 50);
            this.scOOP.SplitterDistance = 25;
            this.scOOP.TabIndex = 47;
            // 
            // lookProfile
            // 
            this.lookProfile.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lookProfile.Location = new System.Drawing.Point(4, 3);
            this.lookProfile.Name = "lookProfile";
            this.lookProfile.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookProfile.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Шифр", "Шифр", 70, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 250, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Source", "Источник", 70, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Type", "Тип", 80, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("НомерДокумента", "№ док.", 50, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("ДатаДокумента", "Дата док.", 80, DevExpress.Utils.FormatType.DateTime, "d", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.lookProfile.Properties.NullText = "[Выбор научной специальности]";
            this.lookProfile.Properties.PopupWidth = 600;
            this.lookProfile.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth;
            this.lookProfile.Size = new System.Drawing.Size(368, 20);
            this.lookProfile.TabIndex = 41;
            // 
            // grWorkSphere
            // 
            this.grWorkSphere.Controls.Add(this.txtWorkSphere);
            this.grWorkSphere.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grWorkSphere.Location = new System.Drawing.Point(3, 57);
            this.grWorkSphere.Name = "grWorkSphere";
            this.grWorkSphere.Size = new System.Drawing.Size(348, 109);
            this.grWorkSphere.TabIndex = 46;
            this.grWorkSphere.Text = "Сферы деятельности и работодатели";
            // 
            // grName
            // 
            this.tlpMain.SetColumnSpan(this.grName, 3);
            this.grName.Controls.Add(this.txtName);
            this.grName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grName.Location = new System.Drawing.Point(3, 3);
            this.grName.Name = "grName";
            this.grName.Size = new System.Drawing.Size(1068, 48);
            this.grName.TabIndex = 47;
            this.grName.Text = "Наименование трека";
            // 
            // panel1
            // 
            this.tlpMain.SetColumnSpan(this.panel1, 3);
            this.panel1.Controls.Add(this.bCancel);
            this.panel1.Controls.Add(this.bOK);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 604);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1068, 28);
            this.panel1.TabIndex = 48;
            // 
            // tlpMain
            // 
            this.tlpMain.ColumnCount = 3;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34F));
            this.tlpMain.Controls.Add(this.pTrackFilter, 0, 5);
            this.tlpMain.Controls.Add(this.grLeader, 2, 3);
            this.tlpMain.Controls.Add(this.grStudents, 1, 3);
            this.tlpMain.Controls.Add(this.grNIR, 2, 1);
            this.tlpMain.Controls.Add(this.grKaf, 1, 4);
            this.tlpMain.Controls.Add(this.grCareere, 2, 2);
            this.tlpMain.Controls.Add(this.grKnown, 0, 2);
            this.tlpMain.Controls.Add(this.grJobs, 1, 1);
            this.tlpMain.Controls.Add(this.grName, 0, 0);
            this.tlpMain.Controls.Add(this.grWorkSphere, 0, 1);
            this.tlpMain.Controls.Add(this.panel1, 0, 6);
            this.tlpMain.Controls.Add(this.grOOP, 0, 4);
            this.tlpMain.Controls.Add(this.grMoney, 0, 3);
            this.tlpMain.Controls.Add(this.grFunc, 1, 2);
            this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point(0, 0);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.RowCount = 7;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 54F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 110F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33F));
            this.tlpMain.Size = new System.Drawing.Size(1074, 635);
            this.tlpMain.TabIndex = 49;
            // 
            // pTrackFilter
            // 
            this.tlpMain.SetColumnSpan(this.pTrackFilter, 3);
            this.pTrackFilter.Controls.Add(this.gcFilter);
            this.pTrackFilter.Controls.Add(this.toolStrip1);
            this.pTrackFilter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pTrackFilter.Location = new System.Drawing.Point(3, 451);
            this.pTrackFilter.Name = "pTrackFilter";
            this.pTrackFilter.Size = new System.Drawing.Size(1068, 147);
            this.pTrackFilter.TabIndex = 36;
            // 
            // gcFilter
            // 
            this.gcFilter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcFilter.Location = new System.Drawing.Point(25, 0);
            this.gcFilter.MainView = this.gvFilter;
            this.gcFilter.Name = "gcFilter";
            this.gcFilter.Size = new System.Drawing.Size(1043, 147);
            this.gcFilter.TabIndex = 57;
            this.gcFilter.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvFilter});
            // 
            // gvFilter
            // 
            this.gvFilter.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvFilter.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvFilter.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand1,
            this.gridBand2,
            this.gridBand7,
            this.gridBand9});
            this.gvFilter.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.clId,
            this.clEduForm,
            this.clSrokYears,
            this.clSrokMonth,
            this.clMinYear,
            this.clMaxYear});
            this.gvFilter.GridControl = this.gcFilter;
            this.gvFilter.Name = "gvFilter";
            this.gvFilter.NewItemRowText = "Добавьте новую запись, начиная с формы обучения";
            this.gvFilter.OptionsBehavior.Editable = false;
            this.gvFilter.OptionsSelection.MultiSelect = true;
            this.gvFilter.OptionsView.ShowColumnHeaders = false;
            this.gvFilter.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvFilter.OptionsView.ShowGroupPanel = false;
            this.gvFilter.OptionsView.ShowIndicator = false;
            // 
            // gridBand1
            // 
            this.gridBand1.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand1.Caption = "Id";
            this.gridBand1.Columns.Add(this.clId);
            this.gridBand1.Name = "gridBand1";
            this.gridBand1.Visible = false;
            this.gridBand1.VisibleIndex = -1;
            this.gridBand1.Width = 75;
            // 
            // clId
            // 
            this.clId.Caption = "Id";
            this.clId.Name = "clId";
            // 
            // gridBand2
            // 
            this.gridBand2.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand2.Caption = "Форма обучения";
            this.gridBand2.Columns.Add(this.clEduForm);
            this.gridBand2.Name = "gridBand2";
            this.gridBand2.VisibleIndex = 0;
            this.gridBand2.Width = 75;
            // 
            // clEduForm
            // 
            this.clEduForm.Caption = "Форма обучения";
            this.clEduForm.FieldName = "FormId";
            this.clEduForm.Name = "clEduForm";
            this.clEduForm.Visible = true;
            // 
            // gridBand7
            // 
            this.gridBand7.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand7.Caption = "Срок обучения";
            this.gridBand7.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand3,
            this.gridBand4});
            this.gridBand7.Name = "gridBand7";
            this.gridBand7.VisibleIndex = 1;
            this.gridBand7.Width = 150;
            // 
            // gridBand3
            // 
            this.gridBand3.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand3.Caption = "лет";
            this.gridBand3.Columns.Add(this.clSrokYears);
            this.gridBand3.Name = "gridBand3";
            this.gridBand3.VisibleIndex = 0;
            this.gridBand3.Width = 75;
            // 
            // clSrokYears
            // 
            this.clSrokYears.Caption = "лет";
            this.clSrokYears.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clSrokYears.FieldName = "SrokYears";
            this.clSrokYears.Name = "clSrokYears";
            this.clSrokYears.Visible = true;
            // 
            // gridBand4
            // 
            this.gridBand4.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand4.Caption = "месяцев";
            this.gridBand4.Columns.Add(this.clSrokMonth);
            this.gridBand4.Name = "gridBand4";
            this.gridBand4.VisibleIndex = 1;
            this.gridBand4.Width = 75;
            // 
            // clSrokMonth
            // 
            this.clSrokMonth.Caption = "месяцев";
            this.clSrokMonth.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clSrokMonth.FieldName = "SrokMonth";
            this.clSrokMonth.Name = "clSrokMonth";
            this.clSrokMonth.Visible = true;
            // 
            // gridBand9
            // 
            this.gridBand9.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand9.Caption = "Год набора";
            this.gridBand9.Children.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand5,
            this.gridBand6});
            this.gridBand9.Name = "gridBand9";
            this.gridBand9.VisibleIndex = 2;
            this.gridBand9.Width = 150;
            // 
            // gridBand5
            // 
            this.gridBand5.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand5.Caption = "мин.";
            this.gridBand5.Columns.Add(this.clMinYear);
            this.gridBand5.Name = "gridBand5";
            this.gridBand5.VisibleIndex = 0;
            this.gridBand5.Width = 75;
            // 
            // clMinYear
            // 
            this.clMinYear.Caption = "Мин.год";
            this.clMinYear.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clMinYear.FieldName = "MinYear";
            this.clMinYear.Name = "clMinYear";
            this.clMinYear.Visible = true;
            // 
            // gridBand6
            // 
            this.gridBand6.AppearanceHeader.Options.UseTextOptions = true;
            this.gridBand6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridBand6.Caption = "макс.";
            this.gridBand6.Columns.Add(this.clMaxYear);
            this.gridBand6.Name = "gridBand6";
            this.gridBand6.VisibleIndex = 1;
            this.gridBand6.Width = 75;
            // 
            // clMaxYear
            // 
            this.clMaxYear.Caption = "Макс.год";
            this.clMaxYear.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            this.clMaxYear.FieldName = "MaxYear";
            this.clMaxYear.Name = "clMaxYear";
            this.clMaxYear.Visible = true;
            // 
            // toolStrip1
            // 
            this.toolStrip1.Dock = System.Windows.Forms.DockStyle.Left;
            this.toolStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbAddFilterRow,
            this.tsbEditFilterRow,
            this.tsbDelFilterRow});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(25, 147);
            this.toolStrip1.TabIndex = 58;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // tsbAddFilterRow
            // 
            this.tsbAddFilterRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbAddFilterRow.Image = global::DRANOLOR.Properties.Resources.add;
            this.tsbAddFilterRow.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbAddFilterRow.Name = "tsbAddFilterRow";
            this.tsbAddFilterRow.Size = new System.Drawing.Size(22, 24);
            this.tsbAddFilterRow.Text = "Добавить условие";
            this.tsbAddFilterRow.Click += new System.EventHandler(this.tsbAddFilterRow_Click);
            // 
            // tsbEditFilterRow
            // 
            this.tsbEditFilterRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbEditFilterRow.Image = global::DRANOLOR.Properties.Resources.edit;
            this.tsbEditFilterRow.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbEditFilterRow.Name = "tsbEditFilterRow";
            this.tsbEditFilterRow.Size = new System.Drawing.Size(22, 24);
            this.tsbEditFilterRow.Text = "Редактировать условие";
            this.tsbEditFilterRow.Click += new System.EventHandler(this.tsbEditFilterRow_Click);
            // 
            // tsbDelFilterRow
            // 
            this.tsbDelFilterRow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbDelFilterRow.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsbDelFilterRow.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDelFilterRow.Name = "tsbDelFilterRow";
            this.tsbDelFilterRow.Size = new System.Drawing.Size(22, 24);
            this.tsbDelFilterRow.Text = "Удалить условие";
            this.tsbDelFilterRow.Click += new System.EventHandler(this.tsbDelFilterRow_Click);
            // 
            // grLeader
            // 
            this.grLeader.Controls.Add(this.txtUrl);
            this.grLeader.Controls.Add(this.lookLeader);
            this.grLeader.Controls.Add(this.txtEMail);
            this.grLeader.Controls.Add(this.txtPost);
            this.grLeader.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grLeader.Location = new System.Drawing.Point(711, 287);
            this.grLeader.Name = "grLeader";
            this.tlpMain.SetRowSpan(this.grLeader, 2);
            this.grLeader.Size = new System.Drawing.Size(360, 158);
            this.grLeader.TabIndex = 46;
            this.grLeader.Text = "Руководитель трека";
            // 
            // txtUrl
            // 
            this.txtUrl.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtUrl.Location = new System.Drawing.Point(5, 104);
            this.txtUrl.Multiline = true;
            this.txtUrl.Name = "txtUrl";
            this.txtUrl.ReadOnly = true;
            this.txtUrl.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtUrl.Size = new System.Drawing.Size(350, 50);
            this.txtUrl.TabIndex = 47;
            // 
            // lookLeader
            // 
            this.lookLeader.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lookLeader.Location = new System.Drawing.Point(5, 23);
            this.lookLeader.Name = "lookLeader";
            this.lookLeader.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookLeader.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("ФИО", "ФИО", 200, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Должность", "Должность", 200, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.lookLeader.Properties.NullText = "[Укажите руководителя]";
            this.lookLeader.Properties.PopupWidth = 600;
            this.lookLeader.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth;
            this.lookLeader.Size = new System.Drawing.Size(350, 20);
            this.lookLeader.TabIndex = 41;
            this.lookLeader.EditValueChanged += new System.EventHandler(this.lookLeader_EditValueChanged);
            // 
            // txtEMail
            // 
            this.txtEMail.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtEMail.Location = new System.Drawing.Point(5, 76);
            this.txtEMail.Name = "txtEMail";
            this.txtEMail.ReadOnly = true;
            this.txtEMail.Size = new System.Drawing.Size(350, 21);
            this.txtEMail.TabIndex = 46;
            // 
            // txtPost
            // 
            this.txtPost.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPost.Location = new System.Drawing.Point(5, 49);
            this.txtPost.Name = "txtPost";
            this.txtPost.ReadOnly = true;
            this.txtPost.Size = new System.Drawing.Size(350, 21);
            this.txtPost.TabIndex = 45;
            // 
            // grStudents
            // 
            this.grStudents.Controls.Add(this.numStud);
            this.grStudents.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grStudents.Location = new System.Drawing.Point(357, 287);
            this.grStudents.Name = "grStudents";
            this.grStudents.Size = new System.Drawing.Size(348, 48);
            this.grStudents.TabIndex = 56;
            this.grStudents.Text = "Максимально допустимое количество студентов";
            // 
            // numStud
            // 
            this.numStud.Dock = System.Windows.Forms.DockStyle.Fill;
            this.numStud.Location = new System.Drawing.Point(2, 20);
            this.numStud.Maximum = new decimal(new int[] {
            9999,
            0,
            0,
            0});
            this.numStud.Name = "numStud";
            this.numStud.Size = new System.Drawing.Size(344, 21);
            this.numStud.TabIndex = 0;
            // 
            // grNIR
            // 
            this.grNIR.Controls.Add(this.txtNIR);
            this.grNIR.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grNIR.Location = new System.Drawing.Point(711, 57);
            this.grNIR.Name = "grNIR";
            this.grNIR.Size = new System.Drawing.Size(360, 109);
            this.grNIR.TabIndex = 55;
            this.grNIR.Text = "Тематика научных исследований";
            // 
            // txtNIR
            // 
            this.txtNIR.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtNIR.Location = new System.Drawing.Point(2, 20);
            this.txtNIR.MaxLength = 8000;
            this.txtNIR.Multiline = true;
            this.txtNIR.Name = "txtNIR";
            this.txtNIR.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtNIR.Size = new System.Drawing.Size(356, 87);
            this.txtNIR.TabIndex = 39;
            // 
            // grKaf
            // 
            this.grKaf.Controls.Add(this.lookKaf);
            this.grKaf.Controls.Add(this.txtKaf);
            this.grKaf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grKaf.Location = new System.Drawing.Point(357, 341);
            this.grKaf.Name = "grKaf";
            this.grKaf.Size = new System.Drawing.Size(348, 104);
            this.grKaf.TabIndex = 54;
            this.grKaf.Text = "Выпускающая кафедра";
            // 
            // lookKaf
            // 
            this.lookKaf.Location = new System.Drawing.Point(5, 24);
            this.lookKaf.Name = "lookKaf";
            this.lookKaf.Properties.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.lookKaf.Properties.Columns.AddRange(new DevExpress.XtraEditors.Controls.LookUpColumnInfo[] {
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", "Номер", 40, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default),
            new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название", "Название", 350, DevExpress.Utils.FormatType.None, "", true, DevExpress.Utils.HorzAlignment.Default, DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.Default)});
            this.lookKaf.Properties.NullText = "[Выберите кафедру]";
            this.lookKaf.Properties.PopupWidth = 480;
            this.lookKaf.Properties.PopupWidthMode = DevExpress.XtraEditors.PopupWidthMode.UseEditorWidth;
            this.lookKaf.Size = new System.Drawing.Size(146, 20);
            this.lookKaf.TabIndex = 40;
            this.lookKaf.EditValueChanged += new System.EventHandler(this.lookKaf_EditValueChanged);
            // 
            // txtKaf
            // 
            this.txtKaf.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.txtKaf.Location = new System.Drawing.Point(5, 50);
            this.txtKaf.MaxLength = 8000;
            this.txtKaf.Multiline = true;
            this.txtKaf.Name = "txtKaf";
            this.txtKaf.ReadOnly = true;
            this.txtKaf.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtKaf.Size = new System.Drawing.Size(338, 50);
            this.txtKaf.TabIndex = 44;
            // 
            // grCareere
            // 
            this.grCareere.Controls.Add(this.txtCareere);
            this.grCareere.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grCareere.Location = new System.Drawing.Point(711, 172);
            this.grCareere.Name = "grCareere";
            this.grCareere.Size = new System.Drawing.Size(360, 109);
            this.grCareere.TabIndex = 53;
            this.grCareere.Text = "Карьерные возможности";
            // 
            // txtCareere
            // 
            this.txtCareere.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtCareere.Location = new System.Drawing.Point(2, 20);
            this.txtCareere.MaxLength = 8000;
            this.txtCareere.Multiline = true;
            this.txtCareere.Name = "txtCareere";
            this.txtCareere.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtCareere.Size = new System.Drawing.Size(356, 87);
            this.txtCareere.TabIndex = 39;
            // 
            // grKnown
            // 
            this.grKnown.Controls.Add(this.txtKnowledge);
            this.grKnown.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grKnown.Location = new System.Drawing.Point(3, 172);
            this.grKnown.Name = "grKnown";
            this.grKnown.Size = new System.Drawing.Size(348, 109);
            this.grKnown.TabIndex = 52;
            this.grKnown.Text = "Ключевые знания, умения, навыки";
            // 
            // txtKnowledge
            // 
            this.txtKnowledge.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtKnowledge.Location = new System.Drawing.Point(2, 20);
            this.txtKnowledge.MaxLength = 8000;
            this.txtKnowledge.Multiline = true;
            this.txtKnowledge.Name = "txtKnowledge";
            this.txtKnowledge.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtKnowledge.Size = new System.Drawing.Size(344, 87);
            this.txtKnowledge.TabIndex = 39;
            // 
            // grJobs
            // 
            this.grJobs.Controls.Add(this.txtJobs);
            this.grJobs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grJobs.Location = new System.Drawing.Point(357, 57);
            this.grJobs.Name = "grJobs";
            this.grJobs.Size = new System.Drawing.Size(348, 109);
            this.grJobs.TabIndex = 49;
            this.grJobs.Text = "Возможные наименования должностей";
            // 
            // txtJobs
            // 
            this.txtJobs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtJobs.Location = new System.Drawing.Point(2, 20);
            this.txtJobs.MaxLength = 8000;
            this.txtJobs.Multiline = true;
            this.txtJobs.Name = "txtJobs";
            this.txtJobs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtJobs.Size = new System.Drawing.Size(344, 87);
            this.txtJobs.TabIndex = 39;
            // 
            // grMoney
            // 
            this.grMoney.Controls.Add(this.txtMoney);
            this.grMoney.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grMoney.Location = new System.Drawing.Point(3, 287);
            this.grMoney.Name = "grMoney";
            this.grMoney.Size = new System.Drawing.Size(348, 48);
            this.grMoney.TabIndex = 51;
            this.grMoney.Text = "Уровень заработной платы";
            // 
            // txtMoney
            // 
            this.txtMoney.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtMoney.Location = new System.Drawing.Point(2, 20);
            this.txtMoney.MaxLength = 8000;
            this.txtMoney.Multiline = true;
            this.txtMoney.Name = "txtMoney";
            this.txtMoney.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtMoney.Size = new System.Drawing.Size(344, 26);
            this.txtMoney.TabIndex = 39;
            // 
            // grFunc
            // 
            this.grFunc.Controls.Add(this.txtFunction);
            this.grFunc.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grFunc.Location = new System.Drawing.Point(357, 172);
            this.grFunc.Name = "grFunc";
            this.grFunc.Size = new System.Drawing.Size(348, 109);
            this.grFunc.TabIndex = 50;
            this.grFunc.Text = "Должностные функции";
            // 
            // txtFunction
            // 
            this.txtFunction.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtFunction.Location = new System.Drawing.Point(2, 20);
            this.txtFunction.MaxLength = 8000;
            this.txtFunction.Multiline = true;
            this.txtFunction.Name = "txtFunction";
            this.txtFunction.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtFunction.Size = new System.Drawing.Size(344, 87);
            this.txtFunction.TabIndex = 39;
            // 
            // dlgTrackEditor
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(1074, 635);
            this.Controls.Add(this.tlpMain);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimizeBox = false;
            this.Name = "dlgTrackEditor";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Редактор треков";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.dlgTrackEditor_FormClosing);
            this.Load += new System.EventHandler(this.dlgTrackEditor_Load);
            ((System.ComponentModel.ISupportInitialize)(this.lookOOP.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grOOP)).EndInit();
            this.grOOP.ResumeLayout(false);
            this.tlpOOP.ResumeLayout(false);
            this.tlpOOP.PerformLayout();
            this.scOOP.Panel1.ResumeLayout(false);
            this.scOOP.Panel2.ResumeLayout(false);
            this.scOOP.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.scOOP)).EndInit();
            this.scOOP.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.lookProfile.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grWorkSphere)).EndInit();
            this.grWorkSphere.ResumeLayout(false);
            this.grWorkSphere.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grName)).EndInit();
            this.grName.ResumeLayout(false);
            this.grName.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.tlpMain.ResumeLayout(false);
            this.pTrackFilter.ResumeLayout(false);
            this.pTrackFilter.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gcFilter)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvFilter)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grLeader)).EndInit();
            this.grLeader.ResumeLayout(false);
            this.grLeader.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.lookLeader.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grStudents)).EndInit();
            this.grStudents.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numStud)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grNIR)).EndInit();
            this.grNIR.ResumeLayout(false);
            this.grNIR.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grKaf)).EndInit();
            this.grKaf.ResumeLayout(false);
            this.grKaf.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.lookKaf.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grCareere)).EndInit();
            this.grCareere.ResumeLayout(false);
            this.grCareere.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grKnown)).EndInit();
            this.grKnown.ResumeLayout(false);
            this.grKnown.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grJobs)).EndInit();
            this.grJobs.ResumeLayout(false);
            this.grJobs.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grMoney)).EndInit();
            this.grMoney.ResumeLayout(false);
            this.grMoney.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grFunc)).EndInit();
            this.grFunc.ResumeLayout(false);
            this.grFunc.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button bCancel;
        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.TextBox txtName;
        private System.Windows.Forms.TextBox txtWorkSphere;
        private DevExpress.XtraEditors.LookUpEdit lookOOP;
        private System.Windows.Forms.TextBox txtTypeOOP;
        private System.Windows.Forms.TextBox txtNameOOP;
        private DevExpress.XtraEditors.GroupControl grOOP;
        private DevExpress.XtraEditors.GroupControl grWorkSphere;
        private DevExpress.XtraEditors.GroupControl grName;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.TableLayoutPanel tlpMain;
        private System.Windows.Forms.TextBox txtDocDate;
        private System.Windows.Forms.TextBox txtDocNum;
        private DevExpress.XtraEditors.GroupControl grCareere;
        private System.Windows.Forms.TextBox txtCareere;
        private DevExpress.XtraEditors.GroupControl grKnown;
        private System.Windows.Forms.TextBox txtKnowledge;
        private DevExpress.XtraEditors.GroupControl grMoney;
        private System.Windows.Forms.TextBox txtMoney;
        private DevExpress.XtraEditors.GroupControl grFunc;
        private System.Windows.Forms.TextBox txtFunction;
        private DevExpress.XtraEditors.GroupControl grJobs;
        private System.Windows.Forms.TextBox txtJobs;
        private DevExpress.XtraEditors.GroupControl grKaf;
        private DevExpress.XtraEditors.LookUpEdit lookKaf;
        private System.Windows.Forms.TextBox txtKaf;
        private DevExpress.XtraEditors.GroupControl grStudents;
        private System.Windows.Forms.NumericUpDown numStud;
        private DevExpress.XtraEditors.GroupControl grNIR;
        private System.Windows.Forms.TextBox txtNIR;
        private System.Windows.Forms.SplitContainer scOOP;
        private DevExpress.XtraEditors.LookUpEdit lookProfile;
        private DevExpress.XtraEditors.GroupControl grLeader;
        private DevExpress.XtraEditors.LookUpEdit lookLeader;
        private System.Windows.Forms.TextBox txtEMail;
        private System.Windows.Forms.TextBox txtPost;
        private System.Windows.Forms.TextBox txtUrl;
        private System.Windows.Forms.TableLayoutPanel tlpOOP;
        private DevExpress.XtraGrid.GridControl gcFilter;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvFilter;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand1;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clId;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand2;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clEduForm;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand7;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand3;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clSrokYears;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand4;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clSrokMonth;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand9;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand5;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clMinYear;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand6;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clMaxYear;
        private System.Windows.Forms.Panel pTrackFilter;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton tsbAddFilterRow;
        private System.Windows.Forms.ToolStripButton tsbEditFilterRow;
        private System.Windows.Forms.ToolStripButton tsbDelFilterRow;
    }
}
