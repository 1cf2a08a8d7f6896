/*
 * Lets the user set edit locks on the plan rows that reference one discipline, matched by code or
 * by name, across the plans that pass the filter panel. On load a workspace is created, and the
 * matching plans are read into its dataset along with their rows, hours and lock records. The
 * plans are grouped by course and session structure, and each group is shown in its own
 * ucPlanObjects inside a chain of nested split containers. A filter change either refilters the
 * groups or, when the year changes or an update is requested, offers to save and then reloads
 * everything. Lock edits only change the in-memory lock table until Save writes it back.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using DevExpress.XtraEditors;

namespace DRANOLOR
{
    public partial class dlgDiscLock : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Discipline whose rows are shown; its code and name feed every SQL condition built here.
        /// </summary>
        private SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow disc;
        private SOLBEFEN.clsWorkSpace baseWS;
        /// <summary>
        /// Condition built by FilterStringChange from the filter panel; each view combines it with
        /// its own structure condition.
        /// </summary>
        private string filter_string = "";
        /// <summary>
        /// Academic year that LoadPlans uses to restrict plans; an empty value drops the year
        /// condition.
        /// </summary>
        private string year = SOLBEFEN.Global.YearDefault;
        /// <summary>
        /// One view per distinct plan structure, keyed by the condition text that selects that
        /// structure.
        /// </summary>
        private Dictionary<string, ucPlanObjects> PlanObjects;
        /// <summary>
        /// SQL EXISTS condition that keeps only plans holding a row for this discipline; it is set
        /// on load and reused by LoadPlans.
        /// </summary>
        private string addQuery = "";

        public dlgDiscLock(SOLBEFEN.dsSOLBEFEN.ПланыДисциплиныRow disc)
        {
            InitializeComponent();
            this.disc = disc;
        }

        /// <summary>
        /// Order matters here: baseWS and addQuery must exist before LoadPlans runs, since
        /// LoadPlans returns at once without a workspace.
        /// </summary>
        private void dlgDiscLock_Load(object sender, EventArgs e)
        {
            txtName.Text = disc.Дисциплина;
            baseWS = new SOLBEFEN.clsWorkSpace(true);
            // Apostrophes in the name are doubled so the name stays one SQL string literal, e.g.
            // O'Neil becomes 'O''Neil'.
            addQuery = "Exists(Select Код From ПланыСтроки Where ПланыСтроки.КодПлана = Планы.Код AND (КодДисциплины = " +
                disc.Код.ToString() + " OR Дисциплина = '" + disc.Дисциплина.Replace("'", "''") + "'))";
            // The total ignores the year and the filter panel and counts plans where ТипГОСа and
            // КодГрафика are set.
            lblTotalCount.Text = "Всего ссылок: " +
                SOLBEFEN.Global.ExecuteScalar("Select Count(Код) From Планы WHERE ТипГОСа is not null AND КодГрафика is not null" + 
                (addQuery != "" ? " AND (" + addQuery +")" : ""))?.ToString();
            ucFilter1.Init(baseWS, FilterStringChange, null, false);
            ucFilter1._CollapseFilter(1);
            LoadPlans();
        }

        /// <summary>
        /// Reloads the dataset for the current year and rebuilds the grouped views; it also runs
        /// after a year change.
        /// </summary>
        public void LoadPlans()
        {
            if (baseWS == null) return;
            baseWS.plds.ПланыСтрокиЗапрет.Clear();
            baseWS.plds.ПланыНовыеЧасы.Clear();
            baseWS.plds.ПланыСтроки.Clear();
            baseWS.plds.Планы.Clear();
            baseWS.plds.ПланыНовыеГрафики.Clear();
            // Constraint checking is switched off before loading, so rows loaded here without
            // their related rows are accepted.
            baseWS.plds.EnforceConstraints = false;
            baseWS.loadAllPlans((year != "" ? "(УчебныйГод = '" + year + "') AND " : "") + "КодГрафика is not null" +
                (addQuery != "" ? " AND (" + addQuery + ")" : ""));
            PlanObjects = new Dictionary<string, ucPlanObjects>();
            splitMain.Panel1.Controls.Clear();
            splitMain.Panel2.Controls.Clear();
            tsLabel.Text = "";

            string planList = "";
            foreach (SOLBEFEN.dsSOLBEFEN.ПланыRow p in baseWS.plds.Планы)
                planList += (planList != "" ? ", " : "") + p.Код.ToString();
            // With no matching plans, the views stay empty and the status label stays blank.
            if (planList == "")
                return;
            // Repeats the discipline match of addQuery, limited to the loaded plan codes, e.g.
            // plans 5 and 9 give КодПлана IN (5, 9).
            string sql = " Where КодПлана IN (" + planList + ") AND (КодДисциплины = " + disc.Код.ToString() + " OR " +
                "Дисциплина = '" + disc.Дисциплина.Replace("'", "''") + "')";
            SqlDataAdapter da = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(baseWS.plds.ПланыСтроки) + sql, SOLBEFEN.Global.cnn);
            da.Fill(baseWS.plds.ПланыСтроки);
            // Hours and lock records are loaded only for the discipline rows picked by the same
            // condition.
            string hoursQuery = "Select * From ПланыНовыеЧасы Where КодОбъекта IN (Select Код From ПланыСтроки" + sql + ")";
            SqlDataAdapter da2 = new SqlDataAdapter(hoursQuery, SOLBEFEN.Global.cnn);
            da2.Fill(baseWS.plds.ПланыНовыеЧасы);
            // This reuses the hours query text for the lock table by swapping the table name and
            // the key column name. Any change to hoursQuery must keep both of those names literally
            // present, or this query will break.
            SqlDataAdapter da3 = new SqlDataAdapter(hoursQuery.Replace("ПланыНовыеЧасы", "ПланыСтрокиЗапрет").Replace("КодОбъекта", "КодСтроки"), SOLBEFEN.Global.cnn);
            da3.Fill(baseWS.plds.ПланыСтрокиЗапрет);

            string t;
            ucPlanObjects uc = null;
            foreach (SOLBEFEN.dsSOLBEFEN.ПланыRow p in baseWS.plds.Планы)
            {
                // Plans with equal course count, semesters per course and session count share one
                // key; e.g. 4, 2 and 2 give one view for all such plans, created by the first plan
                // with that key.
                t = "(ЧислоКурсов = " + p.ЧислоКурсов.ToString() + " AND СеместровНаКурсе = " + p.СеместровНаКурсе.ToString() +
                    " AND ЧислоСессий = " + p.ЧислоСессий.ToString() + ")";
                if (!PlanObjects.ContainsKey(t))
                {
                    uc = new ucPlanObjects();
                    uc.Init(baseWS, "(" + filter_string + ") AND " + t);
                    // The view calls back into SetLock with its own object list when it asks to
                    // edit locks.
                    uc.LockEdit = SetLock;
                    PlanObjects.Add(t, uc);
                }
            }
            splitMain.Visible = false;
            SplitContainer c = splitMain;
            // Each view goes into Panel1 of the current container, and the returned container
            // takes the next view, forming a chain; each splitter gets an equal share, e.g. height
            // 600 with 3 groups gives 200.
            foreach (ucPlanObjects o in PlanObjects?.Values)
            {
                c = SetView(o, c);
                if (o != null && o.Parent != null && o.Parent.Parent != null && o.Parent.Parent.GetType() == typeof(SplitContainer))
                    (o.Parent.Parent as SplitContainer).SplitterDistance = splitMain.Height / PlanObjects.Count;
            }
            // The last container holds nothing in Panel2, so that half is collapsed.
            c.Panel2Collapsed = true;
            splitMain.Visible = true;
            tsLabel.Text = "Отображено: " + Count.ToString();
        }

        /// <summary>
        /// If Panel1 of sc is empty, the view goes there. Otherwise a new horizontal container is
        /// nested in sc.Panel2, that panel is opened, and the view goes into the new container.
        /// Returns the container that now holds the view.
        /// </summary>
        private SplitContainer SetView(ucPlanObjects o, SplitContainer sc)
        {
            SplitContainer s = sc;
            if (sc.Panel1.Controls.Count > 0)
            {
                s = new SplitContainer();
                s.Orientation = Orientation.Horizontal;
                s.Dock = DockStyle.Fill;
                sc.Panel2Collapsed = false;
                sc.Panel2.Controls.Add(s);
            }
            o.Dock = DockStyle.Fill;
            s.Panel1.Controls.Add(o);

            return s;
        }

        /// <summary>
        /// Reapplies the combined filter to each existing view without reloading data, then
        /// refreshes the shown count.
        /// </summary>
        private void SetFilter()
        {
            if (PlanObjects != null)
            {
                ucPlanObjects p = null;
                foreach (string s in PlanObjects.Keys)
                {
                    p = PlanObjects[s];
                    Control c = p.Parent;
                    if (p != null)
                        p.SetFilter("(" + filter_string + ") AND " + s);
                }
                tsLabel.Text = "Отображено: " + Count.ToString(); 
            }
        }

        /// <summary>
        /// Callback from the filter panel: rebuilds filter_string from its parameters, then either
        /// reloads or only refilters.
        /// </summary>
        private void FilterStringChange(FilterParam fparam)
        {
            Cursor cur = this.Cursor;
            this.Cursor = Cursors.WaitCursor;
            filter_string = "";
            bool reload_plans = false;
            // A year change or an update request needs new data from the database; other changes
            // only refilter the existing views.
            if (fparam.update || year != fparam.year)
            {
                year = fparam.year;
                reload_plans = true;
            }
            if (fparam.year != "")
                filter_string = "[УчебныйГод]='" + fparam.year + "'";
            if (fparam.edu_form != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодФормыОбучения] IN (" + fparam.edu_form + ")";
            if (fparam.edu_level != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодУровняОбразования] IN (" + fparam.edu_level + ")";
            // indiv 0 adds nothing, 2 keeps plans where Индивидуальный is 1, and any other
            // positive value excludes them.
            if (fparam.indiv > 0)
                filter_string += (filter_string == "" ? "" : " and ") + "[Индивидуальный]" + ((fparam.indiv == 2) ? " = 1" : " <> 1");
            // This clause is always added, so filter_string is never empty after this method; e.g.
            // edu_form "1,2" with nothing else gives [КодФормыОбучения] IN (1,2) and
            // ISNULL([Дистанционное], 0)=0.
            filter_string += (filter_string == "" ? "" : " and ") + "ISNULL([Дистанционное], 0)=" + (fparam.dist ? "1" : "0");
            if (fparam.podr != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодПодразделения] IN (" + fparam.podr + ")";
            if (fparam.facult != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодФакультета] IN (" + fparam.facult + ")";
            if (fparam.kaf != "")
                filter_string += (filter_string == "" ? "" : " and ") + "[КодПрофКафедры] IN (" + fparam.kaf + ")";
            if (fparam.status != "")
                filter_string += (filter_string == "" ? "" : " and ") + "ISNULL([СтатусВНагрузке], 0) IN (" + fparam.status + ")";
            // Pending lock changes are offered for saving first, because LoadPlans clears the
            // dataset.
            if (reload_plans)
            {
                Save(true);
                LoadPlans();
            }
            else
                SetFilter();
            this.Cursor = cur;
        }

        private void tsbSetLock_Click(object sender, EventArgs e)
        {
            SetLock(null);
        }

        /// <summary>
        /// When called with null, collects the marked objects of all views. With exactly one
        /// object, that object's current lock codes are preset in the dialog; otherwise the dialog
        /// starts from its own state.
        /// </summary>
        private void SetLock(List<int> Objects)
        {
            dlgLockEdit dlg = new dlgLockEdit();
            if (Objects == null)
            {
                Objects = new List<int>();
                foreach (string t in PlanObjects.Keys)
                {
                    ucPlanObjects uc = PlanObjects[t];
                    Objects.AddRange(uc.GetSelectedObj());
                }
            }
                    
            DataRow[] rows = null;
            if (baseWS != null && Objects != null && Objects.Count == 1)
            {
                rows = baseWS.plds.ПланыСтрокиЗапрет.Select("КодСтроки = " + Objects[0].ToString());
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиЗапретRow r in rows)
                    if (!r.IsКодЗапретаNull())
                        dlg.SetLock(r.КодЗапрета);
            }
            // Nothing changes unless the dialog returns OK.
            if (Objects != null && dlg.ShowDialog() == DialogResult.OK)
                SetLock(Objects, dlg.LockParam());
        }

        /// <summary>
        /// A lock mapped to false removes its rows for each object; a lock mapped to true adds a
        /// row only when none exists, so repeating the action creates no duplicates. Changes stay
        /// in the dataset until Save.
        /// </summary>
        private void SetLock(List<int> Objects, Dictionary<int, bool> LockParam)
        {
            DataRow[] rows = null;
            SOLBEFEN.dsSOLBEFEN.ПланыСтрокиЗапретRow nr = null;
            if (baseWS != null)
            {
                foreach (int i in Objects)
                {
                    foreach (int c in LockParam.Keys)
                    {
                        rows = baseWS.plds.ПланыСтрокиЗапрет.Select("КодСтроки = " + i.ToString() + " AND КодЗапрета = " + c.ToString());
                        if (!LockParam[c])
                        {
                            //- удаляем условие
                            foreach (DataRow r in rows)
                                r.Delete();
                        }
                        else if (rows.Length == 0)
                        {
                            //- добавляем условие
                            nr = baseWS.plds.ПланыСтрокиЗапрет.NewПланыСтрокиЗапретRow();
                            nr.КодСтроки = i;
                            nr.КодЗапрета = c;
                            baseWS.plds.ПланыСтрокиЗапрет.AddПланыСтрокиЗапретRow(nr);
                        }
                    }
                }
                // The views are refreshed so their lock display follows the edited table.
                foreach(string t in PlanObjects.Keys)
                    PlanObjects[t]?.UpdateLockInfo();
            }
        }

        private void tsbSave_Click(object sender, EventArgs e)
        {
            Save(false);
        }

        /// <summary>
        /// With mess true the user is asked first, and answering No discards every pending change
        /// in the dataset. With mess false the save happens without asking. Only ПланыСтрокиЗапрет
        /// is written, and a failure shows the error text instead of throwing.
        /// </summary>
        private void Save(bool mess = true)
        {
            if (baseWS != null && baseWS.plds.HasChanges())
            {
                if (!mess || MessageBox.Show("Имеются несохраненные изменения, хотите сохранить их сейчас? Иначе все изменения будут потеряны!",
                        "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    {
                    try
                    {
                        SOLBEFEN.Global.Save(baseWS.plds.ПланыСтрокиЗапрет, null, null, false);
                        MessageBox.Show("Данные сохранены", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    catch (Exception ex)
                    {
                        MessageBox.Show("Не удалось сохранить данные! Ошибка:\r\n" + ex.Message, "Внимание!",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
                else
                    baseWS.plds.RejectChanges();
            }
        }

        /// <summary>
        /// Sum of the counts reported by each view; it is shown in the status label.
        /// </summary>
        private int Count
        {
            get
            {
                int c = 0;
                foreach (string t in PlanObjects.Keys)
                    c += PlanObjects[t].Count;
                return c;
            }
        }

        private void tsbSelectAll_Click(object sender, EventArgs e)
        {
            foreach (string t in PlanObjects.Keys)
                PlanObjects[t]?.SelectAll();
        }

        private void tsbUnselectAll_Click(object sender, EventArgs e)
        {
            foreach (string t in PlanObjects.Keys)
                PlanObjects[t]?.UnSelectAll();
        }

        /// <summary>
        /// Marking and unmarking the selection act only on the view that has focus.
        /// </summary>
        private void tsbSelectSel_Click(object sender, EventArgs e)
        {
            foreach (string t in PlanObjects.Keys)
                if (PlanObjects[t].IsFocused)
                    PlanObjects[t]?.SelectSel();
        }

        private void tsbUnselectSel_Click(object sender, EventArgs e)
        {
            foreach (string t in PlanObjects.Keys)
                if (PlanObjects[t].IsFocused)
                    PlanObjects[t]?.UnSelectSel();
        }

        /// <summary>
        /// Closing offers to save pending changes; the close itself is never cancelled here.
        /// </summary>
        private void dlgDiscLock_FormClosing(object sender, FormClosingEventArgs e)
        {
            Save(true);
        }
    }
}
