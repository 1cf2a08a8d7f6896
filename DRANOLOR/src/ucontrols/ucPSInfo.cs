/*
 * Presents a checkable tree built from the catalog tables in psds (groups, standards, generalized
 * functions, functions, characteristics) and writes the checked items back into ws.plds. It is
 * used in one of two ways. FillData with a competence row, followed by AcceptData, rewrites that
 * competence's rows in ПланыКомпетенцииПрофСтандарты. FillData with two flags, followed by
 * AcceptDataPS, rewrites the plan's ПланыПрофСтандарты rows. Check state lives in each catalog
 * row's "sel" column: node building copies it into column 0, the cell-changing handler copies
 * edits back, and the Accept methods read only the rows.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraTreeList.Nodes;
using SOLBEFEN;

namespace DRANOLOR.ucontrols
{
    public partial class ucPSInfo : UserControl
    {
        /// <summary>
        /// Catalog loaded by a Global import method on each FillData call; its "sel" column is the
        /// check state for every level and is what GetObjects and AcceptDataPS read.
        /// </summary>
        private dsSOLBEFEN psds;
        /// <summary>
        /// Supplies plds, whose tables give the initial marks and receive the results; a null value
        /// makes FillData, GetFilter, SetSelected and AcceptData return early.
        /// </summary>
        private clsWorkSpace ws;
        /// <summary>
        /// Row whose links are being edited; SetSelected marks existing links only when it is a
        /// ПланыКомпетенцииRow, and AcceptData reads its "Код".
        /// </summary>
        private DataRow target_obj;
        /// <summary>
        /// First checked node met while appending; once set, later checked nodes do not replace it.
        /// </summary>
        private TreeListNode fnode;

        /// <summary>
        /// When true, OverloadPS stops at the standard level, and checking a standard also checks
        /// its group.
        /// </summary>
        private bool only_visible_ps = false;
        /// <summary>
        /// When true, groups and standards are limited to those referenced by the plan (see
        /// GetFilter); the show-all checkbox sets it to the opposite of its Checked state.
        /// </summary>
        private bool only_selected_ps = true;

        public ucPSInfo()
        {
            InitializeComponent();

            // Filter on the НеДействует column for value 1; HideDisabled toggles its Visible flag
            // by index, so it must remain the first filter condition.
            this.tList.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Equal, tList.Columns["НеДействует"], 1, null, true));
        }

        /// <summary>
        /// Competence mode: shows the competence code in the label, loads the full catalog (from
        /// MDB when offline, otherwise from the database) and builds the tree. With a null ws the
        /// label is still set but the tree is left as it was.
        /// </summary>
        public void FillData(clsWorkSpace ws, DataRow target_obj)
        {
            this.ws = ws;
            this.target_obj = target_obj;
            SetNameObj();
            if (ws == null)
                return;

            if (ws.offline)
                psds = Global.ImportPSFromMDB();
            else
                psds = Global.ImportPSFromDB();

            FillTree();
        }

        /// <summary>
        /// Plan mode: loads the short catalog, checks every standard and group referenced by the
        /// plan's ПланыПрофСтандарты rows for the current КодООП filter, then builds the tree
        /// without the header panels.
        /// </summary>
        public void FillData(clsWorkSpace ws, bool only_visible_ps, bool only_selected_ps)
        {
            this.ws = ws;
            this.only_visible_ps = only_visible_ps;
            this.only_selected_ps = only_selected_ps;
            if (ws == null)
                return;

            if (ws.offline)
                psds = Global.ImportPSFromMDB_Short();
            else
                psds = Global.ImportPSFromDB_Short();

            DataRow psrow = null;
            // Marks are applied only when both tables carry a "sel" column.
            if (psds.псГруппы.Columns["sel"] != null && psds.псСтандарты.Columns["sel"] != null)
                foreach (dsSOLBEFEN.ПланыПрофСтандартыRow row in ws.plds.ПланыПрофСтандарты.Select(ws.DefFilterOOPCode("КодООП", 0)))
                {
                    if (!row.IsКодПСNull())
                    {
                        psrow = psds.псСтандарты.FindByКод(row.КодПС);
                        // The continue also skips the group lookup below for this plan row, so a
                        // plan row whose standard is missing from the catalog does not mark its
                        // group.
                        if (psrow == null)
                            continue;

                        psrow["sel"] = 1;
                    }

                    if (!row.IsКодГруппыПСNull())
                    {
                        psrow = psds.псГруппы.FindByКод(row.КодГруппыПС);
                        if (psrow != null)
                            psrow["sel"] = 1;
                    }
                }

            // Committing the initial marks makes them the baseline, so CheckData's ModifiedCurrent
            // selection later finds only rows whose mark the user changed.
            psds.псСтандарты.AcceptChanges();
            psds.псГруппы.AcceptChanges();
            FillTree();

            panel1.Visible = false;
            pFilter.Visible = false;

            // Setting visible indexes puts the check column first and shows the two document
            // columns, which the designer leaves hidden.
            this.clPS_Sel.VisibleIndex = 0;
            this.clPS_Code.VisibleIndex = 1;
            this.clPS_Name.VisibleIndex = 2;
            this.clPS_DocDate.VisibleIndex = 3;
            this.clPS_Doc.VisibleIndex = 4;
        }

        /// <summary>
        /// Shows ШифрКомпетенции for either competence row type; the type test is an exact match,
        /// and any other row type leaves the label unchanged.
        /// </summary>
        private void SetNameObj()
        {
            if (target_obj == null)
                return;

            if (target_obj.GetType() == typeof(dsSOLBEFEN.ПланыКомпетенцииRow))
            {
                lblObjName.Text = (target_obj as dsSOLBEFEN.ПланыКомпетенцииRow).ШифрКомпетенции;
                return;
            }

            if (target_obj.GetType() == typeof(dsSOLBEFEN.КомпетенцииRow))
            {
                lblObjName.Text = (target_obj as dsSOLBEFEN.КомпетенцииRow).ШифрКомпетенции;
                return;
            }
        }

        /// <summary>
        /// Rebuilds every node inside one update and unbound load. SetSelected runs before
        /// OverloadGr so the marks are already in the rows when nodes are created and parents
        /// expanded.
        /// </summary>
        private void FillTree()
        {
            tList.BeginUpdate();
            tList.ClearNodes();
            tList.BeginUnboundLoad();

            SetSelected();

            OverloadGr();

            tList.EndUnboundLoad();
            tList.EndUpdate();
            tList.MoveFirst();
        }

        /// <summary>
        /// Appends one node per group, filtered by plan references when only_selected_ps is set,
        /// and then its standards. For example, group 5 with a plan-referenced standard 12 gives
        /// the standard query "КодГруппы = 5 AND  Код IN (12)".
        /// </summary>
        private void OverloadGr(TreeListNode ptn = null)
        {
            TreeListNode node = null;
            foreach (dsSOLBEFEN.псГруппыRow row in psds.псГруппы.Select((only_selected_ps ? GetFilter() : "")))
            {
                if (row.RowState == DataRowState.Deleted)
                    continue;

                // Groups supply five values; columns beyond them stay empty. The Tag row is what
                // the handler and the Accept methods write back to.
                node = tList.AppendNode(new object[] { row["sel"], row.КодГруппы, row.Группа, "", "" }, ptn);
                node.Tag = row;
                // The unboxing cast requires "sel" to hold a bool here; a DBNull value would
                // throw.
                if (((bool)row["sel"]) && fnode == null)
                    fnode = node;

                OverloadPS("КодГруппы = " + row.Код.ToString() + (only_selected_ps ? GetFilter(1) : ""), node);
            }
        }

        /// <summary>
        /// Builds a Код IN clause from the plan's ПланыПрофСтандарты rows. opt 0 uses group codes
        /// with no prefix; opt 1 uses standard codes prefixed with " AND " so it can follow a
        /// КодГруппы clause. With group codes 3 and 7 it returns " Код IN (3, 7)". With no codes it
        /// returns "", which Select treats as no filter, so every row is shown.
        /// </summary>
        private string GetFilter(int opt = 0)
        {
            string s = "";

            if (ws == null)
                return s;

            foreach (dsSOLBEFEN.ПланыПрофСтандартыRow row in ws.plds.ПланыПрофСтандарты.Select(ws.DefFilterOOPCode("КодООП", 0)))
            {
                if (opt == 1 && !row.IsКодПСNull())
                    s += (s != "" ? ", " : "") + row.КодПС.ToString();
                else
                    if (opt == 0 && !row.IsКодГруппыПСNull())
                        s += (s != "" ? ", " : "") + row.КодГруппыПС.ToString();
            }

            if (s != "")
                s = (opt == 1 ? " AND " : "") + " Код IN (" + s + ")";

            return s;
        }

        /// <summary>
        /// Marks the catalog rows already linked to the target competence. It runs only for a
        /// ПланыКомпетенцииRow target and reads its rows in ПланыКомпетенцииПрофСтандарты by
        /// КодКомпетенции.
        /// </summary>
        private void SetSelected()
        {
            if (ws == null)
                return;

            if (target_obj == null)
                return;

            DataRow[] drs = null;

            if (target_obj.GetType() == typeof(dsSOLBEFEN.ПланыКомпетенцииRow))
                drs = ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + (target_obj as dsSOLBEFEN.ПланыКомпетенцииRow).Код.ToString());
            else
                return;

            DataRow psrow = null;
            foreach (DataRow row in drs)
            {
                if (row.RowState == DataRowState.Deleted) continue;

                // The first of these columns that exists in the link table decides which catalog
                // table is searched, checking from the deepest level (КодХФ) upward. Because every
                // row comes from the same table, each row takes the same branch.
                if (row.Table.Columns["КодХФ"] != null)
                {
                    if (!row.IsNull("КодХФ"))
                        psrow = psds.псХарактеристикиФункций.FindByКод((int)row["КодХФ"]);
                }
                else if (row.Table.Columns["КодТФ"] != null)
                {
                    if (!row.IsNull("КодТФ"))
                        psrow = psds.псФункции.FindByКод((int)row["КодТФ"]);
                }
                else

                    if (row.Table.Columns["КодОТФ"] != null)
                    {
                        if (!row.IsNull("КодОТФ"))
                            psrow = psds.псОбобщенныеФункции.FindByКод((int)row["КодОТФ"]);
                    }                else
                        if (row.Table.Columns["КодПС"] != null)
                        {
                            if (!row.IsNull("КодПС"))
                                psrow = psds.псСтандарты.FindByКод((int)row["КодПС"]);
                        }                        else
                            if (row.Table.Columns["КодГруппыПС"] != null)
                            {
                                if (!row.IsNull("КодГруппыПС"))
                                    psrow = psds.псГруппы.FindByКод((int)row["КодГруппыПС"]);
                            }                            else
                                psrow = null;

                // A row is marked only when its table has a "sel" column.
                if (psrow != null && psrow.Table.Columns["sel"] != null)
                    psrow["sel"] = 1;
            }
        }

        /// <summary>
        /// Appends standards under a group node. Column 3 shows the order number and date, and
        /// column 4 shows the registration date and number; a null date leaves only the surrounding
        /// text. The seventh value fills the НеДействует column that the filter and the strike-out
        /// format rule read.
        /// </summary>
        private void OverloadPS(string query = "", TreeListNode ptn = null)
        {
            TreeListNode node = null;
            bool expanded = false;

            foreach (dsSOLBEFEN.псСтандартыRow row in psds.псСтандарты.Select(query))
            {
                if (row.RowState == DataRowState.Deleted) continue;

                node = tList.AppendNode(new object[] { row["sel"], row.НомерВГруппе, row.НаименованиеСтандарта, "№ " + row["ПриказНомер"].ToString() + " от " + (row.IsПриказДатаNull() ? "" : Convert.ToDateTime(row["ПриказДата"]).ToShortDateString()) + " г.", "зарегистрировано " + (row.IsМинюстДатаNull() ? "" : Convert.ToDateTime(row["МинюстДата"]).ToShortDateString()) + " г. № " + row["МинюстНомер"].ToString(), "", row["НеДействует"] }, ptn);
                node.Tag = row;
                // A checked standard marks its parent group's row and cell. This needs a parent
                // node, which OverloadGr always passes.
                if (((bool)row["sel"]))
                {
                    if (fnode == null)
                        fnode = node;

                    expanded = true;
                    (node.ParentNode.Tag as DataRow)["sel"] = true;
                    node.ParentNode[0] = true;
                }

                // In plan mode the tree ends at standards, so deeper levels are not built.
                if (!only_visible_ps) OverloadOTF("КодСтандарта = " + row.Код.ToString(), node);
            }

            // Expanded is assigned rather than only set to true, so a parent with no checked
            // children ends up collapsed.
            if (ptn != null)
                ptn.Expanded = expanded;
        }

        /// <summary>
        /// Appends generalized functions under a standard, marking and expanding the standard in
        /// the same way as OverloadPS, then appends each function's children.
        /// </summary>
        private void OverloadOTF(string query = "", TreeListNode ptn = null)
        {
            TreeListNode node = null;
            bool expanded = false;

            foreach (dsSOLBEFEN.псОбобщенныеФункцииRow row in psds.псОбобщенныеФункции.Select(query))
            {
                if (row.RowState == DataRowState.Deleted) continue;

                node = tList.AppendNode(new object[] { row["sel"], row.Шифр, row.ОбобщеннаяФункция, "", "" }, ptn);
                node.Tag = row;
                if (((bool)row["sel"]))
                {
                    if (fnode == null)
                        fnode = node;

                    expanded = true;
                    (node.ParentNode.Tag as DataRow)["sel"] = true;
                    node.ParentNode[0] = true;
                }

                OverloadTF("КодОбщФункции = " + row.Код.ToString(), node);
            }

            if (ptn != null)
                ptn.Expanded = expanded;
        }

        /// <summary>
        /// Appends functions under a generalized function with the same parent marking and
        /// expansion.
        /// </summary>
        private void OverloadTF(string query = "", TreeListNode ptn = null)
        {
            TreeListNode node = null;
            bool expanded = false;

            foreach (dsSOLBEFEN.псФункцииRow row in psds.псФункции.Select(query))
            {
                if (row.RowState == DataRowState.Deleted) continue;

                node = tList.AppendNode(new object[] { row["sel"], row.Шифр, row.Функция, "", "" }, ptn);
                node.Tag = row;
                if (((bool)row["sel"]))
                {
                    if (fnode == null)
                        fnode = node;

                    expanded = true;
                    (node.ParentNode.Tag as DataRow)["sel"] = true;
                    node.ParentNode[0] = true;
                }

                OverloadTN("КодФункции = " + row.Код.ToString(), node);
            }

            if (ptn != null)
                ptn.Expanded = expanded;
        }

        /// <summary>
        /// Appends characteristics, the leaf level, sorted by Тип, and marks the parent function
        /// when one is checked.
        /// </summary>
        private void OverloadTN(string query = "", TreeListNode ptn = null)
        {
            TreeListNode node = null;
            bool expanded = false;

            foreach (dsSOLBEFEN.псХарактеристикиФункцийRow row in psds.псХарактеристикиФункций.Select(query, "Тип ASC"))
            {
                if (row.RowState == DataRowState.Deleted) continue;

                node = tList.AppendNode(new object[] { row["sel"], row.Шифр, row.Название, "", "" }, ptn);
                node.Tag = row;
                if (((bool)row["sel"]))
                {
                    if (fnode == null)
                        fnode = node;

                    expanded = true;
                    (node.ParentNode.Tag as DataRow)["sel"] = true;
                    node.ParentNode[0] = true;
                }
            }

            if (ptn != null)
                ptn.Expanded = expanded;
        }

        /// <summary>
        /// A checked box shows all groups; the rebuild keeps the marks because they live in the
        /// psds rows, not in the nodes.
        /// </summary>
        private void chkShowAll_CheckedChanged(object sender, EventArgs e)
        {
            only_selected_ps = !(chkShowAll.Checked);
            FillTree();
        }

        /// <summary>
        /// Replaces every link row of the target competence. It deletes the old rows, then adds one
        /// row per object from GetObjects, with FillParent filling in the codes for that level and
        /// every level above it.
        /// </summary>
        public void AcceptData()
        {
            if (ws == null || target_obj == null) return;
            DataRow[] drs = ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + target_obj["Код"].ToString());
            for (int i = drs.Length - 1; i >= 0; i--)
                drs[i].Delete();

            dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow row = null;
            foreach (DataRow node in GetObjects())
            {
                row = ws.plds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow();
                row.КодКомпетенции = (int)target_obj["Код"];
                FillParent(node, ref row);
                ws.plds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(row);
            }

            // Drops catalog rows in ws.plds that no remaining link references. An empty GetIN
            // result gives an empty filter, which selects all rows, so a level with no references
            // is emptied.
            CleanDT(ws.plds.псХарактеристикиФункций, GetIN(ws.plds.ПланыКомпетенцииПрофСтандарты, "КодХФ"));
            CleanDT(ws.plds.псФункции, GetIN(ws.plds.ПланыКомпетенцииПрофСтандарты, "КодТФ"));
            CleanDT(ws.plds.псОбобщенныеФункции, GetIN(ws.plds.ПланыКомпетенцииПрофСтандарты, "КодОТФ"));
            // Standards and groups are kept when either the competence links or the plan's
            // standard rows reference them; only rows outside both lists are removed.
            CleanDT(ws.plds.псСтандарты, GetIN(ws.plds.ПланыКомпетенцииПрофСтандарты, "КодПС") + " AND " + GetIN(ws.plds.ПланыПрофСтандарты, "КодПС"));
            CleanDT(ws.plds.псГруппы, GetIN(ws.plds.ПланыКомпетенцииПрофСтандарты, "КодГруппыПС") + " AND " + GetIN(ws.plds.ПланыПрофСтандарты, "КодГруппыПС"));
        }

        /// <summary>
        /// Rewrites the plan's ПланыПрофСтандарты rows for the current КодООП filter from the
        /// checked groups and standards. Notes are kept per group code, the first non-blank one for
        /// each group, and are copied onto the new rows. The affected catalog rows are then
        /// imported into or removed from ws.plds.
        /// </summary>
        public void AcceptDataPS()
        {
            // Must run first: it re-checks items that still have competence links and checks the
            // groups of checked standards, so the loops below see the final marks.
            CheckData();

            DataRow[] drs = ws.plds.ПланыПрофСтандарты.Select(ws.DefFilterOOPCode("КодООП", 0));

            Dictionary<int, string> description = new Dictionary<int,string>();

            foreach (dsSOLBEFEN.ПланыПрофСтандартыRow row in drs)
                if (!row.IsКодГруппыПСNull() && !row.IsNoteNull() && row.Note.Trim() != "" && !description.ContainsKey(row.КодГруппыПС))
                    description.Add(row.КодГруппыПС, row.Note);

            for (int i = drs.Length - 1; i >= 0; i--)
                drs[i].Delete();


            if (psds.псГруппы.Columns["sel"] != null)
            {
                dsSOLBEFEN.ПланыПрофСтандартыRow row1 = null;
                // Each checked group first gets a row with only КодГруппыПС set; the importing is
                // needed because the row's group must exist in ws.plds.
                foreach (dsSOLBEFEN.псГруппыRow row in psds.псГруппы.Select("sel = 1"))
                {
                    if (ws.plds.псГруппы.FindByКод(row.Код) == null)
                        ws.plds.псГруппы.ImportRow(row);

                    row1 = ws.plds.ПланыПрофСтандарты.NewПланыПрофСтандартыRow();
                    row1.КодПлана = ws.PRow.Код;

                    row1.КодГруппыПС = row.Код;

                    if (!row1.IsКодГруппыПСNull() && description.ContainsKey(row1.КодГруппыПС))
                        row1.Note = description[row1.КодГруппыПС];

                    // КодООП comes from the plan's КодООП when IsEqualsProfSt is true, otherwise
                    // from КодАктивногоООП. The int cast needs the helper to return a boxed int.
                    row1.КодООП = (int)((bool)ws.PParamRow["IsEqualsProfSt"] ? Global.GetValueIsDBNull(ws.PRow["КодООП"]) : Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]));

                    ws.plds.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(row1);
                }
            }

            dsSOLBEFEN.псСтандартыRow psrow = null;
            if (psds.псСтандарты.Columns["sel"] != null)
            {
                dsSOLBEFEN.ПланыПрофСтандартыRow row1 = null;
                foreach (dsSOLBEFEN.псСтандартыRow row in psds.псСтандарты.Select("sel = 1"))
                {
                    psrow = ws.plds.псСтандарты.FindByКод(row.Код);
                    if (psrow == null)
                        ws.plds.псСтандарты.ImportRow(row);
                    else
                    {
                        // An existing catalog row keeps its values, except that a missing group
                        // code is filled in and НеДействует is refreshed from the loaded catalog.
                        if (psrow.IsКодГруппыNull())
                            psrow["КодГруппы"] = row["КодГруппы"];
                        psrow["НеДействует"] = row["НеДействует"]; 
                    }


                    // The first standard of a group takes over the group-only row added above, and
                    // later standards get new rows. For example, with group 5 and standards 11 and
                    // 12, the row (5, null) becomes (5, 11) and a new row (5, 12) is added.
                    drs = ws.plds.ПланыПрофСтандарты.Select(ws.DefFilterOOPCode("КодООП", 0) + " AND КодГруппыПС = " + row.КодГруппы.ToString() + " AND КодПС is null");

                    if (drs.Length == 0)
                        row1 = ws.plds.ПланыПрофСтандарты.NewПланыПрофСтандартыRow();
                    else row1 = drs[0] as dsSOLBEFEN.ПланыПрофСтандартыRow;

                    row1.КодПлана = ws.PRow.Код;
                    row1.КодГруппыПС = row.КодГруппы;
                    row1.КодПС = row.Код;

                    if (!row1.IsКодГруппыПСNull() && description.ContainsKey(row1.КодГруппыПС))
                        row1.Note = description[row1.КодГруппыПС];

                    row1.КодООП = (int)((bool)ws.PParamRow["IsEqualsProfSt"] ? Global.GetValueIsDBNull(ws.PRow["КодООП"]) : Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]));
                    if (drs.Length == 0)
                        ws.plds.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(row1);
                }
            }

            // Removes standards and groups that no plan row references any more, then passes
            // ws.plds to the matching Diff import for the offline or online source.
            CleanDT(ws.plds.псСтандарты, GetIN(ws.plds.ПланыПрофСтандарты, "КодПС"));
            CleanDT(ws.plds.псГруппы, GetIN(ws.plds.ПланыПрофСтандарты, "КодГруппыПС"));
            if (ws.offline) Global.ImportPSFromMDB_Diff(ws.plds);
            else Global.ImportPSFromDB_Diff(ws.plds);
        }

        /// <summary>
        /// Reconciles marks before AcceptDataPS. Every group that has a checked standard is
        /// checked. A standard or group whose mark the user removed, seen as sel 0 among the
        /// modified rows, is re-checked when a competence link still refers to it. The warning is
        /// shown at most once per call.
        /// </summary>
        private void CheckData()
        {
            bool showq = false;
            DataView dv = new DataView(psds.псСтандарты, "sel = 1", "", DataViewRowState.CurrentRows);
            dsSOLBEFEN.псГруппыRow grow = null;
            foreach (DataRow row in dv.ToTable(true, new string[] { "КодГруппы" }).Rows)
            {
                grow = psds.псГруппы.FindByКод((int)Global.GetValueIsDBNull(row["КодГруппы"]));
                if (grow != null)
                    grow["sel"] = true;
            }

            foreach (dsSOLBEFEN.псСтандартыRow row in psds.псСтандарты.Select("sel = 0", "", DataViewRowState.ModifiedCurrent))
                if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодПС = " + row.Код.ToString()).Length > 0)
                {
                    if (!showq)
                    {
                        MessageBox.Show("За некоторыми профессиональными стандартами, с которых снята отметка, уже есть закрепление компетенций. Сначала уберите их, после измените набор профессиональных стандартов.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        showq = true;
                    }
                    row["sel"] = true;
                }

            foreach (dsSOLBEFEN.псГруппыRow row in psds.псГруппы.Select("sel = 0", "", DataViewRowState.ModifiedCurrent))
                if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодГруппыПС = " + row.Код.ToString()).Length > 0)
                {
                    if (!showq)
                    {
                        MessageBox.Show("За некоторыми профессиональными стандартами, с которых снята отметка, уже есть закрепление компетенций. Сначала уберите их, после измените набор профессиональных стандартов.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        showq = true;
                    }
                    row["sel"] = true;
                }
        }

        /// <summary>
        /// Returns a "not (Код IN (...))" filter over the distinct values of column Cl in the
        /// current rows of dt. For example, values 4, 4 and 9 give "not (Код IN (4,9))"; a table
        /// with no rows gives "".
        /// </summary>
        private string GetIN(DataTable dt, string Cl)
        {
            string s = "";
            DataView dv = new DataView(dt);
            foreach (DataRow row in dv.ToTable(true, new string[] { Cl }).Rows)
            {
                s += (s != "" ? "," : "") + Global.GetValueIsDBNull(row[Cl]).ToString();
            }

            if (s != "") s = "not (Код IN (" + s + "))";

            return s;
        }

        /// <summary>
        /// Deletes the rows matching sIN and then calls AcceptChanges, which commits every pending
        /// change on the table, imports included, so none of them remain marked as added or
        /// deleted.
        /// </summary>
        private void CleanDT(DataTable dt, string sIN)
        {
            DataRow[] drs = dt.Select(sIN);
            for (int i = drs.Length - 1; i >= 0; i--)
                drs[i].Delete();

            dt.AcceptChanges();
        }

        /// <summary>
        /// Collects, for each checked group, its deepest checked descendants; a checked item with
        /// no checked children is returned itself. For example, a checked group 2 whose only
        /// checked child is standard 10, which has no checked functions, yields the row for
        /// standard 10.
        /// </summary>
        public List<DataRow> GetObjects()
        {
            List<DataRow> objs = new List<DataRow>();
            foreach (dsSOLBEFEN.псГруппыRow row in psds.псГруппы.Select("sel = 1"))
                AddObjs(row, ref objs);

            return objs;
        }

        /// <summary>
        /// Descends one level per call using exact row types. At the function level, checked
        /// characteristics are added directly because they are the leaves.
        /// </summary>
        private void AddObjs(DataRow parent, ref List<DataRow> objs)
        {
            if (objs == null)
                objs = new List<DataRow>();

            DataRow[] drs = null;

            if (parent.GetType() == typeof(dsSOLBEFEN.псФункцииRow))
            {
                drs = psds.псХарактеристикиФункций.Select("sel = 1 AND КодФункции = " + (parent as dsSOLBEFEN.псФункцииRow).Код.ToString());
                if (drs.Length == 0)
                {
                    objs.Add(parent);
                    return;
                }

                foreach (dsSOLBEFEN.псХарактеристикиФункцийRow row in drs)
                    objs.Add(row);

                return;
            }

            if (parent.GetType() == typeof(dsSOLBEFEN.псОбобщенныеФункцииRow))
            {
                drs = psds.псФункции.Select("sel = 1 AND КодОбщФункции = " + (parent as dsSOLBEFEN.псОбобщенныеФункцииRow).Код.ToString());
                if (drs.Length == 0)
                {
                    objs.Add(parent);
                    return;
                }

                foreach (dsSOLBEFEN.псФункцииRow row in drs)
                    AddObjs(row, ref objs);

                return;
            }


            if (parent.GetType() == typeof(dsSOLBEFEN.псСтандартыRow))
            {
                drs = psds.псОбобщенныеФункции.Select("sel = 1 AND КодСтандарта = " + (parent as dsSOLBEFEN.псСтандартыRow).Код.ToString());
                if (drs.Length == 0)
                {
                    objs.Add(parent);
                    return;
                }

                foreach (dsSOLBEFEN.псОбобщенныеФункцииRow row in drs)
                    AddObjs(row, ref objs);
                return;
            }

            if (parent.GetType() == typeof(dsSOLBEFEN.псГруппыRow))
            {
                drs = psds.псСтандарты.Select("sel = 1 AND КодГруппы = " + (parent as dsSOLBEFEN.псГруппыRow).Код.ToString());
                if (drs.Length == 0)
                {
                    objs.Add(parent);
                    return;
                }

                foreach (dsSOLBEFEN.псСтандартыRow row in drs)
                    AddObjs(row, ref objs);
            }
        }

        /// <summary>
        /// Walks from the given row up to its group through the parent code columns. At each level
        /// it imports the catalog row into ws.plds when missing and sets that level's code on the
        /// link row. A characteristic fills all five codes; a standard fills only КодПС and
        /// КодГруппыПС. Parents are looked up in psds.
        /// </summary>
        private void FillParent(DataRow child, ref dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow cmptps)
        {
            if (child.GetType() == typeof(dsSOLBEFEN.псХарактеристикиФункцийRow))
            {
                if (ws.plds.псХарактеристикиФункций.FindByКод((child as dsSOLBEFEN.псХарактеристикиФункцийRow).Код) == null)
                    ws.plds.псХарактеристикиФункций.ImportRow(child);

                cmptps.КодХФ = (child as dsSOLBEFEN.псХарактеристикиФункцийRow).Код;
                FillParent(psds.псФункции.FindByКод((child as dsSOLBEFEN.псХарактеристикиФункцийRow).КодФункции), ref cmptps);
                return;
            }

            if (child.GetType() == typeof(dsSOLBEFEN.псФункцииRow))
            {
                if (ws.plds.псФункции.FindByКод((child as dsSOLBEFEN.псФункцииRow).Код) == null)
                    ws.plds.псФункции.ImportRow(child);

                cmptps.КодТФ = (child as dsSOLBEFEN.псФункцииRow).Код;
                FillParent(psds.псОбобщенныеФункции.FindByКод((child as dsSOLBEFEN.псФункцииRow).КодОбщФункции), ref cmptps);
                return;
            }

            if (child.GetType() == typeof(dsSOLBEFEN.псОбобщенныеФункцииRow))
            {
                if (ws.plds.псОбобщенныеФункции.FindByКод((child as dsSOLBEFEN.псОбобщенныеФункцииRow).Код) == null)
                    ws.plds.псОбобщенныеФункции.ImportRow(child);

                cmptps.КодОТФ = (child as dsSOLBEFEN.псОбобщенныеФункцииRow).Код;
                FillParent(psds.псСтандарты.FindByКод((child as dsSOLBEFEN.псОбобщенныеФункцииRow).КодСтандарта), ref cmptps);
                return;
            }

            if (child.GetType() == typeof(dsSOLBEFEN.псСтандартыRow))
            {
                if (ws.plds.псСтандарты.FindByКод((child as dsSOLBEFEN.псСтандартыRow).Код) == null)
                    ws.plds.псСтандарты.ImportRow(child);

                cmptps.КодПС = (child as dsSOLBEFEN.псСтандартыRow).Код;
                FillParent(psds.псГруппы.FindByКод((child as dsSOLBEFEN.псСтандартыRow).КодГруппы), ref cmptps);
                return;
            }

            if (child.GetType() == typeof(dsSOLBEFEN.псГруппыRow))
            {
                if (ws.plds.псГруппы.FindByКод((child as dsSOLBEFEN.псГруппыRow).Код) == null)
                    ws.plds.псГруппы.ImportRow(child);

                cmptps.КодГруппыПС = (child as dsSOLBEFEN.псГруппыRow).Код;
            }
        }

        /// <summary>
        /// Gives Наименование the remaining width. The loop runs over indexes 0 to Count-3,
        /// skipping index 2 (the name column itself), so the last two columns are not subtracted,
        /// and width is subtracted whether a column is visible or not. With the designer widths and
        /// a list 750 wide: 750 − 40 − 38 − 70 − 150 − 220 = 232.
        /// </summary>
        private void tList_Resize(object sender, EventArgs e)
        {
            int wsize = tList.Width - 40;
            for (int i = 0; i < tList.Columns.Count - 2; i++)
                wsize -= i == 2 ? 0 : tList.Columns[i].Width;

            tList.Columns["Наименование"].Width = wsize;
        }

        /// <summary>
        /// Writes the new check value into the row and the node while the edit is still in
        /// progress. Nodes without a row tag are ignored.
        /// </summary>
        private void tList_CellValueChanging(object sender, DevExpress.XtraTreeList.CellValueChangedEventArgs e)
        {
            if (e.Node.Tag == null)
                return;

            (e.Node.Tag as DataRow)["sel"] = e.Value;
            e.Node[0] = e.Value;

            // In plan mode, checking a standard also checks its group; unchecking leaves the group
            // unchanged.
            if (only_visible_ps && e.Node.Tag.GetType() == typeof(dsSOLBEFEN.псСтандартыRow) && Convert.ToBoolean(e.Value))
            {
                (e.Node.ParentNode.Tag as DataRow)["sel"] = e.Value;
                e.Node.ParentNode[0] = true;
            }

            // Closes the editor and ends the current edit right away, so each click is committed
            // immediately rather than when focus leaves the cell.
            tList.CloseEditor();
            tList.EndCurrentEdit();
        }

        /// <summary>
        /// True flips the Visible flag of the НеДействует filter set in the constructor to false,
        /// and false restores it. The guard makes the call do nothing when no filter is present.
        /// </summary>
        public void HideDisabled(bool value)
        {
            if (this.tList.FilterConditions.Count > 0)
                this.tList.FilterConditions[0].Visible = !value;
        }
    }
}
