namespace DRANOLOR
{
    partial class frmPath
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DRANOLOR.frmPath));
            this.bOK = new System.Windows.Forms.Button();
            this.bCancel = new System.Windows.Forms.Button();
            this.gPath = new DevExpress.XtraGrid.GridControl();
            this.gvPath = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.clValue = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clNote = new DevExpress.XtraGrid.Columns.GridColumn();
            this.clKey = new DevExpress.XtraGrid.Columns.GridColumn();
            this.repositoryItemCheckEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit();
            this.panel1 = new System.Windows.Forms.Panel();
            this.bImportR = new System.Windows.Forms.Button();
            this.bImportF = new System.Windows.Forms.Button();
            this.lblInstPath = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.gPath)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPath)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).BeginInit();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(458, 8);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(237, 23);
            this.bOK.TabIndex = 35;
            this.bOK.Text = "Сохранить (в реестр и файл параметров)";
            this.bOK.UseVisualStyleBackColor = true;
            this.bOK.Click += new System.EventHandler(this.bOK_Click);
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(701, 8);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 34;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // gPath
            // 
            this.gPath.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gPath.Location = new System.Drawing.Point(0, 24);
            this.gPath.MainView = this.gvPath;
            this.gPath.Name = "gPath";
            this.gPath.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemCheckEdit1});
            this.gPath.Size = new System.Drawing.Size(782, 419);
            this.gPath.TabIndex = 36;
            this.gPath.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvPath});
            // 
            // gvPath
            // 
            this.gvPath.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.clValue,
            this.clNote,
            this.clKey});
            this.gvPath.GridControl = this.gPath;
            this.gvPath.Name = "gvPath";
            this.gvPath.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseUp;
            this.gvPath.OptionsCustomization.AllowGroup = false;
            this.gvPath.OptionsView.ShowGroupPanel = false;
            // 
            // clValue
            // 
            this.clValue.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.clValue.AppearanceCell.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            this.clValue.AppearanceCell.Options.UseBackColor = true;
            this.clValue.AppearanceCell.Options.UseFont = true;
            this.clValue.Caption = "Значение";
            this.clValue.FieldName = "Value";
            this.clValue.Name = "clValue";
            this.clValue.Visible = true;
            this.clValue.VisibleIndex = 0;
            // 
            // clNote
            // 
            this.clNote.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.clNote.AppearanceCell.Options.UseBackColor = true;
            this.clNote.Caption = "Описание";
            this.clNote.FieldName = "Note";
            this.clNote.Name = "clNote";
            this.clNote.OptionsColumn.AllowEdit = false;
            this.clNote.Visible = true;
            this.clNote.VisibleIndex = 1;
            // 
            // clKey
            // 
            this.clKey.AppearanceCell.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.clKey.AppearanceCell.Options.UseBackColor = true;
            this.clKey.Caption = "Ключ";
            this.clKey.FieldName = "Key";
            this.clKey.Name = "clKey";
            this.clKey.OptionsColumn.AllowEdit = false;
            this.clKey.Visible = true;
            this.clKey.VisibleIndex = 2;
            // 
            // repositoryItemCheckEdit1
            // 
            this.repositoryItemCheckEdit1.AutoHeight = false;
            this.repositoryItemCheckEdit1.Name = "repositoryItemCheckEdit1";
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.bImportR);
            this.panel1.Controls.Add(this.bImportF);
            this.panel1.Controls.Add(this.bOK);
            this.panel1.Controls.Add(this.bCancel);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 443);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(782, 39);
            this.panel1.TabIndex = 37;
            // 
            // bImportR
            // 
            this.bImportR.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bImportR.Location = new System.Drawing.Point(192, 8);
            this.bImportR.Name = "bImportR";
            this.bImportR.Size = new System.Drawing.Size(174, 23);
            this.bImportR.TabIndex = 37;
            this.bImportR.Text = "Импорт из реестра";
            this.bImportR.UseVisualStyleBackColor = true;
            this.bImportR.Click += new System.EventHandler(this.bImportR_Click);
            // 
            // bImportF
            // 
            this.bImportF.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bImportF.Location = new System.Drawing.Point(12, 8);
            this.bImportF.Name = "bImportF";
            this.bImportF.Size = new System.Drawing.Size(174, 23);
            this.bImportF.TabIndex = 36;
            this.bImportF.Text = "Импорт из файла параметров";
            this.bImportF.UseVisualStyleBackColor = true;
            this.bImportF.Click += new System.EventHandler(this.bImportF_Click);
            // 
            // lblInstPath
            // 
            this.lblInstPath.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInstPath.Font = new System.Drawing.Font("Tahoma", 9F);
            this.lblInstPath.ForeColor = System.Drawing.Color.SteelBlue;
            this.lblInstPath.Location = new System.Drawing.Point(0, 0);
            this.lblInstPath.Name = "lblInstPath";
            this.lblInstPath.Size = new System.Drawing.Size(782, 24);
            this.lblInstPath.TabIndex = 38;
            this.lblInstPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // frmPath
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(782, 482);
            this.Controls.Add(this.gPath);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.lblInstPath);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPath";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Редактор сетевых путей";
            ((System.ComponentModel.ISupportInitialize)(this.gPath)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvPath)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemCheckEdit1)).EndInit();
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.Button bCancel;
        private DevExpress.XtraGrid.GridControl gPath;
        private DevExpress.XtraGrid.Views.Grid.GridView gvPath;
        private DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit repositoryItemCheckEdit1;
        private DevExpress.XtraGrid.Columns.GridColumn clValue;
        private DevExpress.XtraGrid.Columns.GridColumn clNote;
        private DevExpress.XtraGrid.Columns.GridColumn clKey;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button bImportR;
        private System.Windows.Forms.Button bImportF;
        private System.Windows.Forms.Label lblInstPath;
    }
}
