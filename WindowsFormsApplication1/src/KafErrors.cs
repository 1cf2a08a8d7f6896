/*
 * Shows, in a read-only grid, the rows of the shared table ForKafs.dtTestedKafs whose КодКафедры
 * text equals Data.checkedKaf. Both must be set before the form is built, since all filtering
 * happens once in the constructor.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace WindowsFormsApplication1
{
    /// <summary>
    /// окно ошибок одной кафедры: строки ForKafs.dtTestedKafs для Data.checkedKaf
    /// </summary>
    public class KafErrors : Form
    {
        private System.ComponentModel.IContainer components;
        private DevExpress.XtraGrid.GridControl gridControlKafErrors;
        private DevExpress.XtraGrid.Views.Grid.GridView gridViewKafErrors;
        private Button buttonClose;

        public KafErrors()
        {
            InitializeComponent();

            // -1 (separator rows and the rules with no department filter) shows the rows that
            // carry no department code.
            string sKaf = Data.checkedKaf == -1 ? "" : Data.checkedKaf.ToString();
            // Clone copies only the columns, so the filtered copy starts empty.
            DataTable dtKafErrors = ForKafs.dtTestedKafs.Clone();
            foreach (DataRow dr in ForKafs.dtTestedKafs.Rows)
            {
                // If the table has no КодКафедры column, every row counts as having no department.
                // Example: checkedKaf 12 keeps rows whose code reads "12", and checkedKaf -1 keeps
                // rows with an empty or null code.
                string sRowKaf = dtKafErrors.Columns.Contains("КодКафедры") ? dr["КодКафедры"].ToString() : "";
                if (sRowKaf == sKaf)
                {
                    dtKafErrors.ImportRow(dr);
                }
            }

            gridControlKafErrors.DataSource = dtKafErrors;
            gridViewKafErrors.PopulateColumns();
            this.Text = sKaf == "" ? "Ошибки (без кафедры)" : "Ошибки кафедры " + sKaf;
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
            this.gridControlKafErrors = new DevExpress.XtraGrid.GridControl();
            this.gridViewKafErrors = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.buttonClose = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.gridControlKafErrors)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewKafErrors)).BeginInit();
            this.SuspendLayout();
            // 
            // gridControlKafErrors
            // 
            this.gridControlKafErrors.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridControlKafErrors.Location = new System.Drawing.Point(12, 12);
            this.gridControlKafErrors.MainView = this.gridViewKafErrors;
            this.gridControlKafErrors.Name = "gridControlKafErrors";
            this.gridControlKafErrors.Size = new System.Drawing.Size(860, 480);
            this.gridControlKafErrors.TabIndex = 0;
            this.gridControlKafErrors.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridViewKafErrors});
            // 
            // gridViewKafErrors
            // 
            this.gridViewKafErrors.GridControl = this.gridControlKafErrors;
            this.gridViewKafErrors.Name = "gridViewKafErrors";
            this.gridViewKafErrors.OptionsBehavior.Editable = false;
            // 
            // buttonClose
            // 
            this.buttonClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonClose.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonClose.Location = new System.Drawing.Point(781, 502);
            this.buttonClose.Name = "buttonClose";
            this.buttonClose.Size = new System.Drawing.Size(91, 34);
            this.buttonClose.TabIndex = 1;
            this.buttonClose.Text = "Закрыть";
            this.buttonClose.UseVisualStyleBackColor = true;
            this.buttonClose.Click += new System.EventHandler(this.buttonClose_Click);
            // 
            // KafErrors
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(884, 548);
            this.Controls.Add(this.buttonClose);
            this.Controls.Add(this.gridControlKafErrors);
            this.Name = "KafErrors";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            ((System.ComponentModel.ISupportInitialize)(this.gridControlKafErrors)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridViewKafErrors)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
