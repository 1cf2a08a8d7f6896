/*
 * Shows a comparison table of per-course counts in a banded grid and offers buttons that ask the
 * workspace to align those counts. The constructor stores its arguments and calls RunDesigner,
 * which reads res column names like Fact3, Plan3 and RUP3 to build one band per course and then
 * binds res to the grid. After a confirmed click, MakeContEquals runs the workspace update and
 * refills res through IsContEquals. It then calls RunDesigner again, which adds bands only for
 * courses not yet shown. RowCellStyle picks the font for the Name cells from each row's Type.
 */
using System.Data;
using System.Collections.Generic;

using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Grid;
using SOLBEFEN;


namespace DRANOLOR
{
    /// <summary>
    /// Dialog that shows, per course, the actual, planned-intake and curriculum counts from res and
    /// lets the user align them; HasChange tells the caller whether an alignment was run.
    /// </summary>
    public class dlgContMaster : XtraForm
    {
        /// <summary>
        /// Comparison table bound to the grid; MakeContEquals passes it by ref to IsContEquals, so
        /// after an update this field may point to a new table.
        /// </summary>
        DataTable res;
        clsWorkSpace ws;
        /// <summary>
        /// Passed unchanged to both workspace calls and never read by this form itself.
        /// </summary>
        Dictionary<int, object[]> cnt_dek;
        int profile;
        /// <summary>
        /// Decides whether the Факт sub-columns and bFactToRup are shown, and whether bRupToPlan
        /// can appear at all.
        /// </summary>
        bool has_stud = true;

        private System.ComponentModel.IContainer components;
        private DevExpress.XtraGrid.GridControl gcCont;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvCont;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand1;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn1;
        private System.Windows.Forms.Button bFactToRup;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.Button bPlanToRup;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private System.Windows.Forms.Button bRupToPlan;

        /// <summary>
        /// Инициализировать диалог 
        /// </summary>
        /// <param name="ws">Внутреннее представление КИС</param>
        /// <param name="cnt_dek">План набора, групп контингента. Если не задано, то не обновляются</param>
        /// <param name="profile">Программа обучения</param>
        /// <param name="res">Сравнение контингента, если нужно переубедить пользователя в том, что нужно менять</param>
        /// <param name="has_stud">Есть ли контингент в Деканате</param>
        public dlgContMaster(clsWorkSpace ws, Dictionary<int, object[]> cnt_dek, int profile, DataTable res, bool has_stud)
        {
            // Must run first, because RunDesigner uses gvCont and the buttons that this call
            // creates.
            InitializeComponent();
            this.ws = ws;
            this.cnt_dek = cnt_dek;
            this.profile = profile;
            this.res = res;
            this.has_stud = has_stud;
            RunDesigner();
        }

