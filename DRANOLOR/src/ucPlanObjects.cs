using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Linq;
using SOLBEFEN;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.BandedGrid;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DRANOLOR
{

    /// <summary>
    /// Panel that shows the subjects of the plans selected by a filter in a banded grid. Columns
    /// for each course, semester and session are built at run time, and lock flags are written
    /// straight into ПланыСтрокиЗапрет.
    /// </summary>
    public class ucPlanObjects : UserControl
    {
        /// <summary>
        /// Raised with a one-item list of ObjID when a cell whose field is "Lock" is
        /// double-clicked.
        /// </summary>
        public LockEditHandle LockEdit;
        /// <summary>
        /// Receives ObjID values of plan rows; the double-click handler below passes a list holding
        /// exactly one.
        /// </summary>
        public delegate void LockEditHandle(List<int> objects);

        /// <summary>
        /// Backing table of the grid. Its columns are added by Init and AddChildColumnInModGrid and
        /// survive every rebuild, while FillData clears only its rows. Rows are written by field
        /// name, so a name written in FillData with no matching column here throws.
        /// </summary>
        private DataTable maindt = new DataTable();

        /// <summary>
        /// Workspace that supplies the dataset plds and the current plan row PRow. FillData,
        /// RunDesignerBandColumns, UpdateLockInfo, SetLock and the lock handler check it for null
        /// before use.
        /// </summary>
        private clsWorkSpace baseWS;

        /// <summary>
        /// Plans selected by Init's filter, sorted by Код. SetFilter replaces its RowFilter, and
        /// IsValidPlan searches it by that sort key. It stays null until Init runs with a
        /// workspace.
        /// </summary>
        private DataView dv;

        private RepositoryItemLookUpEdit LookUpEditBlock = new RepositoryItemLookUpEdit();

        private RepositoryItemLookUpEdit LookUpEditKaf = new RepositoryItemLookUpEdit();

        /// <summary>
        /// Editor of the "Kaf" column: stores the department Код and shows its Номер, with Название
        /// beside it in the dropdown.
        /// </summary>
        private RepositoryItemLookUpEdit LookUpEditKafNum = new RepositoryItemLookUpEdit();

        /// <summary>
        /// Editor of the "Cmpt" column, wrapping text and growing the row height instead of
        /// scrolling.
        /// </summary>
        private RepositoryItemMemoEdit memo = new RepositoryItemMemoEdit();

        private RepositoryItemMemoEdit memo2 = new RepositoryItemMemoEdit();

        /// <summary>
        /// Shared check editor of "Sel", "IsSelect" and every lock column, set up in
        /// InitRepositoryEdit with "+" and "-" as its display values.
        /// </summary>
        private RepositoryItemCheckEdit chkSelect = new RepositoryItemCheckEdit();

        /// <summary>
        /// Written by RunDesignerBandColumns and public for callers; no method in this class reads
        /// it.
        /// </summary>
        public int CCmpt;

        /// <summary>
        /// Default width of every generated column, also used for the z.e. columns of semester
        /// bands and for a semester band when a course has only one semester.
        /// </summary>
        public int ClContrWidth = 35;

        /// <summary>
        /// Width of the "ZETFact" and "HPlanItogo" columns.
        /// </summary>
        public int ClColWidth = 40;

        /// <summary>
        /// Courses, semesters per course and sessions per course of the first plan in dv, set by
        /// Init and zero until then. They size the run-time bands and turn a course and semester or
        /// session pair into the global number used in column names.
        /// </summary>
        private int countC;

        private int countI;

        /// <summary>
        /// A positive countS switches both the Info text and FillData's placement of hours from
        /// semester columns to session columns.
        /// </summary>
        private int countS;

        /// <summary>
        /// When true, the "Plan" column is hidden and "Name" is shown; when false, the reverse.
        /// </summary>
        private bool OnePlan;

        /// <summary>
        /// Designer container; it owns ImageList1 and is disposed in Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components;
        internal DevExpress.XtraGrid.GridControl gcInfo;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvInfo;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn13;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn29;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn63;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn66;
        internal System.Windows.Forms.ImageList ImageList1;
        private System.Windows.Forms.Label lblInfo;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand7;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand grCheckBand;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand grIndexBand;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clName;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit1;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand grControlBand;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand GridBand28;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand grZETBand;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridHoursBand;

        /// <summary>
        /// The grid layout is not built here; it is built on Load, which needs Init to have run
        /// first.
        /// </summary>
        public ucPlanObjects()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Must be called before the control loads, because FillData and RunDesignerBandColumns
        /// read baseWS and the counts set here. Call it once per instance: a second call adds
        /// "PlanID" and "ObjID" to maindt again, and DataColumnCollection throws on a duplicate
        /// name.
        /// </summary>
        public void Init(clsWorkSpace ws, string filter, bool one_plan = false)
        {
            // The grid stays hidden until FillData finds plan rows to show, so an empty control
            // shows only the info label.
            gcInfo.Visible = false;
            baseWS = ws;
            OnePlan = one_plan;
            // With a null workspace nothing else is set up: dv stays null and FillData later
            // returns at once.
            if (baseWS != null)
            {
                // The view is sorted by "Код", so IsValidPlan can use dv.Find with a plan id as
                // the sort key.
                dv = new DataView(baseWS.plds.Планы, filter, "Код", DataViewRowState.CurrentRows);
                // With no matching plans, countC, countI and countS stay 0, so no course, semester
                // or session bands are built.
                if (dv.Count > 0)
                {
                    // The grid layout comes from the first plan in "Код" order. Every other plan
                    // shown is laid out with the same number of courses, semesters and sessions.
                    countC = (dv[0].Row as dsSOLBEFEN.ПланыRow).ЧислоКурсов;
                    countI = (dv[0].Row as dsSOLBEFEN.ПланыRow).СеместровНаКурсе;
                    countS = (dv[0].Row as dsSOLBEFEN.ПланыRow).ЧислоСессий;
                }

                // These two key columns are added here and not through AddChildColumnInModGrid, so
                // they never get a grid column and stay hidden.
                maindt.Columns.Add("PlanID", typeof(int));
                maindt.Columns.Add("ObjID", typeof(int));
                // Info reads countS and countI, so the label is set only after they are filled.
                lblInfo.Text = Info;
            }
        }

        /// <summary>
        /// Narrows the plan view and turns the remaining plan codes into a grid filter. For
        /// example, plans 3 and 8 give "PlanID = 3 OR PlanID = 8". Returns the number of plans that
        /// match, not the number of grid rows.
        /// </summary>
        public int SetFilter(string filter)
        {
            // Setting RowFilter replaces the filter given to Init rather than adding to it; the
            // Код sort order is kept.
            dv.RowFilter = filter;
            var s = "";
            foreach (DataRowView r in dv)
            {
                // Codes come from dv in Код order, so the OR terms list plan codes ascending.
                s += (s != "" ? " OR " : "") + "PlanID = " + r.Row["Код"].ToString();
            }
            // When no plan matches, "PlanID is null" hides every row, because each row is given a
            // PlanID in FillData.
            gvInfo.ActiveFilterString = s == "" ? "PlanID is null" : s;
            return dv.Count;
        }

        /// <summary>
        /// FillData runs only from this Load handler, so the grid is built once per load of the
        /// control.
        /// </summary>
        private void ucObjInPlan_Load(object sender, EventArgs e)
        {
            FillData();
        }

        /// <summary>
        /// Removes the bands built at run time, leaving the bands from the designer in place. The
        /// loop limits come from baseWS.PRow, while the bands were built from countC, countI and
        /// countS, which come from the first plan in dv.
        /// </summary>
        private void ClearMainGrid()
        {
            // Each run-time band is emptied and then removed; a band that does not exist is
            // skipped, so a call before the first build changes nothing here.
            if (gvInfo.Bands["FKBand"] != null)
            {
                gvInfo.Bands["FKBand"].Columns.Clear();
                gvInfo.Bands.Remove(gvInfo.Bands["FKBand"]);
            }
            for (int cc = 1; cc <= baseWS.PRow.ЧислоКурсов; cc++)
            {
                if (gvInfo.Bands["grCourseBand" + cc] != null)
                {
                    for (int ii = 1; ii <= baseWS.PRow.СеместровНаКурсе; ii++)
                    {
                        // Semester and session child bands share their names across courses, so
                        // they are looked up under each course band and not in gvInfo.Bands.
                        if (gvInfo.Bands["grCourseBand" + cc].Children["grImBand" + ii] != null)
                        {
                            gvInfo.Bands["grCourseBand" + cc].Children["grImBand" + ii].Columns.Clear();
                            gvInfo.Bands["grCourseBand" + cc].Children.Remove(gvInfo.Bands["grCourseBand" + cc].Children["grImBand" + ii]);
                        }
                    }
                    for (int ss = 1; ss <= baseWS.PRow.ЧислоСессий; ss++)
                    {
                        if (gvInfo.Bands["grCourseBand" + cc].Children["grSesBand" + ss] != null)
                        {
                            gvInfo.Bands["grCourseBand" + cc].Children["grSesBand" + ss].Columns.Clear();
                            gvInfo.Bands["grCourseBand" + cc].Children.Remove(gvInfo.Bands["grCourseBand" + cc].Children["grSesBand" + ss]);
                        }
                    }
                    gvInfo.Bands["grCourseBand" + cc].Columns.Clear();
                    gvInfo.Bands.Remove(gvInfo.Bands["grCourseBand" + cc]);
                }

                if (gvInfo.Bands["grZETBand" + cc] != null)
                {
                    gvInfo.Bands["grZETBand" + cc].Columns.Clear();
                    gvInfo.Bands.Remove(gvInfo.Bands["grZETBand" + cc]);
                }
            }

            if (gvInfo.Bands["KafBand"] != null)
            {
                gvInfo.Bands["KafBand"].Columns.Clear();
                gvInfo.Bands.Remove(gvInfo.Bands["KafBand"]);
            }
            if (gvInfo.Bands["CmptBand"] != null)
            {
                gvInfo.Bands["CmptBand"].Columns.Clear();
                gvInfo.Bands.Remove(gvInfo.Bands["CmptBand"]);
            }

            // Clears every column, including the ones the designer put in bands.
            // RunDesignerBandColumns then adds them again.
            gvInfo.Columns.Clear();
        }

        /// <summary>
        /// For example, countS = 3 gives the session text ending in 3, while countS = 0 and countI
        /// = 2 gives the semester text ending in 2.
        /// </summary>
        private string Info
        {
            // A nonzero session count means the plan is scheduled by sessions. Otherwise it is
            // scheduled by semesters.
            get { return "Планирование по " + (countS > 0 ? "сессиям, число сессий на курсе: " + countS.ToString() : "семестрам, число семестров на курсе: " + countI.ToString()); }
        }

        /// <summary>
        /// Rebuilds every band and column for the current plan layout, then sets which cells can be
        /// edited. isSummary only decides whether a group summary field name is passed for the
        /// count columns.
        /// </summary>
        private void RunDesignerBandColumns(bool isSummary = false)
        {
            bool isNeedHidden;
            clsWorkSpace ws = baseWS;
            // Without a workspace or a current plan row nothing is rebuilt, and the grid keeps
            // whatever bands and columns it already had.
            if (ws == null)
            {
                return;
            }
            if (ws.PRow == null)
            {
                return;
            }
            // Bands and columns must be removed first; otherwise names such as "FKBand" or
            // "grCourseBand1" would occur twice.
            ClearMainGrid();
            // ghBand and gBand are reused below for each new semester, session, department and
            // competence band; gFBand becomes the "ФК" band that holds one column per control
            // form.
            GridBand ghBand = new GridBand();
            GridBand gBand = new GridBand();
            GridBand gFBand = new GridBand();
            GridBandCollection bands = gvInfo.Bands;
            gFBand.Name = "FKBand";
            // The band is named before it is added, since ClearMainGrid finds it again by that
            // name on the next rebuild.
            bands.Add(gFBand);
            gFBand.Caption = "ФК";
            gFBand.ToolTip = "Формы контроля";
            gFBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            gFBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            gFBand.RowCount = 2;
            IEnumerable<GridColumn> gCols;
            // isNeedHidden is false only for education level codes 7, 10 and 11. It is used to
            // decide whether CmptBand is shown.
            isNeedHidden = baseWS.PRow.КодУровняОбразования != 7 && baseWS.PRow.КодУровняОбразования != 11 && baseWS.PRow.КодУровняОбразования != 10;
            // "Sel" is the user's mark column. ImageIndex 1 takes the second image of ImageList1,
            // which the designer assigns to gvInfo.Images.
            AddChildColumnInModGrid(gvInfo, bands["grCheckBand"], "Sel", "Sel", "v", null, true);
            gvInfo.Columns["Sel"].ImageIndex = 1;
            gvInfo.Columns["Sel"].ToolTip = "Отметить/снять отметку";
            gvInfo.Columns["Sel"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            gvInfo.Columns["Sel"].MinWidth = 35;
            gvInfo.Columns["Sel"].Width = 35;
            gvInfo.Columns["Sel"].ColumnEdit = chkSelect;
            gvInfo.Columns["Sel"].AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gvInfo.Columns["Sel"].OptionsColumn.ShowCaption = false;
            // Shown only when several plans can appear, so each row names its plan.
            AddChildColumnInModGrid(gvInfo, bands["grCheckBand"], "Plan", "Plan", "План", null, !OnePlan);
            gvInfo.Columns["Plan"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["Plan"].MinWidth = 100;
            gvInfo.Columns["Plan"].Width = 250;
            gvInfo.Columns["Plan"].AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gvInfo.Columns["Plan"].ToolTip = Info;
            bands["grCheckBand"].Caption = "Установка запретов редактирования";
            bands["grCheckBand"].AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            // Lock columns are named "Lock_" plus the numeric LockType value, so FillLock writes
            // to the same name and gvInfo_CellValueChanging parses the code back out; "LockAll"
            // carries no number.
            AddLockCl("LockAll", "Все", "Запретить редактировать все элементы");
            AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.PlanData).ToString(), "Общ. х-ки", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.PlanData));
            AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.ZetHour).ToString(), "з.е. и часы", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.ZetHour));
            AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.Control).ToString(), "ФК", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.Control));
            AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.Cmptse).ToString(), "Комп", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.Cmptse));
            AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.Block).ToString(), "Блок/ часть", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.Block));
            AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.Kaf).ToString(), "Каф", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.Kaf));
            // The Watching lock column exists only when Global.GetIndividualNumber() returns
            // "5216". FillLock and gvInfo_CellValueChanging test the same value.
            if (Global.GetIndividualNumber() == "5216")
            {
                AddLockCl("Lock_" + ((int)SOLBEFEN.Global.LockType.Watching).ToString(), "е.т.", SOLBEFEN.Global.GetLockTypeName(SOLBEFEN.Global.LockType.Watching));
            }
            // "Index" and "Name" are filled from the plan row's ДисциплинаКод and Дисциплина in
            // FillData.
            AddChildColumnInModGrid(gvInfo, bands["grIndexBand"], "Index", "Index", "Индекс", null, true);
            gvInfo.Columns["Index"].AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gvInfo.Columns["Index"].OptionsColumn.AllowEdit = false;
            gvInfo.Columns["Index"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["Index"].MinWidth = 60;
            gvInfo.Columns["Index"].Width = 60;
            AddChildColumnInModGrid(gvInfo, bands["grIndexBand"], "Name", "Name", "Наименование", null, OnePlan);
            gvInfo.Columns["Name"].AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gvInfo.Columns["Name"].OptionsColumn.ReadOnly = false;
            gvInfo.Columns["Name"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["Name"].MinWidth = 300;
            gvInfo.Columns["Name"].Width = 300;
            // "IsSelect" mirrors СчитатьВПлане of the plan row.
            AddChildColumnInModGrid(gvInfo, bands["grIndexBand"], "IsSelect", "IsSelect", "*", null, true);
            gvInfo.Columns["IsSelect"].MinWidth = 35;
            gvInfo.Columns["IsSelect"].Width = 35;
            gvInfo.Columns["IsSelect"].ColumnEdit = chkSelect;
            gvInfo.Columns["IsSelect"].ToolTip = "Считать в плане";
            _ = gvInfo.Columns["Index"].VisibleIndex;
            // Classroom work types: codes 101 to 998 that have Аудиторный = 1. Each one gets a
            // column in every semester and session band.
            DataRow[] foundRows = ws.plds.СправочникВидыРабот.Select("(Код > 100 AND Код < 999) AND Аудиторный = 1");
            // Control forms are the work types with КодТипРабот 7. Each one gets a single column
            // under "ФК", holding a string of semester numbers.
            foreach (dsSOLBEFEN.СправочникВидыРаботRow r in ws.plds.СправочникВидыРабот.Select("КодТипРабот = " + "7", "Код ASC"))
            {
                string strColName = "[" + r.Аббревиатура + "]";
                // With no semester number in its name, one column per control form holds every
                // semester; FillData appends the semester numbers into it as text. The Tag keeps
                // the work type Код, and the column stays hidden until a positive count is found.
                AddChildColumnInModGrid(gvInfo, gFBand, strColName, strColName, r.Аббревиатура, isSummary ? strColName : null, false);
                gvInfo.Columns[strColName].Tag = r.Код;
                gvInfo.Columns[strColName].Visible = false;
            }
            // The designer bands grZETBand and gridHoursBand are not removed by ClearMainGrid,
            // which clears only their columns, so fresh columns are added to them here.
            AddChildColumnInModGrid(gvInfo, bands["grZETBand"], "ZETFact", "ZETFact", "Факт", isSummary ? "ZETFact" : null, true);
            gvInfo.Columns["ZETFact"].Width = ClColWidth;
            GridBand bND = bands["grZETBand"];
            bND.Columns["ZETFact"].OptionsColumn.AllowEdit = false;
            bND.Columns["ZETFact"].AppearanceCell.Options.UseTextOptions = true;
            bND.Columns["ZETFact"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            bND.Columns["ZETFact"].Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            // If the band "grBandHinZET" is not in the view, the indexer returns null, and
            // AddChildColumnInModGrid then adds the column to the view with no band.
            AddChildColumnInModGrid(gvInfo, bands["grBandHinZET"], "grHinZETCol", "HinZET", "Часов в з.е.");
            AddChildColumnInModGrid(gvInfo, bands["gridHoursBand"], "HPlanItogo", "HPlanItogo", "По плану", isSummary ? "HPlanItogo" : null);
            gvInfo.Columns["HPlanItogo"].Width = ClColWidth;
            GridBand bC;
            // No course bands are built when countC is 0, that is when Init found no matching
            // plan.
            for (int c = 1; c <= countC; c++)
            {
                bC = new GridBand();
                bC.Name = "grCourseBand" + c.ToString();
                bC.Caption = "Курс " + c.ToString();
                bC.AppearanceHeader.Options.UseFont = true;
                bC.AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
                bands.Add(bC);
                bool is_red = false;
                for (int i = 1; i <= countI; i++)
                {
                    ghBand = new GridBand();
                    ghBand.Name = "grImBand" + i.ToString();
                    // Semesters are numbered across the whole plan, not per course. For example,
                    // with 2 semesters per course, course 2, semester 1 is semester 3.
                    ghBand.Caption = countI == 1 ? "-" : "Сем." + SOLBEFEN.Global.GetStrImestrNum((c - 1) * countI + i);
                    ghBand.AppearanceHeader.Options.UseFont = true;
                    ghBand.AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
                    if (countI == 1)
                    {
                        // With one semester per course the band is only as wide as a single
                        // column.
                        ghBand.Width = ClContrWidth;
                    }
                    bC.Children.Add(ghBand);
                    // Column names must match the keys FillData builds: "ZET" + global semester,
                    // "[abbr" + global semester + "]", and "[abbr_S" + global session + "]".
                    // Changing one without the other makes the row assignment throw.
                    string strColName = "ZET" + Convert.ToString((c - 1) * countI + i);
                    // The caption gains "на курсе" only when КодФормыОбучения is 2, the layout has
                    // sessions and there is one semester per course; the non-short-circuit &
                    // evaluates all three tests.
                    AddChildColumnInModGrid(gvInfo, ghBand, strColName, strColName, "з.е." + (baseWS.PRow.КодФормыОбучения == 2 & countS > 0 & countI == 1 ? "  на курсе" : ""), isSummary ? strColName : null);
                    // The Tag marks a z.e. column, while work type columns carry their work type
                    // Код instead.
                    gvInfo.Columns[strColName].Tag = SOLBEFEN.Global.ViewWorks.vwZET;
                    gvInfo.Columns[strColName].Width = ClContrWidth;
                    gvInfo.Columns[strColName].Visible = false;
                    foreach (dsSOLBEFEN.СправочникВидыРаботRow r in foundRows)
                    {
                        // Classroom work type columns that appear in ВыбранныеВидыРабот start out
                        // visible. FillData later sets visibility again from the hours it finds.
                        is_red = ws.plds.ВыбранныеВидыРабот.Select("КодВидаРабот = " + r.Код).Length > 0;
                        // For example, abbreviation "X" in course 2, semester 1 with 2 semesters
                        // per course gives "[X3]".
                        strColName = "[" + r.Аббревиатура + ((c - 1) * countI + i).ToString() + "]";
                        AddChildColumnInModGrid(gvInfo, ghBand, strColName, strColName, r.Аббревиатура, isSummary ? strColName : null, is_red);
                        gvInfo.Columns[strColName].Tag = r.Код;
                        gvInfo.Columns[strColName].Visible = false;
                    }
                }
                for (int s = 1; s <= countS; s++)
                {
                    ghBand = new GridBand();
                    GridBand gs = ghBand;
                    gs.Name = "grSesBand" + s.ToString();
                    // A session band is named after the first Заезды row for that course and
                    // session that has a non-empty Название. With no such row it falls back to
                    // "Сессия N".
                    dsSOLBEFEN.ЗаездыRow[] fr = (dsSOLBEFEN.ЗаездыRow[])ws.plds.Заезды.Select("IsNull(Курс,0)=" + c.ToString() + " and IsNull(Сессия,0)=" + s.ToString() + " and Название<>'' and not Название is null");
                    if (fr.Length == 0)
                    {
                        gs.Caption = "Сессия " + s.ToString();
                    }
                    else
                    {
                        gs.Caption = fr[0].Название;
                    }
                    gs.AppearanceHeader.Options.UseFont = true;
                    gs.AppearanceHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
                    bC.Children.Add(ghBand);
                    // Sessions use the same global numbering as semesters. For example, with 3
                    // sessions per course, course 2, session 1 is session 4.
                    string strColName = "ZET_S" + Convert.ToString((c - 1) * countS + s);
                    AddChildColumnInModGrid(gvInfo, gs, strColName, strColName, "з.е.", isSummary ? strColName : null, false);
                    gvInfo.Columns[strColName].Tag = SOLBEFEN.Global.ViewWorks.vwZET;
                    gvInfo.Columns[strColName].Visible = false;
                    foreach (dsSOLBEFEN.СправочникВидыРаботRow r in foundRows)
                    {
                        is_red = ws.plds.ВыбранныеВидыРабот.Select("КодВидаРабот = " + r.Код).Length > 0;
                        // "_S" keeps session names apart from semester names of the same number,
                        // for example "[X_S4]" beside "[X4]".
                        strColName = "[" + r.Аббревиатура + "_S" + ((c - 1) * countS + s).ToString() + "]";
                        AddChildColumnInModGrid(gvInfo, gs, strColName, strColName, r.Аббревиатура, isSummary ? strColName : null, is_red);
                        gvInfo.Columns[strColName].Tag = r.Код;
                        gvInfo.Columns[strColName].Visible = false;
                    }
                }
            }

            // Department band: "Kaf" holds КодКафедры of the plan row and is shown through
            // LookUpEditKafNum.
            gBand = new GridBand();
            gBand.Name = "KafBand";
            gBand.Caption = "Каф.";
            gBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            gBand.MinWidth = 25;
            gBand.Width = 225;
            DevExpress.Utils.AppearanceObject gbAHeader = gBand.AppearanceHeader;
            gbAHeader.Options.UseFont = true;
            gbAHeader.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gbAHeader.Options.UseBackColor = true;
            gbAHeader.BackColor = Color.Gainsboro;
            bands.Add(gBand);
            AddChildColumnInModGrid(gvInfo, gBand, "Kaf", "Kaf", "Код", null, true);
            gvInfo.Columns["Kaf"].Width = 25;
            gvInfo.Columns["Kaf"].ColumnEdit = LookUpEditKafNum;
            // CmptBand holds the hidden competences column and the profile column.
            gBand = new GridBand();
            gBand.Name = "CmptBand";
            gBand.Caption = "-";
            gBand.MinWidth = 250;
            gBand.Width = 250;
            DevExpress.Utils.AppearanceObject gbAHeader1 = gBand.AppearanceHeader;
            gbAHeader1.Options.UseFont = true;
            gbAHeader1.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gbAHeader1.Options.UseBackColor = true;
            gbAHeader1.BackColor = Color.Gainsboro;
            bands.Add(gBand);
            // Cmpt is built here directly and not through AddChildColumnInModGrid, so maindt gets
            // no "Cmpt" field and FillData writes none.
            var col = new BandedGridColumn();
            col.Name = "Cmpt";
            col.FieldName = "Cmpt";
            col.Caption = "Компетенции";
            col.MinWidth = 400;
            col.Width = 400;
            col.ColumnEdit = memo;
            col.RealColumnEdit.AutoHeight = true;
            col.AppearanceCell.BackColor = Color.Gainsboro;
            DevExpress.Utils.AppearanceObject gbAHeader3 = col.AppearanceHeader;
            gbAHeader3.Options.UseFont = true;
            gbAHeader3.Font = new Font("Arial Narrow", 9F, FontStyle.Bold);
            gbAHeader3.Options.UseBackColor = true;
            gbAHeader3.BackColor = Color.Gainsboro;
            col.OptionsColumn.AllowEdit = false;
            col.Visible = false;
            gBand.Columns.Add(col);
            // The competences band is shown unless the education level is 7, 10 or 11 and ТипГОСа
            // is 3 or lower.
            gBand.Visible = isNeedHidden | !isNeedHidden & ws.PRow.ТипГОСа > 3;
            // "IDProfil" shows the ООП name FillData finds for the row or, failing that, for its
            // plan.
            AddChildColumnInModGrid(gvInfo, gBand, "IDProfil", "IDProfil", "Профиль", null);
            gvInfo.Columns["IDProfil"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["IDProfil"].MinWidth = 120;
            gvInfo.Columns["IDProfil"].Width = 120;
            gvInfo.Columns["IDProfil"].AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.Default;
            // CCmpt is set to the index of the last column added, here "IDProfil".
            CCmpt = gvInfo.Columns.Count - 1;
            bands = null;
            BandedGridView d = gvInfo;
            foreach (BandedGridColumn c in gvInfo.Columns)
            {
                c.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            }
            // Columns in grControlBand never merge equal adjacent cells, even though every other
            // column does.
            gCols = gvInfo.Bands["grControlBand"].Columns.Cast<GridColumn>();
            foreach (GridColumn c in gCols)
            {
                c.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            }

            // Headers and rows are locked in size: no band or column resizing and no focus
            // highlighting. RowHeight 16 replaces the designer's 18.
            d.OptionsView.AllowHtmlDrawHeaders = true;
            d.Appearance.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            d.OptionsCustomization.AllowBandResizing = false;
            d.OptionsCustomization.AllowColumnResizing = false;
            d.OptionsSelection.EnableAppearanceFocusedCell = false;
            d.OptionsSelection.EnableAppearanceFocusedRow = false;
            d.RowHeight = 16;
            d.FooterPanelHeight = 1;
            d = null;
            // The designer sets Editable to false; it is turned on here so that the per-column
            // AllowEdit below decides which cells can change.
            gvInfo.OptionsBehavior.Editable = true;

            // This runs last and overrides every earlier AllowEdit setting. Only "Sel" and the
            // "Lock…" columns can be edited; "IsSelect" and "Name" are read-only despite their
            // editors.
            foreach (GridColumn c in gvInfo.Columns)
            {
                c.OptionsColumn.AllowEdit = c.FieldName.StartsWith("Lock") || c.FieldName == "Sel";
            }
        }

        /// <summary>
        /// Adds one lock check column to grCheckBand. Because the name starts with "Lock",
        /// AddChildColumnInModGrid gives its maindt field a Boolean type.
        /// </summary>
        private void AddLockCl(string cl_name, string cl_caption, string cl_tt)
        {
            AddChildColumnInModGrid(gvInfo, gvInfo.Bands["grCheckBand"], cl_name, cl_name, cl_caption, null, true);
            gvInfo.Columns[cl_name].MinWidth = 38;
            gvInfo.Columns[cl_name].Width = 38;
            gvInfo.Columns[cl_name].ColumnEdit = chkSelect;
            gvInfo.Columns[cl_name].ToolTip = cl_tt;
        }

        /// <summary>
        /// Prepares the editors used by the generated columns and runs on every FillData before the
        /// columns are built. Both lookups take Кафедры rows keyed by Код, so a "Kaf" cell holding
        /// a department Код shows that department's Номер.
        /// </summary>
        private void InitRepositoryEdit()
        {
            memo.AutoHeight = true;
            memo.WordWrap = true;
            memo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            memo.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            memo.ScrollBars = ScrollBars.None;
            memo.AcceptsReturn = false;
            memo2.AutoHeight = true;
            memo2.WordWrap = true;
            memo2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            memo2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            memo2.ScrollBars = ScrollBars.None;
            memo2.AcceptsReturn = false;
            // ExportMode.Value exports the stored value of the check cells rather than their "+"
            // or "-" text.
            chkSelect.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.Value;
            chkSelect.DisplayValueChecked = "+";
            chkSelect.DisplayValueUnchecked = "-";
            DataView l_dv = null;
            LookUpEditKaf.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit;
            LookUpEditKaf.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            LookUpEditKaf.NullText = "";
            LookUpEditKaf.DataSource = null;
            LookUpEditKaf.DataSource = baseWS.plds.Кафедры;
            LookUpEditKaf.DisplayMember = "Название";
            LookUpEditKaf.ValueMember = "Код";
            LookUpEditKafNum.ShowHeader = false;
            LookUpEditKafNum.ShowFooter = false;
            LookUpEditKafNum.Columns.Add(new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Номер", 10));
            LookUpEditKafNum.Columns.Add(new DevExpress.XtraEditors.Controls.LookUpColumnInfo("Название"));
            LookUpEditKafNum.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup;
            LookUpEditKafNum.NullText = "";
            LookUpEditKafNum.DisplayMember = "Номер";
            LookUpEditKafNum.ValueMember = "Код";
            // LookUpEditKafNum gets its own DataView over Кафедры, separate from the table bound
            // to LookUpEditKaf.
            l_dv = new DataView(baseWS.plds.Кафедры);
            LookUpEditKafNum.DataSource = null;
            LookUpEditKafNum.DataSource = l_dv;
        }

        /// <summary>
        /// Creates one banded column with the shared header and cell look, makes sure maindt has
        /// its field, and attaches it to a band or to the view. vColName becomes the column Name
        /// and vColFieldName the bound field; only "grHinZETCol" and "HinZET" differ. vRowIndex
        /// places the column in a row of a multi-row band; every call here leaves it at 0.
        /// </summary>
        private void AddChildColumnInModGrid(
          DevExpress.XtraGrid.Views.BandedGrid.BandedGridView vGrid,
          GridBand vParentBand,
          string vColName,
          string vColFieldName,
          string vColCaption,
          string vGroupSummaryFieldName = null,
          bool vIsVisible = true,
          int vRowIndex = 0)
        {
            // maindt keeps its columns across rebuilds, because FillData clears only rows. A field
            // name is added once, so repeated calls to RunDesignerBandColumns add no duplicates.
            if (!maindt.Columns.Contains(vColFieldName))
            {
                // A column added with only a name is typed string, so hours, z.e. values and the
                // control-form semester strings are stored as text.
                maindt.Columns.Add(vColFieldName);
                // The selection and lock fields are typed Boolean, so the 0 and 1 written into
                // them become false and true. GetSelectedObj and FillLock cast these fields to
                // bool.
                if (vColFieldName == "IsSelect" || vColFieldName == "Sel" || vColFieldName.StartsWith("Lock"))
                {
                    // DataType can be changed here only because the column is new and holds no
                    // data yet.
                    maindt.Columns[vColFieldName].DataType = typeof(Boolean);
                }
            }
            BandedGridColumn i;
            DevExpress.Utils.AppearanceObject gc1AHeader;
            BandedGridColumn gBandedGridColumn = i = new BandedGridColumn();
            i.Name = vColName;
            i.FieldName = vColFieldName;
            // Every column starts at ClContrWidth; callers widen it afterwards where needed.
            i.MinWidth = ClContrWidth;
            i.Width = ClContrWidth;
            i.Caption = vColCaption;
            i.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            i.OptionsColumn.FixedWidth = true;
            i.AppearanceCell.BackColor = Color.LightYellow;
            i.AppearanceCell.Options.UseTextOptions = true;
            i.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            i.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            // vIsVisible gives the first visibility; several callers hide the column again right
            // after this returns.
            i.Visible = vIsVisible;
            i.RowIndex = vRowIndex;
            gc1AHeader = i.AppearanceHeader;
            gc1AHeader.Options.UseTextOptions = true;
            gc1AHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            gc1AHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            gc1AHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            gc1AHeader.Options.UseFont = true;
            gc1AHeader.Font = new Font("Arial Narrow", 9f);
            gc1AHeader.Options.UseBackColor = true;
            gc1AHeader.BackColor = Color.DarkGray;
            gc1AHeader.Options.UseBorderColor = true;
            gc1AHeader.BorderColor = Color.Black;
            // A null band puts the column straight into the view.
            if (vParentBand == null)
            {
                vGrid.Columns.Add(gBandedGridColumn);
                return;
            }
            vParentBand.Columns.Add(gBandedGridColumn);
        }

        /// <summary>
        /// Rebuilds the layout and refills maindt from ПланыСтроки in Порядок order. It does
        /// nothing when there is no workspace or plan, or when ПланыСтроки is empty.
        /// </summary>
        private void FillData()
        {
            if (baseWS == null || baseWS.PRow == null || baseWS.plds.ПланыСтроки.Count == 0)
            {
                return;
            }
            if (!gcInfo.Visible)
            {
                gcInfo.Visible = true;
            }
            // The cursor is saved here and restored once the grid is bound again.
            var  old_cursor = Cursor;
            Cursor = Cursors.WaitCursor;
            // Editors are set up before the columns that use them are built.
            InitRepositoryEdit();
            RunDesignerBandColumns();
            // Rows are cleared after the rebuild; columns stay, so fields added by earlier builds
            // remain in maindt.
            maindt.Clear();
            // The data source is detached during the fill and set again only after
            // BandsVisibility, so the grid binds once to the finished rows.
            gcInfo.DataSource = null;
            var colName = "";
            // i and j hold the course and the semester or session of the current ПланыНовыеЧасы
            // record; r counts units of Количество.
            int i = -1, j = -1, r;
            dsSOLBEFEN.ПланыRow planrow = null;
            // These are the same work type filters RunDesignerBandColumns uses, so the names built
            // from them follow its column names.
            DataRow[] audRows = baseWS.plds.СправочникВидыРабот.Select("(Код > 100 AND Код < 999) AND Аудиторный = 1");
            DataRow[] foundRows;
            foundRows = baseWS.plds.СправочникВидыРабот.Select("КодТипРабот = " + "7");
            // Rows go into maindt in Порядок order.
            foreach (dsSOLBEFEN.ПланыСтрокиRow r2 in baseWS.plds.ПланыСтроки.Select("", "Порядок ASC"))
            {
                if (r2 != null)
                {
                    if (!r2.IsКодПланаNull())
                    {
                        // When КодПлана is null, planrow still holds the plan of the previous row.
                        // The row is then listed under that plan.
                        planrow = PRow(r2.КодПлана);
                    }
                    // Only rows whose plan is in dv, the view set by Init and SetFilter, are
                    // listed.
                    if (planrow != null && IsValidPlan(planrow.Код))
                    {
                        DataRow row = maindt.NewRow();
                        // Every fill starts with all marks cleared, so marks from an earlier fill
                        // are not kept.
                        row["Sel"] = 0;
                        row["PlanID"] = planrow.Код;
                        row["ObjID"] = r2.Код;
                        if (!r2.IsКодООПNull())
                        {
                            // A row's own ООП takes precedence over the plan's. When neither is
                            // set, "IDProfil" stays empty.
                            row["IDProfil"] = baseWS.plds.ООП.FindByКод(r2.КодООП)?.Название;
                        }
                        else if (!planrow.IsКодООПNull())
                        {
                            row["IDProfil"] = baseWS.plds.ООП.FindByКод(planrow.КодООП)?.Название;
                        }
                        row["IsSelect"] = r2.СчитатьВПлане ? 1 : 0;
                        row["Index"] = r2.ДисциплинаКод;
                        row["Name"] = r2.Дисциплина;
                        FillLock(row);
                        // The plan caption has the form "[УчебныйГод] ИмяФайла"; for example, year
                        // Y and file F give "[Y] F".
                        row["Plan"] = "[" + planrow.УчебныйГод + "] " + planrow.ИмяФайла;
                        foreach (dsSOLBEFEN.СправочникВидыРаботRow r3 in foundRows)
                        {
                            // Only hour-type 1 records that have a semester and no session feed
                            // the control-form column. They come ordered by course and then
                            // semester, so the string lists semesters in rising order.
                            foreach (DataRow r4 in baseWS.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + r2.Код + 
                                " and КодВидаРаботы = " + r3.Код + " and КодТипаЧасов=" + "1" + 
                                " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC"))
                            {
                                colName = "[" + r3.Аббревиатура + "]";
                                i = Convert.ToInt32(r4["Курс"]);
                                j = Convert.ToInt32(r4["Семестр"]);
                                // The global semester number is appended once for each unit of
                                // Количество. For example, Количество 2 in semester 3 writes that
                                // number twice in a row.
                                for (r = 1; r <= (int)SOLBEFEN.Global.GetValueIsDBNull(r4["Количество"]); r++)
                                {
                                    // The cell starts as DBNull, whose ToString is empty, so the
                                    // first append begins the string.
                                    row[colName] = row[colName]?.ToString() + SOLBEFEN.Global.GetStrImestrNum((i - 1) * countI + j);
                                }
                                // A column is shown once any record has a positive count; a later
                                // record with a zero count does not hide it again.
                                if (SOLBEFEN.Global.GetValueIsDBNull(r4["Количество"]) > 0) gvInfo.Columns[colName].Visible = true;
                            }
                        }
                        // A null source value leaves its cell as DBNull.
                        if (!r2.IsЗЕТфактNull())
                        {
                            row["ZETFact"] = r2.ЗЕТфакт;
                        }
                        if (!r2.IsЧасовВЗЕТNull())
                        {
                            row["HinZET"] = r2.ЧасовВЗЕТ;
                        }
                        if (!r2.IsЧасовПоПлануNull())
                        {
                            row["HPlanItogo"] = r2.ЧасовПоПлану;
                        }
                        // Hours go to the session columns when the layout has sessions, and to the
                        // semester columns otherwise. Records of the other kind are not shown.
                        if (countS > 0)
                        {
                            foreach (dsSOLBEFEN.СправочникВидыРаботRow r5 in audRows)
                            {
                                foreach (DataRow r6 in baseWS.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + r2.Код + 
                                    " and КодВидаРаботы = " + r5.Код + " and КодТипаЧасов=" + "1" + 
                                    " and IsNull(Сессия,0)>0", "Курс ASC, Семестр ASC"))
                                {
                                    i = Convert.ToInt32(r6["Курс"]);
                                    j = Convert.ToInt32(r6["Сессия"]);
                                    colName = "[" + r5.Аббревиатура + "_S" + ((i - 1) * countS + j).ToString() + "]";
                                    // Records whose course or session lies outside the layout
                                    // taken from the first plan match no column and are skipped.
                                    if (gvInfo.Columns[colName] == null)
                                    {
                                        continue;
                                    }
                                    // The count is stored as text in the string column; a later
                                    // record for the same column overwrites it.
                                    row[colName] = r6["Количество"];
                                    if (SOLBEFEN.Global.GetValueIsDBNull(r6["Количество"]) > 0) gvInfo.Columns[colName].Visible = true;
                                }
                            }
                        }
                        else
                        {
                            foreach (dsSOLBEFEN.СправочникВидыРаботRow r7 in audRows)
                            {
                                foreach (DataRow r8 in baseWS.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + r2.Код + 
                                    " and КодВидаРаботы = " + r7.Код + " and КодТипаЧасов=" + "1" + 
                                    " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC"))
                                {
                                    i = Convert.ToInt32(r8["Курс"]);
                                    j = Convert.ToInt32(r8["Семестр"]);
                                    colName = "[" + r7.Аббревиатура + ((i - 1) * countI + j).ToString() + "]";
                                    if (gvInfo.Columns[colName] == null)
                                    {
                                        continue;
                                    }
                                    row[colName] = r8["Количество"];
                                    if (SOLBEFEN.Global.GetValueIsDBNull(r8["Количество"]) > 0) gvInfo.Columns[colName].Visible = true;
                                }
                            }
                        }
                        // "Kaf" takes КодКафедры as it is, null included; LookUpEditKafNum turns
                        // the code into a department Номер for display.
                        row["Kaf"] = r2["КодКафедры"];
                        maindt.Rows.Add(row);
                    }
                }
            }
            // Must run after every column's visibility is set, so that bands with no visible
            // column are hidden.
            BandsVisibility();
            gcInfo.DataSource = maindt;
            Cursor = old_cursor;
        }

        /// <summary>
        /// Sets one Boolean per lock type in row["Lock_N"] and then "LockAll", reading
        /// ПланыСтрокиЗапрет by the row's ObjID. A null row is ignored.
        /// </summary>
        private void FillLock(DataRow row)
        {
            if (row == null)
            {
                return;
            }
            bool isFull = true;
            // Parsing a member's own name gives back that member's value, so each key is just
            // "Lock_" plus (int)l_type.
            foreach (SOLBEFEN.Global.LockType l_type in Enum.GetValues(typeof(SOLBEFEN.Global.LockType)))
            {
                // Skips only Watching, and only when GetIndividualNumber is not "5216", which
                // matches whether RunDesignerBandColumns created that column; writing to a missing
                // "Lock_" field would throw.
                if (l_type != SOLBEFEN.Global.LockType.Watching || !(Global.GetIndividualNumber() != "5216"))
                {
                    // A lock type counts as set when at least one ПланыСтрокиЗапрет row exists for
                    // this ObjID and lock code.
                    row["Lock_" + ((int)Enum.Parse(typeof(SOLBEFEN.Global.LockType), l_type.ToString())).ToString()] = baseWS.plds.ПланыСтрокиЗапрет.Select("КодСтроки = " + row["ObjID"]?.ToString() + " AND КодЗапрета = " + ((int)l_type).ToString()).Length == 0 ? 0 : 1;
                    // Reads back the value just written; the Boolean column has turned the 0 or 1
                    // into false or true, so the cast to bool succeeds.
                    if (!(bool)row["Lock_" + ((int)Enum.Parse(typeof(SOLBEFEN.Global.LockType), l_type.ToString())).ToString()])
                    {
                        isFull = false;
                    }
                }
            }
            // LockAll is true only when every lock type that was checked is set. Watching is left
            // out unless GetIndividualNumber returns "5216".
            row["LockAll"] = isFull ? 1 : 0;
        }

        /// <summary>
        /// Finds a plan by Код in plds.Планы; returns null when there is no workspace, no dataset
        /// or no such plan.
        /// </summary>
        private dsSOLBEFEN.ПланыRow PRow(int id)
        {
            if (baseWS != null && baseWS.plds != null)
            {
                return baseWS.plds.Планы.FindByКод(id);
            }
            return null;
        }

        /// <summary>
        /// dv.Find searches the view's sort key, Код, and returns -1 when the plan does not pass
        /// the current filter.
        /// </summary>
        private bool IsValidPlan(int id)
        {
            if (dv == null)
            {
                return false;
            }
            return dv.Find(id) >= 0;
        }

        /// <summary>
        /// Applies the recursive check to every top-level band. Designer bands marked hidden, such
        /// as grCheckBand, are shown again once they hold a visible column.
        /// </summary>
        private void BandsVisibility()
        {
            foreach (GridBand b in gvInfo.Bands)
            {
                b.Visible = BandsVisibility(b);
            }
        }

        /// <summary>
        /// A band with children is visible when any child is visible. A band with no children is
        /// visible when it has a visible column. The result is written to the band as well as
        /// returned.
        /// </summary>
        private bool BandsVisibility(GridBand band)
        {
            bool vis = false;
            // For example, a course band whose semester and session bands hold only hidden columns
            // is hidden as well.
            if (band.HasChildren)
            {
                foreach (GridBand b in band.Children)
                {
                    if (BandsVisibility(b))
                    {
                        vis = true;
                    }
                }
            }
            else
            {
                vis = band.Columns.VisibleColumnCount > 0;
            }
            band.Visible = vis;
            return vis;
        }

        /// <summary>
        /// Double-clicking a "Plan" cell asks for confirmation and then starts the two command
        /// lines with the row's PlanID.
        /// </summary>
        private void gvInfo_DoubleClick(object sender, EventArgs e)
        {
            // sender is gvInfo, and the mouse location in e is turned by CalcHitInfo into a row
            // handle and a column.
            DevExpress.Utils.DXMouseEventArgs ee = e as DevExpress.Utils.DXMouseEventArgs;
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            GridHitInfo info = view.CalcHitInfo(ee.Location);
            if (info.InRowCell)
            {
                // GetDataRow is given a visible row handle, so filtered-out rows are never
                // reached.
                if (info.Column.FieldName == "Plan" && MessageBox.Show("Хотите загрузить план " + view.GetDataRow(info.RowHandle)["Plan"].ToString(), "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    // Both command lines get the same PlanID and the same extra parameters from
                    // GetDefUpVOParam.
                    Global.RunProcess(new string[]
                    {
                        "UpWF.exe -k " + view.GetDataRow(info.RowHandle)["PlanID"].ToString() + SOLBEFEN.Global.GetDefUpVOParam(),
                        "UpVO.exe -k " + view.GetDataRow(info.RowHandle)["PlanID"].ToString() + SOLBEFEN.Global.GetDefUpVOParam()
                    });
                }
                else if (info.Column.FieldName == "Lock")
                {
                    LockEdit?.Invoke(new List<int>() { (int)view.GetDataRow(info.RowHandle)["ObjID"] });
                }
            }
        }

        /// <summary>
        /// For cells of a "Lock" field, draws a lock or unlock image from the cell's bool value and
        /// marks the event handled, so the default drawing is skipped.
        /// </summary>
        private void gvInfo_CustomDrawCell(object sender, DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs e)
        {
            if (e.Column.FieldName == "Lock")
            {
                if (e.CellValue != DBNull.Value && e.CellValue != null || e.RowHandle >= 0)
                {
                    // The icon is drawn 16×16, flush to the right edge and centred vertically.
                    e.Graphics.DrawImage(((bool)e.CellValue) ? Properties.Resources._lock : Properties.Resources.unlock, new Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + (e.Bounds.Height / 2) - 8, 16, 16));
                    e.Handled = true;
                }
            }
        }

        /// <summary>
        /// True while gvInfo is the focused view of gcInfo.
        /// </summary>
        public bool IsFocused
        {
            get
            {
                return gvInfo.IsFocusedView;
            }
        }

        /// <summary>
        /// DataRowCount and GetDataRow cover only rows that pass the active grid filter. Hidden
        /// rows keep their mark.
        /// </summary>
        public void SelectAll()
        {
            for (int i = 0; i < gvInfo.DataRowCount; i++)
            {
                gvInfo.GetDataRow(i)["Sel"] = 1;
            }
        }

        /// <summary>
        /// Marks only the rows highlighted in the grid; MultiSelect is enabled in the designer, so
        /// several rows can be highlighted at once.
        /// </summary>
        public void SelectSel()
        {
            if (gvInfo.SelectedRowsCount > 0)
            {
                foreach (int i in gvInfo.GetSelectedRows())
                {
                    gvInfo.GetDataRow(i)["Sel"] = 1;
                }
            }
        }

        /// <summary>
        /// Counterpart of SelectAll: clears the mark of every row that passes the grid filter.
        /// </summary>
        public void UnSelectAll()
        {
            for (int i = 0; i < gvInfo.DataRowCount; i++)
            {
                gvInfo.GetDataRow(i)["Sel"] = 0;
            }
        }

        public void UnSelectSel()
        {
            if (gvInfo.SelectedRowsCount > 0)
            {
                foreach (int i in gvInfo.GetSelectedRows())
                {
                    gvInfo.GetDataRow(i)["Sel"] = 0;
                }
            }
        }

        /// <summary>
        /// Returns ObjID for each visible row whose "Sel" is true. "Sel" is Boolean, as set up in
        /// AddChildColumnInModGrid.
        /// </summary>
        public List<int> GetSelectedObj()
        {
            List<int> l = new List<int>();
            DataRow row = null;
            for (int i = 0; i < gvInfo.DataRowCount; i++)
            {
                row = gvInfo.GetDataRow(i);
                // The cast works because FillData sets "Sel" to 0 or 1 on every row and never
                // leaves it null.
                if ((bool)row["Sel"])
                {
                    // ObjID is the Код of the ПланыСтроки row, stored as int by Init's typed
                    // column.
                    l.Add((int)row["ObjID"]);
                }
            }
            return l;
        }

        /// <summary>
        /// Recomputes the lock flags of every row in maindt from ПланыСтрокиЗапрет, then repaints.
        /// </summary>
        public void UpdateLockInfo()
        {
            if (baseWS != null && maindt != null)
            {
                foreach (DataRow r in maindt.Rows)
                {
                    FillLock(r);
                }
                // RefreshData makes the grid show the rewritten values of the bound table.
                gvInfo.RefreshData();
            }
        }

        private void gvInfo_CellValueChanged(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {

        }

        /// <summary>
        /// Makes the stored locks match LockParam. false deletes every matching row; true adds a
        /// row only when none exists, so a lock is never stored twice for the same pair.
        /// </summary>
        private void SetLock(int objID, Dictionary<int, bool> LockParam)
        {
            DataRow[] fr = null;
            dsSOLBEFEN.ПланыСтрокиЗапретRow newR = null;
            if (baseWS != null)
            {
                foreach (int l in LockParam.Keys)
                {
                    fr = baseWS.plds.ПланыСтрокиЗапрет.Select("КодСтроки = " + objID.ToString() + " AND КодЗапрета = " + l.ToString());
                    if (!LockParam[l])
                    {
                        foreach (DataRow r in fr)
                        {
                            // Delete only marks the row deleted; Select reads current rows by
                            // default and skips deleted ones, so FillLock then sees this lock as
                            // cleared.
                            r.Delete();
                        }
                    }
                    else if (fr.Length == 0)
                    {
                        newR = baseWS.plds.ПланыСтрокиЗапрет.NewПланыСтрокиЗапретRow();
                        newR.КодСтроки = objID;
                        newR.КодЗапрета = l;
                        // The new row goes into the dataset only; nothing is saved from here.
                        baseWS.plds.ПланыСтрокиЗапрет.AddПланыСтрокиЗапретRow(newR);
                    }
                }
                // The flags in every row are refreshed, so LockAll reflects the change.
                UpdateLockInfo();
            }
        }

        /// <summary>
        /// Handles the value while it is being edited, so each click on a lock checkbox is written
        /// to the dataset at once. e.Value holds the new value.
        /// </summary>
        private void gvInfo_CellValueChanging(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            // Only lock columns write through to the dataset; edits of "Sel" change maindt alone.
            if (baseWS == null || maindt == null || !e.Column.FieldName.StartsWith("Lock"))
            {
                return;
            }
            DataRow row = gvInfo.GetDataRow(e.RowHandle);
            if (row == null)
            {
                return;
            }
            Dictionary<int, bool> LockParam = null;
            if (e.Column.FieldName != "LockAll")
            {
                // The lock code is the number after "Lock_"; for example, "Lock_3" gives code 3.
                LockParam = new Dictionary<int, bool>() { { Convert.ToInt32(e.Column.FieldName.Replace("Lock_", "")), (bool)e.Value } };
            }
            else
            {
                // e.Value holds a bool because chkSelect edits a Boolean field.
                bool isLock = (bool)e.Value;
                // For example, setting LockAll when GetIndividualNumber is not "5216" yields every
                // LockType except Watching, each mapped to true.
                LockParam = new Dictionary<int, bool>();
                int ii = 0;
                foreach (SOLBEFEN.Global.LockType l_type in Enum.GetValues(typeof(SOLBEFEN.Global.LockType)))
                {
                    // When LockAll is set, Watching is skipped unless GetIndividualNumber returns
                    // "5216". When LockAll is cleared, Watching is always cleared too.
                    if (!(l_type == SOLBEFEN.Global.LockType.Watching & isLock) || !(Global.GetIndividualNumber() != "5216"))
                    {
                        ii = (int)Enum.Parse(typeof(SOLBEFEN.Global.LockType), l_type.ToString());
                        // Enum.GetValues lists each defined name, so two names with the same value
                        // would give the same code twice; the check keeps a single entry.
                        if (!LockParam.ContainsKey(ii))
                        {
                            LockParam.Add(ii, isLock);
                        }
                    }
                }
            }
            // SetLock runs while the editor still holds the new value. Its UpdateLockInfo then
            // rewrites every row's lock fields, this one included, so LockAll follows single lock
            // changes.
            SetLock((int)row["ObjID"], LockParam);
        }

        /// <summary>
        /// Number of data rows that pass the active grid filter, which can differ from the plan
        /// count returned by SetFilter.
        /// </summary>
        public int Count
        {
            get
            {
                return gvInfo.DataRowCount;
            }
        }

        /// <summary>
        /// Disposing components also disposes ImageList1, which was created inside that container.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: seven base bands, five base columns, the grid event hookups and the
        /// info label docked above the grid. RunDesignerBandColumns later clears all five columns,
        /// turns on Editable and sets RowHeight to 16.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucPlanObjects));
            this.BandedGridColumn63 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.BandedGridColumn66 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.gcInfo = new DevExpress.XtraGrid.GridControl();
            this.gvInfo = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridView();
            this.GridBand7 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.grCheckBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn13 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.grIndexBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.BandedGridColumn29 = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.clName = new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn();
            this.repositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.grControlBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.GridBand28 = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.grZETBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.gridHoursBand = new DevExpress.XtraGrid.Views.BandedGrid.GridBand();
            this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
            this.lblInfo = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.gcInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).BeginInit();
            this.SuspendLayout();
            // 
            // BandedGridColumn63
            // 
            this.BandedGridColumn63.AppearanceCell.Options.UseFont = true;
            this.BandedGridColumn63.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn63.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn63.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold);
            this.BandedGridColumn63.AppearanceHeader.Options.UseFont = true;
            this.BandedGridColumn63.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn63.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn63.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn63.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.BandedGridColumn63.Caption = "Факт";
            this.BandedGridColumn63.FieldName = "ZETFact";
            this.BandedGridColumn63.Name = "BandedGridColumn63";
            this.BandedGridColumn63.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn63.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn63.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn63.UnboundType = DevExpress.Data.UnboundColumnType.Decimal;
            this.BandedGridColumn63.Visible = true;
            this.BandedGridColumn63.Width = 40;
            // 
            // BandedGridColumn66
            // 
            this.BandedGridColumn66.AppearanceCell.Options.UseTextOptions = true;
            this.BandedGridColumn66.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn66.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold);
            this.BandedGridColumn66.AppearanceHeader.Options.UseFont = true;
            this.BandedGridColumn66.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn66.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn66.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn66.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.BandedGridColumn66.Caption = "По плану";
            this.BandedGridColumn66.FieldName = "HPlanItogo";
            this.BandedGridColumn66.Name = "BandedGridColumn66";
            this.BandedGridColumn66.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn66.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False;
            this.BandedGridColumn66.OptionsColumn.FixedWidth = true;
            this.BandedGridColumn66.Visible = true;
            this.BandedGridColumn66.Width = 40;
            // 
            // gcInfo
            // 
            this.gcInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcInfo.Location = new System.Drawing.Point(0, 23);
            this.gcInfo.MainView = this.gvInfo;
            this.gcInfo.Name = "gcInfo";
            this.gcInfo.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemMemoEdit1});
            this.gcInfo.Size = new System.Drawing.Size(842, 545);
            this.gcInfo.TabIndex = 9;
            this.gcInfo.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvInfo});
            // 
            // gvInfo
            // 
            this.gvInfo.Appearance.BandPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.BandPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.BandPanel.Font = new System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold);
            this.gvInfo.Appearance.BandPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.BandPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.BandPanel.Options.UseBorderColor = true;
            this.gvInfo.Appearance.BandPanel.Options.UseFont = true;
            this.gvInfo.Appearance.BandPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.BandPanel.Options.UseTextOptions = true;
            this.gvInfo.Appearance.BandPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.BandPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.BandPanelBackground.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.BandPanelBackground.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.BandPanelBackground.Options.UseBackColor = true;
            this.gvInfo.Appearance.BandPanelBackground.Options.UseTextOptions = true;
            this.gvInfo.Appearance.BandPanelBackground.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.BandPanelBackground.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.ColumnFilterButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.ColumnFilterButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.ColumnFilterButton.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.ColumnFilterButton.Options.UseBackColor = true;
            this.gvInfo.Appearance.ColumnFilterButton.Options.UseBorderColor = true;
            this.gvInfo.Appearance.ColumnFilterButton.Options.UseForeColor = true;
            this.gvInfo.Appearance.ColumnFilterButtonActive.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.ColumnFilterButtonActive.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.ColumnFilterButtonActive.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.ColumnFilterButtonActive.Options.UseBackColor = true;
            this.gvInfo.Appearance.ColumnFilterButtonActive.Options.UseBorderColor = true;
            this.gvInfo.Appearance.ColumnFilterButtonActive.Options.UseForeColor = true;
            this.gvInfo.Appearance.Empty.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.Empty.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.Empty.Options.UseBackColor = true;
            this.gvInfo.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            this.gvInfo.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(221)))), ((int)(((byte)(227)))), ((int)(((byte)(245)))));
            this.gvInfo.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.EvenRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.EvenRow.Options.UseBorderColor = true;
            this.gvInfo.Appearance.EvenRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.FilterCloseButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FilterCloseButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FilterCloseButton.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FilterCloseButton.Options.UseBackColor = true;
            this.gvInfo.Appearance.FilterCloseButton.Options.UseBorderColor = true;
            this.gvInfo.Appearance.FilterCloseButton.Options.UseForeColor = true;
            this.gvInfo.Appearance.FilterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.FilterPanel.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.FilterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FilterPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.FilterPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.FixedLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvInfo.Appearance.FixedLine.Options.UseBackColor = true;
            this.gvInfo.Appearance.FocusedCell.BackColor = System.Drawing.Color.White;
            this.gvInfo.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FocusedCell.Options.UseBackColor = true;
            this.gvInfo.Appearance.FocusedCell.Options.UseForeColor = true;
            this.gvInfo.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(129)))), ((int)(((byte)(171)))), ((int)(((byte)(177)))));
            this.gvInfo.Appearance.FocusedRow.ForeColor = System.Drawing.Color.White;
            this.gvInfo.Appearance.FocusedRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.FocusedRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.FooterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FooterPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(202)))), ((int)(((byte)(221)))), ((int)(((byte)(208)))));
            this.gvInfo.Appearance.FooterPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.FooterPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.FooterPanel.Options.UseBorderColor = true;
            this.gvInfo.Appearance.FooterPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.GroupButton.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(209)))), ((int)(((byte)(188)))));
            this.gvInfo.Appearance.GroupButton.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(178)))), ((int)(((byte)(209)))), ((int)(((byte)(188)))));
            this.gvInfo.Appearance.GroupButton.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupButton.Options.UseBorderColor = true;
            this.gvInfo.Appearance.GroupFooter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupFooter.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupFooter.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.GroupFooter.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupFooter.Options.UseBorderColor = true;
            this.gvInfo.Appearance.GroupFooter.Options.UseForeColor = true;
            this.gvInfo.Appearance.GroupPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.GroupPanel.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.GroupPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.GroupPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.GroupRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(215)))), ((int)(((byte)(234)))), ((int)(((byte)(221)))));
            this.gvInfo.Appearance.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.GroupRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.GroupRow.Options.UseBorderColor = true;
            this.gvInfo.Appearance.GroupRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.HeaderPanel.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(211)))), ((int)(((byte)(226)))), ((int)(((byte)(216)))));
            this.gvInfo.Appearance.HeaderPanel.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.HeaderPanel.Options.UseBackColor = true;
            this.gvInfo.Appearance.HeaderPanel.Options.UseBorderColor = true;
            this.gvInfo.Appearance.HeaderPanel.Options.UseForeColor = true;
            this.gvInfo.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.gvInfo.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.HeaderPanelBackground.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.HeaderPanelBackground.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.HeaderPanelBackground.Options.UseBackColor = true;
            this.gvInfo.Appearance.HeaderPanelBackground.Options.UseTextOptions = true;
            this.gvInfo.Appearance.HeaderPanelBackground.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.Appearance.HeaderPanelBackground.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Appearance.HideSelectionRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(186)))), ((int)(((byte)(211)))), ((int)(((byte)(215)))));
            this.gvInfo.Appearance.HideSelectionRow.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(130)))), ((int)(((byte)(134)))));
            this.gvInfo.Appearance.HideSelectionRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.HideSelectionRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.HorzLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.gvInfo.Appearance.HorzLine.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvInfo.Appearance.HorzLine.Options.UseBackColor = true;
            this.gvInfo.Appearance.HorzLine.Options.UseBorderColor = true;
            this.gvInfo.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.OddRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.OddRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.OddRow.Options.UseBorderColor = true;
            this.gvInfo.Appearance.OddRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.Preview.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(250)))), ((int)(((byte)(250)))), ((int)(((byte)(240)))));
            this.gvInfo.Appearance.Preview.Font = new System.Drawing.Font("Verdana", 7.5F);
            this.gvInfo.Appearance.Preview.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(130)))), ((int)(((byte)(134)))));
            this.gvInfo.Appearance.Preview.Options.UseBackColor = true;
            this.gvInfo.Appearance.Preview.Options.UseFont = true;
            this.gvInfo.Appearance.Preview.Options.UseForeColor = true;
            this.gvInfo.Appearance.Row.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.Row.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.Row.Options.UseBackColor = true;
            this.gvInfo.Appearance.Row.Options.UseForeColor = true;
            this.gvInfo.Appearance.RowSeparator.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(242)))), ((int)(((byte)(244)))), ((int)(((byte)(236)))));
            this.gvInfo.Appearance.RowSeparator.BackColor2 = System.Drawing.Color.White;
            this.gvInfo.Appearance.RowSeparator.Options.UseBackColor = true;
            this.gvInfo.Appearance.SelectedRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(159)))), ((int)(((byte)(201)))), ((int)(((byte)(207)))));
            this.gvInfo.Appearance.SelectedRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.Appearance.SelectedRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.SelectedRow.Options.UseForeColor = true;
            this.gvInfo.Appearance.TopNewRow.BackColor = System.Drawing.Color.White;
            this.gvInfo.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvInfo.Appearance.VertLine.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(172)))), ((int)(((byte)(197)))), ((int)(((byte)(180)))));
            this.gvInfo.Appearance.VertLine.BorderColor = System.Drawing.Color.FromArgb(((int)(((byte)(117)))), ((int)(((byte)(136)))), ((int)(((byte)(122)))));
            this.gvInfo.Appearance.VertLine.Options.UseBackColor = true;
            this.gvInfo.Appearance.VertLine.Options.UseBorderColor = true;
            this.gvInfo.AppearancePrint.BandPanel.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.BandPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvInfo.AppearancePrint.GroupRow.BackColor = System.Drawing.Color.Gainsboro;
            this.gvInfo.AppearancePrint.GroupRow.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.gvInfo.AppearancePrint.GroupRow.ForeColor = System.Drawing.Color.Black;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseBackColor = true;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseFont = true;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseForeColor = true;
            this.gvInfo.AppearancePrint.GroupRow.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.GroupRow.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvInfo.AppearancePrint.HeaderPanel.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.HeaderPanel.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.gvInfo.AppearancePrint.Preview.BackColor = System.Drawing.Color.White;
            this.gvInfo.AppearancePrint.Preview.Options.UseBackColor = true;
            this.gvInfo.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.gvInfo.AppearancePrint.Row.Options.UseBackColor = true;
            this.gvInfo.AppearancePrint.Row.Options.UseTextOptions = true;
            this.gvInfo.AppearancePrint.Row.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gvInfo.AppearancePrint.Row.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gvInfo.Bands.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.GridBand[] {
            this.GridBand7,
            this.grCheckBand,
            this.grIndexBand,
            this.grControlBand,
            this.GridBand28,
            this.grZETBand,
            this.gridHoursBand});
            this.gvInfo.ColumnPanelRowHeight = 40;
            this.gvInfo.Columns.AddRange(new DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn[] {
            this.BandedGridColumn13,
            this.BandedGridColumn29,
            this.clName,
            this.BandedGridColumn63,
            this.BandedGridColumn66});
            this.gvInfo.FixedLineWidth = 1;
            this.gvInfo.GridControl = this.gcInfo;
            this.gvInfo.HorzScrollStep = 1;
            this.gvInfo.Images = this.ImageList1;
            this.gvInfo.Name = "gvInfo";
            this.gvInfo.OptionsBehavior.AutoExpandAllGroups = true;
            this.gvInfo.OptionsBehavior.Editable = false;
            this.gvInfo.OptionsBehavior.EditorShowMode = DevExpress.Utils.EditorShowMode.MouseDown;
            this.gvInfo.OptionsCustomization.AllowBandMoving = false;
            this.gvInfo.OptionsCustomization.AllowColumnMoving = false;
            this.gvInfo.OptionsDetail.ShowDetailTabs = false;
            this.gvInfo.OptionsPrint.AutoWidth = false;
            this.gvInfo.OptionsPrint.ExpandAllDetails = true;
            this.gvInfo.OptionsPrint.PrintDetails = true;
            this.gvInfo.OptionsPrint.PrintGroupFooter = false;
            this.gvInfo.OptionsPrint.ShowPrintExportProgress = false;
            this.gvInfo.OptionsSelection.MultiSelect = true;
            this.gvInfo.OptionsView.AllowHtmlDrawHeaders = true;
            this.gvInfo.OptionsView.AutoCalcPreviewLineCount = true;
            this.gvInfo.OptionsView.ColumnAutoWidth = false;
            this.gvInfo.OptionsView.EnableAppearanceEvenRow = true;
            this.gvInfo.OptionsView.EnableAppearanceOddRow = true;
            this.gvInfo.OptionsView.RowAutoHeight = true;
            this.gvInfo.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never;
            this.gvInfo.OptionsView.ShowGroupPanel = false;
            this.gvInfo.OptionsView.ShowIndicator = false;
            this.gvInfo.RowHeight = 18;
            this.gvInfo.RowSeparatorHeight = 1;
            this.gvInfo.CustomDrawCell += new DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.gvInfo_CustomDrawCell);
            this.gvInfo.CellValueChanged += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvInfo_CellValueChanged);
            this.gvInfo.CellValueChanging += new DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler(this.gvInfo_CellValueChanging);
            this.gvInfo.DoubleClick += new System.EventHandler(this.gvInfo_DoubleClick);
            // 
            // GridBand7
            // 
            this.GridBand7.AppearanceHeader.Options.UseTextOptions = true;
            this.GridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.GridBand7.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.GridBand7.Caption = "gridBand7";
            this.GridBand7.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.GridBand7.MinWidth = 20;
            this.GridBand7.Name = "GridBand7";
            this.GridBand7.Visible = false;
            this.GridBand7.VisibleIndex = -1;
            this.GridBand7.Width = 75;
            // 
            // grCheckBand
            // 
            this.grCheckBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F);
            this.grCheckBand.AppearanceHeader.Options.UseFont = true;
            this.grCheckBand.Caption = "-";
            this.grCheckBand.Columns.Add(this.BandedGridColumn13);
            this.grCheckBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.grCheckBand.MinWidth = 20;
            this.grCheckBand.Name = "grCheckBand";
            this.grCheckBand.Visible = false;
            this.grCheckBand.VisibleIndex = -1;
            this.grCheckBand.Width = 35;
            // 
            // BandedGridColumn13
            // 
            this.BandedGridColumn13.AppearanceCell.BackColor = System.Drawing.Color.Silver;
            this.BandedGridColumn13.AppearanceCell.Options.UseBackColor = true;
            this.BandedGridColumn13.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold);
            this.BandedGridColumn13.AppearanceHeader.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.BandedGridColumn13.AppearanceHeader.Options.UseFont = true;
            this.BandedGridColumn13.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn13.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn13.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.BandedGridColumn13.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.BandedGridColumn13.Caption = "Считать в плане";
            this.BandedGridColumn13.FieldName = "IsSelect";
            this.BandedGridColumn13.Name = "BandedGridColumn13";
            this.BandedGridColumn13.UnboundType = DevExpress.Data.UnboundColumnType.Object;
            this.BandedGridColumn13.Width = 35;
            // 
            // grIndexBand
            // 
            this.grIndexBand.AppearanceHeader.BorderColor = System.Drawing.Color.Black;
            this.grIndexBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.grIndexBand.AppearanceHeader.Options.UseBorderColor = true;
            this.grIndexBand.AppearanceHeader.Options.UseFont = true;
            this.grIndexBand.AppearanceHeader.Options.UseTextOptions = true;
            this.grIndexBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.grIndexBand.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.grIndexBand.Caption = "-";
            this.grIndexBand.Columns.Add(this.BandedGridColumn29);
            this.grIndexBand.Columns.Add(this.clName);
            this.grIndexBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.grIndexBand.MinWidth = 50;
            this.grIndexBand.Name = "grIndexBand";
            this.grIndexBand.VisibleIndex = 0;
            this.grIndexBand.Width = 366;
            // 
            // BandedGridColumn29
            // 
            this.BandedGridColumn29.AppearanceCell.BackColor = System.Drawing.Color.Silver;
            this.BandedGridColumn29.AppearanceCell.Options.UseBackColor = true;
            this.BandedGridColumn29.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.BandedGridColumn29.AppearanceHeader.Options.UseFont = true;
            this.BandedGridColumn29.AppearanceHeader.Options.UseTextOptions = true;
            this.BandedGridColumn29.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.BandedGridColumn29.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.BandedGridColumn29.Caption = "Индекс";
            this.BandedGridColumn29.FieldName = "Index";
            this.BandedGridColumn29.Name = "BandedGridColumn29";
            this.BandedGridColumn29.OptionsColumn.AllowEdit = false;
            this.BandedGridColumn29.Visible = true;
            this.BandedGridColumn29.Width = 66;
            // 
            // clName
            // 
            this.clName.AppearanceCell.BackColor = System.Drawing.Color.Silver;
            this.clName.AppearanceCell.Options.UseBackColor = true;
            this.clName.AppearanceCell.Options.UseTextOptions = true;
            this.clName.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.clName.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold);
            this.clName.AppearanceHeader.Options.UseFont = true;
            this.clName.Caption = "Наименование";
            this.clName.ColumnEdit = this.repositoryItemMemoEdit1;
            this.clName.FieldName = "Дисциплина";
            this.clName.Name = "clName";
            this.clName.OptionsColumn.FixedWidth = true;
            this.clName.OptionsColumn.ReadOnly = true;
            this.clName.Visible = true;
            this.clName.Width = 300;
            // 
            // repositoryItemMemoEdit1
            // 
            this.repositoryItemMemoEdit1.Name = "repositoryItemMemoEdit1";
            // 
            // grControlBand
            // 
            this.grControlBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9.75F, System.Drawing.FontStyle.Bold);
            this.grControlBand.AppearanceHeader.Options.UseFont = true;
            this.grControlBand.AppearanceHeader.Options.UseTextOptions = true;
            this.grControlBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.grControlBand.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            this.grControlBand.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            this.grControlBand.Caption = "Форма контроля";
            this.grControlBand.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            this.grControlBand.MinWidth = 20;
            this.grControlBand.Name = "grControlBand";
            this.grControlBand.Visible = false;
            this.grControlBand.VisibleIndex = -1;
            this.grControlBand.Width = 350;
            // 
            // GridBand28
            // 
            this.GridBand28.Caption = "ID";
            this.GridBand28.MinWidth = 20;
            this.GridBand28.Name = "GridBand28";
            this.GridBand28.Visible = false;
            this.GridBand28.VisibleIndex = -1;
            this.GridBand28.Width = 75;
            // 
            // grZETBand
            // 
            this.grZETBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.grZETBand.AppearanceHeader.Options.UseFont = true;
            this.grZETBand.AppearanceHeader.Options.UseTextOptions = true;
            this.grZETBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.grZETBand.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.grZETBand.Caption = "з.е.";
            this.grZETBand.Columns.Add(this.BandedGridColumn63);
            this.grZETBand.MinWidth = 20;
            this.grZETBand.Name = "grZETBand";
            this.grZETBand.VisibleIndex = 1;
            this.grZETBand.Width = 40;
            // 
            // gridHoursBand
            // 
            this.gridHoursBand.AppearanceHeader.Font = new System.Drawing.Font("Arial Narrow", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.gridHoursBand.AppearanceHeader.Options.UseFont = true;
            this.gridHoursBand.AppearanceHeader.Options.UseTextOptions = true;
            this.gridHoursBand.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.gridHoursBand.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.gridHoursBand.Caption = "Часы";
            this.gridHoursBand.Columns.Add(this.BandedGridColumn66);
            this.gridHoursBand.MinWidth = 20;
            this.gridHoursBand.Name = "gridHoursBand";
            this.gridHoursBand.VisibleIndex = 2;
            this.gridHoursBand.Width = 40;
            // 
            // ImageList1
            // 
            this.ImageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ImageList1.ImageStream")));
            // The image strip is not kept in the .resx (it holds no binary data): blank images stand in for it.
            for (int i = this.ImageList1.Images.Count; i < 2; i++) this.ImageList1.Images.Add(new System.Drawing.Bitmap(16, 16));
            this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.ImageList1.Images.SetKeyName(0, "lock_open.png");
            this.ImageList1.Images.SetKeyName(1, "show.png");
            // 
            // lblInfo
            // 
            this.lblInfo.BackColor = System.Drawing.SystemColors.Info;
            this.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.lblInfo.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblInfo.Location = new System.Drawing.Point(0, 0);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(842, 23);
            this.lblInfo.TabIndex = 10;
            this.lblInfo.Text = "...";
            this.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ucPlanObjects
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.gcInfo);
            this.Controls.Add(this.lblInfo);
            this.Name = "ucPlanObjects";
            this.Size = new System.Drawing.Size(842, 568);
            this.Load += new System.EventHandler(this.ucObjInPlan_Load);
            ((System.ComponentModel.ISupportInitialize)(this.gcInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
