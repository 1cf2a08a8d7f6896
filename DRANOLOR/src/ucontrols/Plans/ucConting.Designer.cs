namespace DRANOLOR.ucontrols.Plans
{
    partial class ucConting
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
            System.Windows.Forms.DataGridViewCellStyle headerStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle rowHeaderStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style8 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style9 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style10 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style11 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle style12 = new System.Windows.Forms.DataGridViewCellStyle();
            this.dgvCont = new System.Windows.Forms.DataGridView();
            this.Column1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column6 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column9 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column10 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column11 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Column12 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ucLockScreen1 = new ucLockScreen();
            ((System.ComponentModel.ISupportInitialize)(this.dgvCont)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvCont
            // 
            this.dgvCont.AllowUserToAddRows = false;
            this.dgvCont.AllowUserToDeleteRows = false;
            this.dgvCont.BackgroundColor = System.Drawing.SystemColors.Control;
            headerStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            headerStyle.BackColor = System.Drawing.SystemColors.Control;
            headerStyle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            headerStyle.ForeColor = System.Drawing.Color.SteelBlue;
            headerStyle.SelectionBackColor = System.Drawing.SystemColors.Control;
            headerStyle.SelectionForeColor = System.Drawing.Color.SteelBlue;
            headerStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvCont.ColumnHeadersDefaultCellStyle = headerStyle;
            this.dgvCont.ColumnHeadersHeight = 20;
            this.dgvCont.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.dgvCont.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Column1,
            this.Column2,
            this.Column3,
            this.Column4,
            this.Column5,
            this.Column6,
            this.Column7,
            this.Column8,
            this.Column9,
            this.Column10,
            this.Column11,
            this.Column12});
            this.dgvCont.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvCont.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgvCont.EnableHeadersVisualStyles = false;
            this.dgvCont.Location = new System.Drawing.Point(0, 0);
            this.dgvCont.MultiSelect = false;
            this.dgvCont.Name = "dgvCont";
            rowHeaderStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            rowHeaderStyle.BackColor = System.Drawing.SystemColors.Control;
            rowHeaderStyle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            rowHeaderStyle.ForeColor = System.Drawing.SystemColors.WindowText;
            rowHeaderStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            rowHeaderStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            rowHeaderStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvCont.RowHeadersDefaultCellStyle = rowHeaderStyle;
            this.dgvCont.RowHeadersVisible = false;
            this.dgvCont.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgvCont.Size = new System.Drawing.Size(732, 126);
            this.dgvCont.TabIndex = 0;
            this.dgvCont.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvCont_CellValueChanged);
            this.dgvCont.EditingControlShowing += new System.Windows.Forms.DataGridViewEditingControlShowingEventHandler(this.dgvCont_EditingControlShowing);
            // 
            // Column1
            // 
            style1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            style1.BackColor = System.Drawing.SystemColors.Control;
            style1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            style1.ForeColor = System.Drawing.Color.SteelBlue;
            style1.SelectionBackColor = System.Drawing.SystemColors.Control;
            style1.SelectionForeColor = System.Drawing.Color.SteelBlue;
            this.Column1.DefaultCellStyle = style1;
            this.Column1.Frozen = true;
            this.Column1.HeaderText = "Курс";
            this.Column1.Name = "Column1";
            this.Column1.ReadOnly = true;
            this.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column1.Width = 200;
            // 
            // Column2
            // 
            style2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style2.BackColor = System.Drawing.Color.Honeydew;
            style2.Format = "N0";
            style2.NullValue = null;
            this.Column2.DefaultCellStyle = style2;
            this.Column2.HeaderText = "1";
            this.Column2.MaxInputLength = 3;
            this.Column2.Name = "Column2";
            this.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column2.Width = 40;
            // 
            // Column3
            // 
            style3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style3.BackColor = System.Drawing.Color.Honeydew;
            style3.Format = "N0";
            style3.NullValue = null;
            this.Column3.DefaultCellStyle = style3;
            this.Column3.HeaderText = "2";
            this.Column3.MaxInputLength = 3;
            this.Column3.Name = "Column3";
            this.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column3.Width = 40;
            // 
            // Column4
            // 
            style4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style4.BackColor = System.Drawing.Color.Honeydew;
            style4.Format = "N0";
            this.Column4.DefaultCellStyle = style4;
            this.Column4.HeaderText = "3";
            this.Column4.MaxInputLength = 3;
            this.Column4.Name = "Column4";
            this.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column4.Width = 40;
            // 
            // Column5
            // 
            style5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style5.BackColor = System.Drawing.Color.Honeydew;
            this.Column5.DefaultCellStyle = style5;
            this.Column5.HeaderText = "4";
            this.Column5.MaxInputLength = 3;
            this.Column5.Name = "Column5";
            this.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column5.Width = 40;
            // 
            // Column6
            // 
            style6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style6.BackColor = System.Drawing.Color.Honeydew;
            this.Column6.DefaultCellStyle = style6;
            this.Column6.HeaderText = "5";
            this.Column6.MaxInputLength = 3;
            this.Column6.Name = "Column6";
            this.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column6.Width = 40;
            // 
            // Column7
            // 
            style7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style7.BackColor = System.Drawing.Color.Honeydew;
            this.Column7.DefaultCellStyle = style7;
            this.Column7.HeaderText = "6";
            this.Column7.MaxInputLength = 3;
            this.Column7.Name = "Column7";
            this.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column7.Width = 40;
            // 
            // Column8
            // 
            style8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style8.BackColor = System.Drawing.Color.Honeydew;
            this.Column8.DefaultCellStyle = style8;
            this.Column8.HeaderText = "7";
            this.Column8.MaxInputLength = 3;
            this.Column8.Name = "Column8";
            this.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column8.Width = 40;
            // 
            // Column9
            // 
            style9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style9.BackColor = System.Drawing.Color.Honeydew;
            this.Column9.DefaultCellStyle = style9;
            this.Column9.HeaderText = "8";
            this.Column9.MaxInputLength = 3;
            this.Column9.Name = "Column9";
            this.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column9.Width = 40;
            // 
            // Column10
            // 
            style10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style10.BackColor = System.Drawing.Color.Honeydew;
            this.Column10.DefaultCellStyle = style10;
            this.Column10.HeaderText = "9";
            this.Column10.MaxInputLength = 3;
            this.Column10.Name = "Column10";
            this.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column10.Width = 40;
            // 
            // Column11
            // 
            style11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style11.BackColor = System.Drawing.Color.Honeydew;
            this.Column11.DefaultCellStyle = style11;
            this.Column11.HeaderText = "10";
            this.Column11.MaxInputLength = 3;
            this.Column11.Name = "Column11";
            this.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column11.Width = 40;
            // 
            // Column12
            // 
            style12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            style12.BackColor = System.Drawing.Color.Honeydew;
            this.Column12.DefaultCellStyle = style12;
            this.Column12.HeaderText = "11";
            this.Column12.MaxInputLength = 3;
            this.Column12.Name = "Column12";
            this.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.Column12.Width = 40;
            // 
            // ucLockScreen1
            // 
            this.ucLockScreen1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucLockScreen1.Location = new System.Drawing.Point(0, 0);
            this.ucLockScreen1.Name = "ucLockScreen1";
            this.ucLockScreen1.Size = new System.Drawing.Size(732, 126);
            this.ucLockScreen1.TabIndex = 1;
            // 
            // ucConting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.dgvCont);
            this.Controls.Add(this.ucLockScreen1);
            this.Name = "ucConting";
            this.Size = new System.Drawing.Size(732, 126);
            ((System.ComponentModel.ISupportInitialize)(this.dgvCont)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.DataGridView dgvCont;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column1;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column2;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column3;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column4;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column5;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column6;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column7;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column8;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column9;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column10;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column11;
        private System.Windows.Forms.DataGridViewTextBoxColumn Column12;
        private ucLockScreen ucLockScreen1;
    }
}