        private void RunDesigner()
        {
            // With no comparison table the grid stays unbound and the buttons keep their designer
            // visibility.
            if (res == null)
                return;
            // Without students in the Деканат there is no actual count to copy from.
            bFactToRup.Visible = has_stud;
            // Reset on every RunDesigner pass, so after an update the button reappears only if the
            // rebuilt res still meets the test below.
            bRupToPlan.Visible = false;

            // Only the first row of each Type is used in the test below; if either array is empty,
            // the test is skipped and the button stays hidden.
            DataRow[] gs = res.Select("Type = 5");
            DataRow[] pr = res.Select("Type = 0");

            // The reverse transfer is offered only when there are no students. It shows if, for
            // some PlanN column, the Type 5 row's value read through Global.GetValueIsDBNull is 1
            // and the Type 0 row's PlanN and RUPN values differ.
            if (!has_stud)
                if (gs.Length > 0 && pr.Length > 0)
                    foreach (DataColumn column in res.Columns)
                        if (column.ColumnName.Contains("Plan") && Global.GetValueIsDBNull(gs[0][column.ColumnName]) == 1
                            && Global.GetValueIsDBNull(pr[0][column.ColumnName]) != Global.GetValueIsDBNull(pr[0][column.ColumnName.Replace("Plan", "RUP")]))
                        {
                            bRupToPlan.Visible = true;
                            // One matching course is enough to show the button.
                            break;
                        }

            int course = 0;
            // The band lookup by name keeps a second RunDesigner pass from duplicating a course.
            // For example, if Курс3 already exists, Fact3 is skipped, while a Fact4 column new in
            // the rebuilt res still gets a band.
            foreach (DataColumn column in res.Columns)
                if (column.ColumnName.Contains("Fact") && gvCont.Bands[column.ColumnName.Replace("Fact", "Курс")] == null)
                {
                    // Only names like "Fact3" give a course: that yields band "Курс3" over fields
                    // Fact3, Plan3 and RUP3. A failed parse leaves course at 0, so "Fact" alone or
                    // "FactX" gets no band.
                    int.TryParse(column.ColumnName.Replace("Fact", ""), out course);
                    if (course > 0) // фактический контингент может быть != 0 только если курс известен
                    {
                        // Its Name must be "Курс" plus the course, because that is the key the
                        // lookup above uses to detect it on later passes.
                        DevExpress.XtraGrid.Views.BandedGrid.GridBand bandedColumn = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
                        bandedColumn.Name = "Курс" + course.ToString();
                        gvCont.Bands.Add(bandedColumn);
                        bandedColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
                        bandedColumn.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
                        bandedColumn.Visible = true;
                        bandedColumn.Caption = "Курс " + course.ToString();
                        // The Факт sub-column is hidden, not left out, when there are no students,
                        // so its field still exists in the view.
                        AddColumn(bandedColumn, "Факт", "Фактическое количество в Деканате", column.ColumnName, has_stud);
                        // The Plan and RUP field names are built from the parsed course, so for
                        // column Fact3 they bind to Plan3 and RUP3. If res has no such column, the
                        // cell simply stays empty.
                        AddColumn(bandedColumn, "План набора", "Запланирванное количество в Деканате/Нагрузке", "Plan" + course, true);
                        AddColumn(bandedColumn, "Уч. план", "Количество в учебном плане", "RUP" + course, true);
                    }
                }
            // Rebinding after the bands are added makes the new columns pick up res, including a
            // res replaced by MakeContEquals.
            gcCont.DataSource = res;
        }

        /// <summary>
        /// Column headers are hidden in this view, so each value gets its own child band whose
        /// caption and tooltip act as the header. vis hides both the band and its single 60-wide
        /// column.
        /// </summary>
        private void AddColumn(DevExpress.XtraGrid.Views.BandedGrid.GridBand pb, string capt, string tooltip, string fname, bool vis)
        {
            DevExpress.XtraGrid.Views.BandedGrid.GridBand pgb1 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            pb.Children.Add(pgb1);
            pgb1.Visible = vis;
            pgb1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            pgb1.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            pgb1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            pgb1.RowCount = 2;
            pgb1.Caption = capt;
            pgb1.ToolTip = tooltip;
            DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn col1 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            pgb1.Columns.Add(col1);
            col1.Visible = vis;
            col1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            col1.FieldName = fname;
            col1.Width = 60;
        }

        /// <summary>
        /// Only cells of the Name column get a font change; every other cell keeps the view's
        /// appearance.
        /// </summary>
        private void gvCont_RowCellStyle(object sender, RowCellStyleEventArgs e)
        {
            if (e.Column.FieldName == "Name")
            {
                // GetDataRow returns null for handles that have no data row behind them, and such
                // cells are left unstyled.
                DataRow row = gvCont.GetDataRow(e.RowHandle);
                if (row == null)
                    return;
                // Type must be a non-null int here, or the cast throws while painting. Types 0 and
                // 5 are shown bold, all others italic.
                if (((int)row["Type"]) == 0 || ((int)row["Type"]) == 5)
                    e.Appearance.Font = new System.Drawing.Font(e.Appearance.Font,System.Drawing.FontStyle.Bold);
                else
                    e.Appearance.Font = new System.Drawing.Font(e.Appearance.Font, System.Drawing.FontStyle.Italic);
            }
        }

