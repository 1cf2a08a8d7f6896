/*
 * Lists the load rows of one academic year that fail the teacher-department or discipline check,
 * in a read-only grid. The Анализ button stores the year in Data.year, loads dbo.Нагрузка for it
 * through NagrCompare.LoadTable, runs each row through NagrCompare.PrepValidate and DisValidate,
 * and copies the failing rows with their reasons into a separate table. Column visibility follows
 * Data.ToHide and is reapplied after each analysis and after the column dialog.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace WindowsFormsApplication1
{
    /// <summary>
    /// Анализ нагрузки: строки нагрузки учебного года с неверным преподавателем (кафедрой) или
    /// дисциплиной
    /// </summary>
    public class Errors : Form
    {
        private System.ComponentModel.IContainer components;
        private Label labelYear;
        private TextBox textBoxYear;
        private Button buttonGo;
        private Button buttonColumns;
        private Button buttonClose;
        private DevExpress.XtraGrid.GridControl gridControlNagr;
        private DevExpress.XtraGrid.Views.Grid.GridView gridViewNagr;

        public Errors()
        {
            InitializeComponent();
            // The year box starts from Data.sYearToFix, and the caption shows the server and
            // database that ConnectionString connects to.
            textBoxYear.Text = Data.sYearToFix;
            this.Text = "Анализ нагрузки. Подключение: " + Data.server + " " + Data.dataBase;
        }

        /// <summary>
        /// Each load row of the year is checked with PrepValidate (the teacher is on the
        /// department that year) and DisValidate (the discipline exists and is not deleted); the
        /// rows that fail are listed with the reason in "Ошибка".
        /// </summary>
        private void buttonGo_Click(object sender, EventArgs e)
        {
            try
            {
                Data.year = textBoxYear.Text.Trim();
                DataTable dtNagr = NagrCompare.LoadTable("SELECT * FROM dbo.Нагрузка WHERE (УчебныйГод = @Year) ORDER BY КодКафедры, НомерСтроки",
                    new SqlParameter("@Year", Data.year));
                // The column is added before Clone so the error table gets it too, and ImportRow
                // carries the reason across.
                dtNagr.Columns.Add("Ошибка");
                DataTable dtErrors = dtNagr.Clone();

                foreach (DataRow dr in dtNagr.Rows)
                {
                    string sError = "";
                    // A database error inside the check shows its own message box and makes the
                    // check fail, so that row is listed as an error.
                    if (!NagrCompare.PrepValidate(dr["КодКафедры"].ToString(), dr["КодПреподавателя"].ToString(), Data.year))
                    {
                        sError += "Преподаватель не закреплён за кафедрой в этом учебном году. ";
                    }
                    // A table without КодДисциплины skips the discipline check. Example: a row
                    // failing both checks gets both sentences, and Trim drops the final space.
                    if (dtNagr.Columns.Contains("КодДисциплины") && !NagrCompare.DisValidate(dr["КодДисциплины"].ToString()))
                    {
                        sError += "Дисциплина отсутствует или удалена. ";
                    }
                    if (sError != "")
                    {
                        dr["Ошибка"] = sError.Trim();
                        dtErrors.ImportRow(dr);
                    }
                }

                gridControlNagr.DataSource = dtErrors;
                // PopulateColumns rebuilds every column from the new table, so HideColumns must
                // run after it or all columns would show again.
                gridViewNagr.PopulateColumns();
                HideColumns();

                MessageBox.Show("Анализ завершён! Строк с ошибками: " + dtErrors.Rows.Count.ToString(), "Анализ нагрузки", MessageBoxButtons.OK,
                    MessageBoxIcon.Information);
            }
            catch (Exception exc)
            {
                // A load failure leaves the grid as it was.
                MessageBox.Show(exc.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// OK hides the columns EditColumns put in Data.ToHide; Retry ("show all") leaves ToHide
        /// empty, so every column shows.
        /// </summary>
        private void buttonColumns_Click(object sender, EventArgs e)
        {
            EditColumns editColumns = new EditColumns();
            DialogResult result = editColumns.ShowDialog();
            if (result == DialogResult.OK || result == DialogResult.Retry)
            {
                HideColumns();
            }
        }

        private void HideColumns()
        {
            foreach (DevExpress.XtraGrid.Columns.GridColumn column in gridViewNagr.Columns)
            {
                // A column shows only when its field name is not found in Data.ToHide.
                column.Visible = Data.ToHide.IndexOf(column.FieldName) == -1;
            }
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
            this.labelYear = new System.Windows.Forms.Label();
            this.textBoxYear = new System.Windows.Forms.TextBox();
            this.buttonGo = new System.Windows.Forms.Button();
            this.buttonColumns = new System.Windows.Forms.Button();
            this.buttonClose = new System.Windows.Forms.Button();
            this.gridControlNagr = new DevExpress.XtraGrid.GridControl();
            this.gridViewNagr = new DevExpress.XtraGrid.Views.Grid.GridView();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlNagr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewNagr)).BeginInit();
            this.SuspendLayout();
            // 
            // labelYear
            // 
            this.labelYear.AutoSize = true;
            this.labelYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.labelYear.Location = new System.Drawing.Point(12, 15);
            this.labelYear.Name = "labelYear";
            this.labelYear.Size = new System.Drawing.Size(87, 16);
            this.labelYear.TabIndex = 0;
            this.labelYear.Text = "Учебный год";
            // 
            // textBoxYear
            // 
            this.textBoxYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.textBoxYear.Location = new System.Drawing.Point(110, 12);
            this.textBoxYear.Name = "textBoxYear";
            this.textBoxYear.Size = new System.Drawing.Size(100, 22);
            this.textBoxYear.TabIndex = 1;
            // 
            // gridControlNagr
            // 
            this.gridControlNagr.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridControlNagr.Location = new System.Drawing.Point(12, 44);
            this.gridControlNagr.MainView = this.gridViewNagr;
            this.gridControlNagr.Name = "gridControlNagr";
            this.gridControlNagr.Size = new System.Drawing.Size(1096, 530);
            this.gridControlNagr.TabIndex = 2;
            this.gridControlNagr.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridViewNagr});
            // 
            // gridViewNagr
            // 
            this.gridViewNagr.GridControl = this.gridControlNagr;
            this.gridViewNagr.Name = "gridViewNagr";
            this.gridViewNagr.OptionsBehavior.Editable = false;
            // 
            // buttonGo
            // 
            this.buttonGo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonGo.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonGo.Location = new System.Drawing.Point(12, 580);
            this.buttonGo.Name = "buttonGo";
            this.buttonGo.Size = new System.Drawing.Size(91, 34);
            this.buttonGo.TabIndex = 3;
            this.buttonGo.Text = "Анализ";
            this.buttonGo.UseVisualStyleBackColor = true;
            this.buttonGo.Click += new System.EventHandler(this.buttonGo_Click);
            // 
            // buttonColumns
            // 
            this.buttonColumns.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.buttonColumns.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonColumns.Location = new System.Drawing.Point(109, 580);
            this.buttonColumns.Name = "buttonColumns";
            this.buttonColumns.Size = new System.Drawing.Size(91, 34);
            this.buttonColumns.TabIndex = 4;
            this.buttonColumns.Text = "Колонки";
            this.buttonColumns.UseVisualStyleBackColor = true;
            this.buttonColumns.Click += new System.EventHandler(this.buttonColumns_Click);
            // 
            // buttonClose
            // 
            this.buttonClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonClose.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonClose.Location = new System.Drawing.Point(1017, 580);
            this.buttonClose.Name = "buttonClose";
            this.buttonClose.Size = new System.Drawing.Size(91, 34);
            this.buttonClose.TabIndex = 5;
            this.buttonClose.Text = "Закрыть";
            this.buttonClose.UseVisualStyleBackColor = true;
            this.buttonClose.Click += new System.EventHandler(this.buttonClose_Click);
            // 
            // Errors
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1120, 626);
            this.Controls.Add(this.buttonClose);
            this.Controls.Add(this.buttonColumns);
            this.Controls.Add(this.buttonGo);
            this.Controls.Add(this.gridControlNagr);
            this.Controls.Add(this.textBoxYear);
            this.Controls.Add(this.labelYear);
            this.Name = "Errors";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            ((System.ComponentModel.ISupportInitialize)(this.gridControlNagr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewNagr)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
