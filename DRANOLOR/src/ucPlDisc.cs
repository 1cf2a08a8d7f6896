/*
 * Shows the workspace's plan rows (ПланыСтроки) for one academic year in a grouped grid and lets
 * the user tick them through an added "Select" column. Loading must run first: it prepares the
 * dataset, binds the department lookup, loads plans and hands FilterStringChange to the filter
 * control as its callback. FilterStringChange reloads from the database when needed, builds a row
 * filter on plans and passes it to Fill, which narrows the grid to the rows of matching plans.
 * When the caller passes a list, tick changes flow through ClSelectChanged into UsObjects and
 * DeletedObjects. Toolbar buttons and checkbox edits also raise SelectChanged, and GetPlDisc
 * returns the ticked rows.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraEditors;
using System.Data.SqlClient;

namespace DRANOLOR
{
    public partial class ucPlDisc : UserControl
    {
        /// <summary>
        /// Set to 0 by Loading and read back through ActionCode; no other assignment appears here.
        /// </summary>
        int action;
        private SOLBEFEN.clsWorkSpace ws;

        /// <summary>
        /// A DataTable filter expression over Планы built by FilterStringChange; an empty string
        /// makes Fill's Select match every plan.
        /// </summary>
        string filter_string = "";
        string year = SOLBEFEN.Global.YearDefault;
        /// <summary>
        /// Codes of rows unticked while tracking is on. A code is removed again when its row is
        /// re-ticked, and the list is never cleared here, so LoadPlans keeps those rows unticked
        /// after a reload.
        /// </summary>
        public List<int> DeletedObjects { get; private set; } = new List<int>();
        /// <summary>
        /// Holds the caller's list by reference, so ClSelectChanged edits the caller's own list;
        /// null turns tracking off.
        /// </summary>
        private List<int> UsObjects = new List<int>();
        public delegate void SelectChanging(int objID, bool select);
        public SelectChanging SelectChanged = null;
        /// <summary>
        /// True while LoadPlans writes Select values, so ClSelectChanged leaves the tracking lists
        /// alone during a reload.
        /// </summary>
        bool loaddata = false;
        /// <summary>
        /// Base query shared by LoadPlans and GetPlDisc, which append their own WHERE; РУП joins
        /// the plan's year in brackets with its file name.
        /// </summary>
        string query = "SELECT ПланыСтроки.*, ПланыСтроки.Дисциплина As Наименование, ('[' + Планы.УчебныйГод + '] ' + Планы.ИмяФайла) AS РУП FROM Планы INNER JOIN ПланыСтроки ON Планы.Код = ПланыСтроки.КодПлана";

        public ucPlDisc()
        {
            InitializeComponent();

            Filter._CollapseFilter(1);
        }

        /// <summary>
        /// A null workspace is replaced by a new one. Constraint checking is turned off before rows
        /// are filled through the ad hoc adapter queries below.
        /// </summary>
        public void Loading(SOLBEFEN.clsWorkSpace ws = null, List<int> filt_kaf = null, List<int> UsObjects = null)
        {
            action = 0;
            this.ws = ws;
            this.UsObjects = UsObjects;
            if (this.ws == null)
                this.ws = new SOLBEFEN.clsWorkSpace();
            this.ws.plds.EnforceConstraints = false;

            // DataColumnCollection.Add throws on a duplicate name, so the columns are added only
            // if absent and Loading can be repeated on the same workspace.
            if (!this.ws.plds.ПланыСтроки.Columns.Contains("Select"))
                this.ws.plds.ПланыСтроки.Columns.Add("Select", typeof(bool));
            if (!this.ws.plds.ПланыСтроки.Columns.Contains("РУП"))
                this.ws.plds.ПланыСтроки.Columns.Add("РУП", typeof(string));

            SetDataSources();
            LoadPlans();

            Filter.Init(this.ws, FilterStringChange, filt_kaf);

            // установить события после загрузки - чтобы ничего лишнего не вызывать...
            this.ws.plds.ПланыСтроки.ColumnChanged -= ClSelectChanged;
            // The handler is removed first so repeated calls attach it once, and attached only for
            // a non-null list, which keeps ClSelectChanged from touching a null UsObjects.
            if (UsObjects != null)
            {
                this.ws.plds.ПланыСтроки.ColumnChanged += ClSelectChanged;
            }
        }

        /// <summary>
        /// Fires for every column change and ignores all but Select; ProposedValue is the new
        /// value, and 1 converts to true. Unticking moves the code into DeletedObjects and out of
        /// UsObjects, ticking does the reverse, and the Contains checks keep both lists free of
        /// duplicates.
        /// </summary>
        private void ClSelectChanged(object sender, DataColumnChangeEventArgs e)
        {
            if (loaddata || e.Column.ColumnName != "Select")
                return;
            if (!Convert.ToBoolean(e.ProposedValue))
            {
                if (!DeletedObjects.Contains((int)e.Row["Код"]))
                    DeletedObjects.Add((int)e.Row["Код"]);
                if (UsObjects.Contains((int)e.Row["Код"]))
                    UsObjects.Remove((int)e.Row["Код"]);
            }
            else
            {
                if (DeletedObjects.Contains((int)e.Row["Код"]))
                    DeletedObjects.Remove((int)e.Row["Код"]);
                if (!UsObjects.Contains((int)e.Row["Код"]))
                    UsObjects.Add((int)e.Row["Код"]);
            }
        }

        private void LoadPlans()
        {
            loaddata = true;
            GridPlan.BeginDataUpdate();
            ws.plds.Планы.Clear();
            ws.plds.ПланыСтроки.Clear();

            // Single quotes in the year are doubled so the value stays one string literal.
            ws.loadAllPlans(year != "" ? "(УчебныйГод = '" + (year ?? "").Replace("'", "''") + "')" : "");

            // Builds a list of loaded plan codes: plans 3 and 7 give " AND КодПлана IN (3, 7)".
            // With no plans no query runs and ПланыСтроки stays empty; rows of object type 5 or
            // with an empty discipline are never loaded.
            var query2 = "";
            foreach (SOLBEFEN.dsSOLBEFEN.ПланыRow r in ws.plds.Планы)
                query2 += (query2 != "" ? ", " : "") + r.Код.ToString();
            if (query2 != "")
            {
                query2 = " AND КодПлана IN (" + query2 + ")";
                var adapter = new SqlDataAdapter(query + " WHERE ТипОбъекта <> 5 AND Дисциплина <> '' " + query2 + " ORDER BY КодПлана, ДисциплинаКод, ПланыСтроки.КодООП", Global.cnn);
                adapter.Fill(ws.plds.ПланыСтроки);
            }

            Fill();

            // Restores ticks after a reload: a row is ticked if its code is in UsObjects and not
            // in DeletedObjects. The int 1/0 is stored in the bool column.
            if (UsObjects != null && UsObjects.Count>0)
            {
                foreach (DataRow r in ws.plds.ПланыСтроки)
                    r["Select"] = UsObjects.Contains((int)r["Код"]) && !DeletedObjects.Contains((int)r["Код"]) ? 1 : 0;
            }

            GridPlan.EndDataUpdate();
            loaddata = false;
        }

        /// <summary>
        /// Overwrites every row's tick from objIDs. loaddata stays false here, so with tracking on
        /// each write also updates the tracking lists.
        /// </summary>
        internal void SetValues(List<int> objIDs)
        {
            if (ws != null && ws.plds.ПланыСтроки.Columns["Select"] != null)
            {
                GridPlan.BeginDataUpdate();
                foreach (DataRow r in ws.plds.ПланыСтроки)
                {
                    if (objIDs.Contains(Convert.ToInt32(r["Код"])))
                        r["Select"] = 1;
                    else
                        r["Select"] = 0;
                }
                GridPlan.EndDataUpdate();
            }
        }

        /// <summary>
        /// kaf is a comma-separated list of department codes. With filter_string matching plans 3
        /// and 7 and kaf "2", rows get "КодПлана IN (3, 7) AND КодКафедры IN (2)"; no matching plan
        /// gives "1=0", an empty grid.
        /// </summary>
        private void Fill(string kaf="")
        {
            if (ws == null)
                return;

            DataView Plans = new DataView(ws.plds.Планы);
            Plans.RowFilter = filter_string;

            DataView Str = new DataView(ws.plds.ПланыСтроки);
            string filter = "";
            DataRow[] rows;
            rows = Plans.Table.Select(filter_string);
            string planCodes = "";
            for (int i = 0; i < rows.Length; i++)
                planCodes += (planCodes != "" ? ", " : "") + rows[i]["Код"].ToString();
            if (planCodes != "")
                filter = "КодПлана IN (" + planCodes + ")";
            else
                filter = "1=0";

            if (kaf != "")
                filter += " AND КодКафедры IN (" + kaf + ")";

            Str.RowFilter = filter;

            // Clearing the source first makes the grid rebind to the new view.
            GridControlPlan.DataSource = null;
            GridControlPlan.DataSource = Str;
        }

        private void FilterStringChange(FilterParam fparam)
        {
            Cursor cur = this.Cursor;
            this.Cursor = Cursors.WaitCursor;
            filter_string = "";
            // The database is re-queried only when update is requested or the year changed; on
            // update the top visible row is kept so the list doesn't jump.
            if (fparam.update || year != fparam.year)
            {
                year = fparam.year;
                int tri = 0;
                if (fparam.update)
                {
                    tri = GridPlan.TopRowIndex;
                }
                LoadPlans();
                if (fparam.update)
                {
                    GridPlan.TopRowIndex = tri;
                }
            }
            if (fparam.year != "")
                filter_string = "[УчебныйГод]='" + fparam.year + "'";
            if (fparam.edu_form != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодФормыОбучения] IN (" + fparam.edu_form + ")";
            if (fparam.edu_level != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодУровняОбразования] IN (" + fparam.edu_level + ")";
            // indiv 0 adds no condition, 2 keeps only individual plans, any other positive value
            // excludes them; the distance-learning condition below is always added.
            if (fparam.indiv > 0)
                filter_string += (filter_string == "" ? "" : " and ") + "[Индивидуальный]" + (fparam.indiv == 2 ? " = 1" : " <> 1");
            filter_string += (filter_string == "" ? "" : " and ") + "ISNULL([Дистанционное], 0)=" + (fparam.dist ? "1" : "0");

            if (fparam.podr != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодПодразделения] IN (" + fparam.podr + ")";
            if (fparam.facult != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодФакультета] IN (" + fparam.facult + ")";
            if (fparam.status != "")
                filter_string += (filter_string == "" ? "" : " and ") + "ISNULL([СтатусВНагрузке],0) IN (" + fparam.status + ")";

            Fill(fparam.kaf);

            this.Cursor = cur;
        }

        /// <summary>
        /// Department cells hold КодКафедры and display the matching Кафедры row's Название through
        /// its Код.
        /// </summary>
        private void SetDataSources()
        {
            DataView kafs = new DataView(ws.plds.Кафедры);

            lookKaf.DataSource = null;
            lookKaf.DataSource = kafs;
            lookKaf.DisplayMember = "Название";
            lookKaf.ValueMember = "Код";
        }

        public int ActionCode
        {
            get
            {
                return action;
            }
        }

        /// <summary>
        /// With a tracking list, rows are fetched again by code, so ticked rows outside the current
        /// year's load are returned too; an empty list queries Код = 0. Without a list, rows with
        /// Select = 1 are returned, and null if Loading never ran.
        /// </summary>
        public DataRow[] GetPlDisc()
        {
            if (ws != null)
            {
                if (UsObjects != null)
                {
                    string t = string.Join(", ", Array.ConvertAll(UsObjects.ToArray(), Convert.ToString));
                    var adapter = new SqlDataAdapter(query + " WHERE " + (t != "" ? "ПланыСтроки.Код IN (" + t + ")" : "ПланыСтроки.Код = 0"), Global.cnn);
                    adapter.Fill(ws.plds.ПланыСтроки);
                    return ws.plds.ПланыСтроки.Select(t != "" ? "Код IN (" + t + ")" : "Код = 0");
                }
                if (ws.plds.ПланыСтроки.Columns["Select"] != null)
                    return ws.plds.ПланыСтроки.Select("Select = 1");
            }
            return null;
        }

        /// <summary>
        /// DataRowCount counts only rows passing the grid's filters, including rows in collapsed
        /// groups; each row also raises SelectChanged.
        /// </summary>
        private void tsbSelectAll_Click(object sender, EventArgs e)
        {
            if (ws.plds.ПланыСтроки.Columns["Select"] == null)
                return;
            if (GridPlan.DataRowCount == 0)
                return;
            for (int i = 0; i < GridPlan.DataRowCount; i++)
            {
                GridPlan.GetDataRow(i)["Select"] = 1;
                if (SelectChanged != null)
                    SelectChanged(Convert.ToInt32(GridPlan.GetDataRow(i)["Код"]), true);
            }
        }

        /// <summary>
        /// Walks the whole table, so rows hidden by any filter are unticked as well.
        /// </summary>
        private void tsbUnSelectAll_Click(object sender, EventArgs e)
        {
            if (ws.plds.ПланыСтроки.Columns["Select"] == null)
                return;
            foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow r in ws.plds.ПланыСтроки)
            {
                r["Select"] = 0;
                if (SelectChanged != null)
                    SelectChanged(Convert.ToInt32(r["Код"]), false);
            }
        }

        private void tsbSelectSel_Click(object sender, EventArgs e)
        {
            SetInSelected(1);
        }

        private void tsbUnSelectSel_Click(object sender, EventArgs e)
        {
            SetInSelected(0);
        }

        private void SetInSelected(int sel)
        {
            if (ws.plds.ПланыСтроки.Columns["Select"] == null)
                return;
            if (GridPlan.SelectedRowsCount == 0)
                return;
            for (int i = 0; i < GridPlan.SelectedRowsCount; i++)
            {
                // Negative handles belong to group rows and are skipped.
                if (GridPlan.GetSelectedRows()[i] < 0)
                    continue;
                DataRow r = GridPlan.GetDataRow(GridPlan.GetSelectedRows()[i]);
                if (r != null)
                {
                    r["Select"] = sel;
                    if (SelectChanged != null)
                        SelectChanged(Convert.ToInt32(r["Код"]), sel != 0 ? true : false);
                }
            }
        }

        /// <summary>
        /// Fires while the checkbox is being edited, before the value reaches the row, and e.Value
        /// carries the new value; it only notifies, and the row itself is updated by the grid.
        /// </summary>
        private void GridPlan_CellValueChanging(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            if (e.Column.Name == "cSelect")
            {
                DataRow r = GridPlan.GetDataRow(e.RowHandle);
                if (r != null)
                {
                    if (SelectChanged != null)
                        SelectChanged(Convert.ToInt32(r["Код"]), Convert.ToBoolean(e.Value));
                }
            }
        }
    }
}