        /// <summary>
        /// Read by the caller after the dialog closes; it stays false if every confirmation is
        /// cancelled.
        /// </summary>
        public bool HasChange { get; private set; }

        /// <summary>
        /// A confirmed click copies the actual counts into both the intake plan and the curriculum.
        /// </summary>
        private void bFactToRup_Click(object sender, System.EventArgs e)
        {
            // Nothing is changed unless the user confirms with OK.
            if (XtraMessageBox.Show("Вы действительно хотите скорректировать план набора и контингент в плане, используя фактический контингент групп?", "Запрос",
                System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.OK)
                return;
            MakeContEquals(true);
        }

        /// <summary>
        /// A confirmed click copies only the intake plan into the curriculum.
        /// </summary>
        private void bPlanToRup_Click(object sender, System.EventArgs e)
        {
            if (XtraMessageBox.Show("Вы действительно хотите обновить контингент в плане, используя план набора?",
                "Запрос",
                System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.OK)
                return;
            MakeContEquals(false);
        }

        /// <summary>
        /// The steps must stay in this order: write through the workspace, rebuild the comparison,
        /// then redraw. Redrawing first would show the counts from before the update.
        /// </summary>
        private void MakeContEquals(bool byfact)
        {
            // Set before the workspace call, so it is already true even if that call throws.
            HasChange = true;
            // byfact true copies actual counts to the intake plan and curriculum; false copies
            // only the intake plan to the curriculum.
            ws.MakeContEquals(cnt_dek, profile, byfact);
            // The comparison is rebuilt into res, so the grid shows the state after the update.
            ws.IsContEquals(cnt_dek, profile, ref res, true);
            RunDesigner();
        }

        /// <summary>
        /// Confirmation with OK sets HasChange, which the caller reads after the dialog closes.
        /// </summary>
        private void bRupToPlan_Click(object sender, System.EventArgs e)
        {
            if (XtraMessageBox.Show("Вы действительно хотите скорректировать план набора, используя контингент в плане?", "Запрос",
                System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.OK)
                return;
            HasChange = true;
        }

        /// <summary>
        /// components owns toolTip1, so disposing the container also releases the tooltip before
        /// the base form is disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Layout: the flow panel docks at the top with the three buttons, and the grid fills the
        /// space below it. The grid is read-only, has no column headers or indicator, and starts
        /// with a single Name band. Course bands are added at run time by RunDesigner.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgContMaster));
            this.gcCont = new DevExpress.XtraGrid.GridControl();
            this.gvCont = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.gridBand1 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.bandedGridColumn1 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.bFactToRup = new System.Windows.Forms.Button();
            this.bPlanToRup = new System.Windows.Forms.Button();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.bRupToPlan = new System.Windows.Forms.Button();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.gcCont)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvCont)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // gcCont
            // 
            this.gcCont.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcCont.Location = new System.Drawing.Point(0, 64);
            this.gcCont.LookAndFeel.UseDefaultLookAndFeel = false;
            this.gcCont.MainView = this.gvCont;
            this.gcCont.Name = "gcCont";
            this.gcCont.Size = new System.Drawing.Size(402, 104);
            this.gcCont.TabIndex = 36;
            this.gcCont.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvCont});
            // 
            // gvCont
            // 
            this.gvCont.Appearance.BandPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.BandPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvCont.Appearance.BandPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.BandPanel.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvCont.Appearance.BandPanel.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.BandPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvCont.Appearance.BandPanel.Options.UseBackColor = true;
            this.gvCont.Appearance.BandPanel.Options.UseBorderColor = true;
            this.gvCont.Appearance.BandPanel.Options.UseFont = true;
            this.gvCont.Appearance.BandPanel.Options.UseForeColor = true;
            this.gvCont.Appearance.BandPanelBackground.BackColor = System.Drawing.Color.White;
            this.gvCont.Appearance.BandPanelBackground.Options.UseBackColor = true;
            this.gvCont.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.ColumnFilterButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvCont.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.ColumnFilterButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvCont.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvCont.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvCont.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvCont.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvCont.Appearance.ColumnFilterButtonActive.BackColor2 = System.Drawing.Color.FromArgb(154, 190, 243);
            this.gvCont.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(247, 251, 255);
            this.gvCont.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.ColumnFilterButtonActive.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvCont.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvCont.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvCont.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvCont.Appearance.Empty.BackColor = System.Drawing.Color.White;
            this.gvCont.Appearance.Empty.Options.UseBackColor = true;
            this.gvCont.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(231, 242, 254);
            this.gvCont.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvCont.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvCont.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.FilterCloseButton.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvCont.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.FilterCloseButton.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvCont.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvCont.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvCont.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvCont.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvCont.Appearance.FilterPanel.ForeColor = System.Drawing.Color.White;
            this.gvCont.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvCont.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvCont.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(59, 97, 156);
            this.gvCont.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvCont.Appearance.FocusedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvCont.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvCont.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.FooterPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvCont.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvCont.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvCont.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvCont.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvCont.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvCont.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvCont.Appearance.GroupButton.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvCont.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvCont.Appearance.GroupButton.Options.UseForeColor = true;
            this.gvCont.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvCont.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvCont.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvCont.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvCont.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvCont.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(62, 109, 185);
            this.gvCont.Appearance.GroupPanel.ForeColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvCont.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvCont.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvCont.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(193, 216, 247);
            this.gvCont.Appearance.GroupRow.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvCont.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvCont.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvCont.Appearance.GroupRow.Options.UseFont = true;
            this.gvCont.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvCont.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.HeaderPanel.BackColor2 = System.Drawing.Color.FromArgb(132, 171, 228);
            this.gvCont.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(221, 236, 254);
            this.gvCont.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.gvCont.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvCont.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvCont.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvCont.Appearance.HeaderPanelBackground.BackColor = System.Drawing.Color.White;
            this.gvCont.Appearance.HeaderPanelBackground.Options.UseBackColor = true;
            this.gvCont.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.Transparent;
            this.gvCont.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvCont.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvCont.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvCont.Appearance.OddRow.BackColor = System.Drawing.Color.White;
            this.gvCont.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.OddRow.Options.UseBackColor = true;
            this.gvCont.Appearance.OddRow.Options.UseForeColor = true;
            this.gvCont.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(249, 252, 255);
            this.gvCont.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(88, 129, 185);
            this.gvCont.Appearance.Preview.Options.UseBackColor = true;
            this.gvCont.Appearance.Preview.Options.UseForeColor = true;
            this.gvCont.Appearance.Row.BackColor = System.Drawing.Color.White;
            this.gvCont.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvCont.Appearance.Row.Options.UseBackColor = true;
            this.gvCont.Appearance.Row.Options.UseForeColor = true;
            this.gvCont.Appearance.RowSeparator.BackColor = System.Drawing.Color.White;
            this.gvCont.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvCont.Appearance.SelectedRow.BackColor = System.Drawing.Color.Transparent;
            this.gvCont.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvCont.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(99, 127, 196);
            this.gvCont.Appearance.VertLine.Options.UseBackColor = true;
            this.gvCont.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.gridBand1});
            this.gvCont.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.bandedGridColumn1});
            this.gvCont.FocusRectStyle = DrawFocusRectStyle.None;
            this.gvCont.GridControl = this.gcCont;
            this.gvCont.Name = "gvCont";
            this.gvCont.OptionsBehavior.Editable = false;
            this.gvCont.OptionsView.ColumnAutoWidth = false;
            this.gvCont.OptionsView.EnableAppearanceEvenRow = true;
            this.gvCont.OptionsView.EnableAppearanceOddRow = true;
            this.gvCont.OptionsView.ShowColumnHeaders = false;
            this.gvCont.OptionsView.ShowGroupPanel = false;
            this.gvCont.OptionsView.ShowIndicator = false;
            this.gvCont.RowCellStyle += new RowCellStyleEventHandler(this.gvCont_RowCellStyle);
            // 
            // gridBand1
            // 
            this.gridBand1.Columns.Add(this.bandedGridColumn1);
            this.gridBand1.Name = "gridBand1";
            this.gridBand1.RowCount = 2;
            this.gridBand1.VisibleIndex = 0;
            this.gridBand1.Width = 150;
            // 
            // bandedGridColumn1
            // 
            this.bandedGridColumn1.AppearanceCell.BackColor = System.Drawing.Color.WhiteSmoke;
            this.bandedGridColumn1.AppearanceCell.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.bandedGridColumn1.AppearanceCell.Options.UseBackColor = true;
            this.bandedGridColumn1.AppearanceCell.Options.UseFont = true;
            this.bandedGridColumn1.Caption = "Name";
            this.bandedGridColumn1.FieldName = "Name";
            this.bandedGridColumn1.Name = "bandedGridColumn1";
            this.bandedGridColumn1.Visible = true;
            this.bandedGridColumn1.Width = 150;
            // 
            // bFactToRup
            // 
            this.bFactToRup.Location = new System.Drawing.Point(6, 6);
            this.bFactToRup.Name = "bFactToRup";
            this.bFactToRup.Size = new System.Drawing.Size(160, 23);
            this.bFactToRup.TabIndex = 0;
            this.bFactToRup.Text = "Факт -> План набора -> УП";
            this.toolTip1.SetToolTip(this.bFactToRup, "Обновить цифры плана набора и контингент в учебном плане, основываясь на фактическом контингенте в Деканате");
            this.bFactToRup.UseVisualStyleBackColor = true;
            this.bFactToRup.Click += new System.EventHandler(this.bFactToRup_Click);
            // 
            // bPlanToRup
            // 
            this.bPlanToRup.Location = new System.Drawing.Point(172, 6);
            this.bPlanToRup.Name = "bPlanToRup";
            this.bPlanToRup.Size = new System.Drawing.Size(160, 23);
            this.bPlanToRup.TabIndex = 1;
            this.bPlanToRup.Text = "План набора -> УП";
            this.toolTip1.SetToolTip(this.bPlanToRup, "Обновить контингент в учебном плане, основываясь на плане набора\r\n");
            this.bPlanToRup.UseVisualStyleBackColor = true;
            this.bPlanToRup.Click += new System.EventHandler(this.bPlanToRup_Click);
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.AutoSize = true;
            this.flowLayoutPanel1.Controls.Add(this.bFactToRup);
            this.flowLayoutPanel1.Controls.Add(this.bPlanToRup);
            this.flowLayoutPanel1.Controls.Add(this.bRupToPlan);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.flowLayoutPanel1.Size = new System.Drawing.Size(402, 64);
            this.flowLayoutPanel1.TabIndex = 2;
            // 
            // bRupToPlan
            // 
            this.bRupToPlan.Location = new System.Drawing.Point(6, 35);
            this.bRupToPlan.Name = "bRupToPlan";
            this.bRupToPlan.Size = new System.Drawing.Size(160, 23);
            this.bRupToPlan.TabIndex = 2;
            this.bRupToPlan.Text = "УП -> План набора";
            this.toolTip1.SetToolTip(this.bRupToPlan, "Перенести контингент из учебного плана в план набора (только для курсов, где для данного плана есть (только) одна группа)\r\n");
            this.bRupToPlan.UseVisualStyleBackColor = true;
            this.bRupToPlan.Click += new System.EventHandler(this.bRupToPlan_Click);
            // 
            // dlgContMaster
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(402, 168);
            this.Controls.Add(this.gcCont);
            this.Controls.Add(this.flowLayoutPanel1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(400, 39);
            this.Name = "dlgContMaster";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Уточнение контингента";
            ((System.ComponentModel.ISupportInitialize)(this.gcCont)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvCont)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

    }
}
