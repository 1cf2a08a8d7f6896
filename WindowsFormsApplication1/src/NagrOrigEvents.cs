/*
 * Loads the workload rows of two school-year and department pairs into two read-only grids, then
 * narrows each grid to the rows whose value in a chosen column has no match on the other side.
 * Load must run before Compare. Until a load succeeds, both tables are null, so Compare throws and
 * its handler shows the error in a message box. Compare only swaps the grids' data sources and
 * leaves the loaded tables intact, so comparing again by another column still works on the full
 * loads. Inputs and result texts are also copied into static Data fields.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace WindowsFormsApplication1
{
    /// <summary>
    /// Восстановление и архивирование нагрузки: нагрузка кафедры за два учебных года рядом и
    /// строки, которых нет в другой
    /// </summary>
    public class NagrOrigEvents : Form
    {
        private System.ComponentModel.IContainer components;
        private Label labelYear1;
        private TextBox textBoxYear1;
        private Label labelFrom1;
        private TextBox textBoxFrom1;
        private Label labelNow1;
        private DevExpress.XtraGrid.GridControl gridControlNagr1;
        private DevExpress.XtraGrid.Views.Grid.GridView gridViewNagr1;
        private Label labelYear2;
        private TextBox textBoxYear2;
        private Label labelFrom2;
        private TextBox textBoxFrom2;
        private Label labelNow2;
        private DevExpress.XtraGrid.GridControl gridControlNagr2;
        private DevExpress.XtraGrid.Views.Grid.GridView gridViewNagr2;
        private Button buttonLoad;
        private ComboBox comboBoxParam;
        private Button buttonCompare;
        private Label labelComparing;
        private Button buttonClose;

        /// <summary>
        /// Full results of the last load. Compare reads them but never replaces them; only the next
        /// load does.
        /// </summary>
        private DataTable dtNagr1;
        private DataTable dtNagr2;

        public NagrOrigEvents()
        {
            InitializeComponent();
            textBoxYear1.Text = Data.sYearToFix;
            textBoxYear2.Text = Data.sYearToFix;
            // Index 0 is "Дисциплина", so Compare has a column even if the user never opens the
            // list.
            comboBoxParam.SelectedIndex = 0;
            this.Text = "Восстановление и архивирование нагрузки. Подключение: " + Data.server + " " + Data.dataBase;
        }

        // Нагрузка кафедры за учебный год
        private static DataTable LoadNagr(string sYear, string sKaf)
        {
            // Year and department are passed as SQL parameters, and rows are ordered by
            // НомерСтроки.
            return NagrCompare.LoadTable("SELECT * FROM dbo.Нагрузка WHERE (УчебныйГод = @Year) AND (КодКафедры = @Kaf) ORDER BY НомерСтроки",
                new SqlParameter("@Year", sYear), new SqlParameter("@Kaf", sKaf));
        }

        private void buttonLoad_Click(object sender, EventArgs e)
        {
            try
            {
                Data.year1 = textBoxYear1.Text.Trim();
                Data.from1 = textBoxFrom1.Text.Trim();
                Data.year2 = textBoxYear2.Text.Trim();
                Data.from2 = textBoxFrom2.Text.Trim();

                dtNagr1 = LoadNagr(Data.year1, Data.from1);
                dtNagr2 = LoadNagr(Data.year2, Data.from2);
                gridControlNagr1.DataSource = dtNagr1;
                // Columns are rebuilt from the newly bound table so that the grid shows every
                // column the query returned.
                gridViewNagr1.PopulateColumns();
                gridControlNagr2.DataSource = dtNagr2;
                gridViewNagr2.PopulateColumns();

                Data.labelNOW1 = Data.year1 + ", кафедра " + Data.from1 + ": строк " + dtNagr1.Rows.Count.ToString();
                Data.labelNOW2 = Data.year2 + ", кафедра " + Data.from2 + ": строк " + dtNagr2.Rows.Count.ToString();
                labelNow1.Text = Data.labelNOW1;
                labelNow2.Text = Data.labelNOW2;
            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Each grid keeps only its rows whose value in the chosen column (Data.sParam) appears
        /// nowhere in the other load.
        /// </summary>
        private void buttonCompare_Click(object sender, EventArgs e)
        {
            try
            {
                Data.sParam = comboBoxParam.Text;
                DataTable dtOnly1 = RowsMissing(dtNagr1, dtNagr2, Data.sParam);
                // The same check in both directions. For example, with left Дисциплина values {A,
                // B, B, C} and right {B, D}, the left grid keeps A and C and the right grid keeps
                // D.
                DataTable dtOnly2 = RowsMissing(dtNagr2, dtNagr1, Data.sParam);
                // No PopulateColumns here, because the filtered tables are clones with the same
                // columns as the loaded ones.
                gridControlNagr1.DataSource = dtOnly1;
                gridControlNagr2.DataSource = dtOnly2;

                Data.comparing = "По полю \"" + Data.sParam + "\": только слева " + dtOnly1.Rows.Count.ToString() + ", только справа " + dtOnly2.Rows.Count.ToString();
                labelComparing.Text = Data.comparing;
            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Builds a cloned table of the rows of dtFrom whose sParam value, as a string, occurs in
        /// no row of dtOther. Matching is exact and case-sensitive. DBNull turns into an empty
        /// string, so nulls on both sides count as equal. Duplicate values in dtFrom are kept or
        /// dropped together. A column name absent from either table throws ArgumentException.
        /// </summary>
        private static DataTable RowsMissing(DataTable dtFrom, DataTable dtOther, string sParam)
        {
            List<string> values = new List<string>();
            foreach (DataRow dr in dtOther.Rows)
            {
                values.Add(dr[sParam].ToString());
            }
            // Clone copies only the schema. ImportRow then adds copies of the kept rows, leaving
            // dtFrom unchanged.
            DataTable dt = dtFrom.Clone();
            foreach (DataRow dr in dtFrom.Rows)
            {
                if (values.IndexOf(dr[sParam].ToString()) == -1)
                {
                    dt.ImportRow(dr);
                }
            }
            return dt;
        }

        private void buttonClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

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
            this.labelYear1 = new System.Windows.Forms.Label();
            this.textBoxYear1 = new System.Windows.Forms.TextBox();
            this.labelFrom1 = new System.Windows.Forms.Label();
            this.textBoxFrom1 = new System.Windows.Forms.TextBox();
            this.labelNow1 = new System.Windows.Forms.Label();
            this.gridControlNagr1 = new DevExpress.XtraGrid.GridControl();
            this.gridViewNagr1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.labelYear2 = new System.Windows.Forms.Label();
            this.textBoxYear2 = new System.Windows.Forms.TextBox();
            this.labelFrom2 = new System.Windows.Forms.Label();
            this.textBoxFrom2 = new System.Windows.Forms.TextBox();
            this.labelNow2 = new System.Windows.Forms.Label();
            this.gridControlNagr2 = new DevExpress.XtraGrid.GridControl();
            this.gridViewNagr2 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.buttonLoad = new System.Windows.Forms.Button();
            this.comboBoxParam = new System.Windows.Forms.ComboBox();
            this.buttonCompare = new System.Windows.Forms.Button();
            this.labelComparing = new System.Windows.Forms.Label();
            this.buttonClose = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlNagr1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewNagr1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlNagr2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewNagr2)).BeginInit();
            this.SuspendLayout();
            // 
            // labelYear1
            // 
            this.labelYear1.AutoSize = true;
            this.labelYear1.Location = new System.Drawing.Point(12, 15);
            this.labelYear1.Name = "labelYear1";
            this.labelYear1.Text = "Учебный год";
            // 
            // textBoxYear1
            // 
            this.textBoxYear1.Location = new System.Drawing.Point(95, 12);
            this.textBoxYear1.Name = "textBoxYear1";
            this.textBoxYear1.Size = new System.Drawing.Size(80, 20);
            this.textBoxYear1.TabIndex = 0;
            // 
            // labelFrom1
            // 
            this.labelFrom1.AutoSize = true;
            this.labelFrom1.Location = new System.Drawing.Point(185, 15);
            this.labelFrom1.Name = "labelFrom1";
            this.labelFrom1.Text = "Код кафедры";
            // 
            // textBoxFrom1
            // 
            this.textBoxFrom1.Location = new System.Drawing.Point(270, 12);
            this.textBoxFrom1.Name = "textBoxFrom1";
            this.textBoxFrom1.Size = new System.Drawing.Size(60, 20);
            this.textBoxFrom1.TabIndex = 1;
            // 
            // labelNow1
            // 
            this.labelNow1.AutoSize = true;
            this.labelNow1.Location = new System.Drawing.Point(12, 40);
            this.labelNow1.Name = "labelNow1";
            // 
            // gridControlNagr1
            // 
            this.gridControlNagr1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left)));
            this.gridControlNagr1.Location = new System.Drawing.Point(12, 60);
            this.gridControlNagr1.MainView = this.gridViewNagr1;
            this.gridControlNagr1.Name = "gridControlNagr1";
            this.gridControlNagr1.Size = new System.Drawing.Size(542, 510);
            this.gridControlNagr1.TabIndex = 2;
            this.gridControlNagr1.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridViewNagr1});
            // 
            // gridViewNagr1
            // 
            this.gridViewNagr1.GridControl = this.gridControlNagr1;
            this.gridViewNagr1.Name = "gridViewNagr1";
            this.gridViewNagr1.OptionsBehavior.Editable = false;
            // 
            // labelYear2
            // 
            this.labelYear2.AutoSize = true;
            this.labelYear2.Location = new System.Drawing.Point(566, 15);
            this.labelYear2.Name = "labelYear2";
            this.labelYear2.Text = "Учебный год";
            // 
            // textBoxYear2
            // 
            this.textBoxYear2.Location = new System.Drawing.Point(649, 12);
            this.textBoxYear2.Name = "textBoxYear2";
            this.textBoxYear2.Size = new System.Drawing.Size(80, 20);
            this.textBoxYear2.TabIndex = 3;
            // 
            // labelFrom2
            // 
            this.labelFrom2.AutoSize = true;
            this.labelFrom2.Location = new System.Drawing.Point(739, 15);
            this.labelFrom2.Name = "labelFrom2";
            this.labelFrom2.Text = "Код кафедры";
            // 
            // textBoxFrom2
            // 
            this.textBoxFrom2.Location = new System.Drawing.Point(824, 12);
            this.textBoxFrom2.Name = "textBoxFrom2";
            this.textBoxFrom2.Size = new System.Drawing.Size(60, 20);
            this.textBoxFrom2.TabIndex = 4;
            // 
            // labelNow2
            // 
            this.labelNow2.AutoSize = true;
            this.labelNow2.Location = new System.Drawing.Point(566, 40);
            this.labelNow2.Name = "labelNow2";
            // 
            // gridControlNagr2
            // 
            this.gridControlNagr2.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridControlNagr2.Location = new System.Drawing.Point(566, 60);
            this.gridControlNagr2.MainView = this.gridViewNagr2;
            this.gridControlNagr2.Name = "gridControlNagr2";
            this.gridControlNagr2.Size = new System.Drawing.Size(542, 510);
            this.gridControlNagr2.TabIndex = 5;
            this.gridControlNagr2.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridViewNagr2});
            // 
            // gridViewNagr2
            // 
            this.gridViewNagr2.GridControl = this.gridControlNagr2;
            this.gridViewNagr2.Name = "gridViewNagr2";
            this.gridViewNagr2.OptionsBehavior.Editable = false;
            // 
            // buttonLoad
            // 
            this.buttonLoad.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonLoad.Location = new System.Drawing.Point(12, 580);
            this.buttonLoad.Name = "buttonLoad";
            this.buttonLoad.Size = new System.Drawing.Size(91, 34);
            this.buttonLoad.TabIndex = 6;
            this.buttonLoad.Text = "Загрузить";
            this.buttonLoad.UseVisualStyleBackColor = true;
            this.buttonLoad.Click += new System.EventHandler(this.buttonLoad_Click);
            // 
            // comboBoxParam
            // 
            this.comboBoxParam.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.comboBoxParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxParam.Items.AddRange(new object[] {
            "Дисциплина",
            "Группа",
            "ВидЗанятий",
            "Преподаватель"});
            this.comboBoxParam.Location = new System.Drawing.Point(115, 587);
            this.comboBoxParam.Name = "comboBoxParam";
            this.comboBoxParam.Size = new System.Drawing.Size(140, 21);
            this.comboBoxParam.TabIndex = 7;
            // 
            // buttonCompare
            // 
            this.buttonCompare.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonCompare.Location = new System.Drawing.Point(265, 580);
            this.buttonCompare.Name = "buttonCompare";
            this.buttonCompare.Size = new System.Drawing.Size(91, 34);
            this.buttonCompare.TabIndex = 8;
            this.buttonCompare.Text = "Сравнить";
            this.buttonCompare.UseVisualStyleBackColor = true;
            this.buttonCompare.Click += new System.EventHandler(this.buttonCompare_Click);
            // 
            // labelComparing
            // 
            this.labelComparing.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.labelComparing.AutoSize = true;
            this.labelComparing.Location = new System.Drawing.Point(366, 591);
            this.labelComparing.Name = "labelComparing";
            // 
            // buttonClose
            // 
            this.buttonClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonClose.Location = new System.Drawing.Point(1017, 580);
            this.buttonClose.Name = "buttonClose";
            this.buttonClose.Size = new System.Drawing.Size(91, 34);
            this.buttonClose.TabIndex = 9;
            this.buttonClose.Text = "Закрыть";
            this.buttonClose.UseVisualStyleBackColor = true;
            this.buttonClose.Click += new System.EventHandler(this.buttonClose_Click);
            // 
            // NagrOrigEvents
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1120, 626);
            this.Controls.Add(this.buttonClose);
            this.Controls.Add(this.labelComparing);
            this.Controls.Add(this.buttonCompare);
            this.Controls.Add(this.comboBoxParam);
            this.Controls.Add(this.buttonLoad);
            this.Controls.Add(this.gridControlNagr2);
            this.Controls.Add(this.labelNow2);
            this.Controls.Add(this.textBoxFrom2);
            this.Controls.Add(this.labelFrom2);
            this.Controls.Add(this.textBoxYear2);
            this.Controls.Add(this.labelYear2);
            this.Controls.Add(this.gridControlNagr1);
            this.Controls.Add(this.labelNow1);
            this.Controls.Add(this.textBoxFrom1);
            this.Controls.Add(this.labelFrom1);
            this.Controls.Add(this.textBoxYear1);
            this.Controls.Add(this.labelYear1);
            this.Name = "NagrOrigEvents";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            ((System.ComponentModel.ISupportInitialize)(this.gridControlNagr1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewNagr1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlNagr2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewNagr2)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
