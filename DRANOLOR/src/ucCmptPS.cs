/*
 * Shows the professional-standard data of the current plan as a five-level tree and lets the user
 * link competences to its nodes. FillTree builds the tree from the workspace tables псГруппы,
 * псСтандарты, псОбобщенныеФункции, псФункции and псХарактеристикиФункций, each node carrying its
 * DataRow in Tag. Double-clicking a node opens dlgCompetence, and CmptCard adds or deletes
 * ПланыКомпетенцииПрофСтандарты rows, then refreshes the Cmpt text of that node and of its
 * ancestors. Expand and collapse state is stored in a "collapse" column that Init adds to the five
 * tables. Init must run before FillTree or any toolbar handler, because they all read the shared
 * ws field.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList.Columns;
using System.Data;
using SOLBEFEN;
using static SOLBEFEN.dsSOLBEFEN;
using node = DevExpress.XtraTreeList.Nodes.TreeListNode;
using DevExpress.XtraTreeList;
using System.Drawing;
using System.Linq;

namespace DRANOLOR
{
    /// <summary>
    /// User control that hosts tList together with a toolbar whose buttons pick standards, refresh
    /// them from an imported set, set group spheres and toggle optional columns.
    /// </summary>
    public class ucCmptPS : UserControl
    {
        # region Конструктор
        /// <summary>
        /// Workspace that supplies the dataset (ws.plds), the current plan row and the display
        /// flags. It stays null until Init, and FillTree and the two main toolbar handlers return
        /// early while it is null.
        /// </summary>
        clsWorkSpace ws;
        /// <summary>
        /// Nothing in this class changes this flag, so OverloadGr always narrows groups and
        /// standards through GetFilter.
        /// </summary>
        private bool only_selected_ps = true;
        /// <summary>
        /// Set to false on the first user expand or collapse. From then on FillTree skips
        /// FirstView, so rebuilding the tree does not overwrite the user's layout.
        /// </summary>
        bool first_load = true;
        
        /// <summary>
        /// The control is unusable until Init supplies the workspace.
        /// </summary>
        public ucCmptPS()
        {
            InitializeComponent();
        }
        # endregion

        /// <summary>
        /// Stores the workspace, adds the "collapse" column where a table lacks it, and copies
        /// saved display flags onto column visibility and check items. The null checks keep
        /// repeated calls from adding duplicate columns.
        /// </summary>
        public void Init(clsWorkSpace ws)
        {
            // ws is assigned first because setting Checked below raises the CheckedChanged
            // handlers, and those handlers write back through ws.PParamRow.
            this.ws = ws;
            if (ws.plds.псГруппы.Columns["collapse"] == null)
            {
                ws.plds.псГруппы.Columns.Add(new DataColumn("collapse", typeof(bool)));
            }
            if (ws.plds.псСтандарты.Columns["collapse"] == null)
            {
                ws.plds.псСтандарты.Columns.Add(new DataColumn("collapse", typeof(bool)));
            }
            if (ws.plds.псОбобщенныеФункции.Columns["collapse"] == null)
            {
                ws.plds.псОбобщенныеФункции.Columns.Add(new DataColumn("collapse", typeof(bool)));
            }
            if (ws.plds.псФункции.Columns["collapse"] == null)
            {
                ws.plds.псФункции.Columns.Add(new DataColumn("collapse", typeof(bool)));
            }
            if (ws.plds.псХарактеристикиФункций.Columns["collapse"] == null)
            {
                ws.plds.псХарактеристикиФункций.Columns.Add(new DataColumn("collapse", typeof(bool)));
            }
            // A DBNull flag counts as false, so the column stays hidden until the user turns it
            // on.
            tList.Columns["ОсобыеУсловия"].Visible = ws.PParamRow["FlagVisibleSpecU"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleSpecU"] : false;
            bchiVisibleSpecU.Checked = ws.PParamRow["FlagVisibleSpecU"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleSpecU"] : false;
            // These two items are set only when the stored flag is true. With a null or false flag
            // they keep their designer state, and nothing in this control hides any column for
            // them.
            if (ws.PParamRow["FlagVisibleDocNumDateMT"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleDocNumDateMT"] : false)
            {
                bchiVisibleDocNumDateMT.Checked = (bool)ws.PParamRow["FlagVisibleDocNumDateMT"];
            };
            if (ws.PParamRow["FlagVisibleDocNumDateMU"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleDocNumDateMU"] : false)
            {
                bchiVisibleDocNumDateMU.Checked = (bool)ws.PParamRow["FlagVisibleDocNumDateMU"];
            };
            tList.Columns["НаименованиеВидаПрофДеятельности"].Visible = ws.PParamRow["FlagVisibleVDforPS"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleVDforPS"] : false;
            bchiVisibleVD.Checked = ws.PParamRow["FlagVisibleVDforPS"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleVDforPS"] : false;
            tList.Columns["УровеньКвалификации"].Visible = ws.PParamRow["FlagVisibleKvalif"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleKvalif"] : false;
            bchiVisibleKvalif.Checked = ws.PParamRow["FlagVisibleKvalif"] != DBNull.Value ? (bool)ws.PParamRow["FlagVisibleKvalif"] : false;

        }

        /// <summary>
        /// Gives outside code direct access to the inner TreeList, for example for printing or
        /// export.
        /// </summary>
        public DevExpress.XtraTreeList.TreeList treePS
        {
            get
            {
                return tList;
            }
        }

        /// <summary>
        /// Rebuilds the whole tree from the dataset. The defaults (hide empty nodes, ignore stored
        /// collapse state) decide how SetExpendedNode expands the new nodes.
        /// </summary>
        public void FillTree(bool flagHideEmpty = true, bool flagOnlyVisisble = false)
        {
            if (ws == null)
            {
                return;
            }
            if (ws.PRow == null)
            {
                return;
            }

            // Node creation is wrapped in BeginInit/BeginUnboundLoad so the tree does not lay
            // itself out again for every appended node.
            tList.BeginInit();
            tList.ClearNodes();
            tList.BeginUnboundLoad();
            OverloadGr();
            tList.EndUnboundLoad();
            tList.EndInit();
            // FirstView runs before SetExpendedNode, so the Expanded values set while building
            // nodes and by FirstView are overwritten by SetExpendedNode's rules.
            FirstView();
            SetExpendedNode(flagHideEmpty, flagOnlyVisisble);
            // Reapplies the sphere caption and image for the current ws.IsShowPSSphere and
            // repaints, so group names pick up or drop the sphere suffix.
            ShowSphereEx();
           
            tList.MoveFirst();
            tList.Refresh();
        }
        /// <summary>
        /// While first_load is set, expands the direct children of ptn, or the root nodes when ptn
        /// is null, and stops at the first child whose level is 2 or deeper. FillTree passes no
        /// argument, so in practice only the root group nodes are expanded.
        /// </summary>
        public void FirstView(node ptn = null)
        {
            if (!first_load) return;
            foreach (node tn in ptn != null ? ptn.Nodes : tList.Nodes)
            {
                if (tn.Level < 2) {
                    tn.Expanded = true;
                }
                else
                {
                    return;
                }
            }
        }

        /// <summary>
        /// Adds a root node for each group referenced by the plan, in КодГруппы order, and builds
        /// each group's subtree through OverloadPS. For example, if the plan's ПланыПрофСтандарты
        /// rows hold КодГруппыПС 3 and 5 and КодПС 10 and 11, groups are selected with " Код IN (3,
        /// 5)" and group 3's standards with "КодГруппы = 3 AND  Код IN (10, 11)".
        /// </summary>
        void OverloadGr(node ptn = null)
        {
            node ntn = null;
            foreach (псГруппыRow row in ws.plds.псГруппы.Select((only_selected_ps ? GetFilter() : ""), "КодГруппы ASC"))
            {
                // Rows already marked Deleted are skipped here and in every other Overload method,
                // so pending deletions never reach the tree.
                if (row.RowState != DataRowState.Deleted )
                {
                    // The values fill columns by position in tList.Columns order: Index, Name,
                    // Cmpt, EduForm, ОсобыеУсловия, УровеньКвалификации,
                    // НаименованиеВидаПрофДеятельности. A group fills only the first four.
                    ntn = tList.AppendNode(new object[]{ SOLBEFEN.Global.GetStrValueIsDBNull(row["КодГруппы"]), SOLBEFEN.Global.GetStrValueIsDBNull(row["Группа"]), "", ""}, ptn);
                    // The Tag holds the DataRow, and the rest of the class works out a node's
                    // level from the type of this row.
                    ntn.Tag = row;
                    // The stored collapse state sets the initial expansion. A row whose collapse
                    // value is null is written as not collapsed and starts expanded.
                    ntn.Expanded = !IsCollapse(row);
                    OverloadPS("КодГруппы = " + row.Код.ToString() + (only_selected_ps ? GetFilter(1) : ""), ntn);
                }
            }
        }

        /// <summary>
        /// Builds a DataTable filter from the plan's ПланыПрофСтандарты rows for the current ООП.
        /// With opt 0 it lists their КодГруппыПС values, and with opt 1 their КодПС values,
        /// prefixed with " AND " so the result can be appended to another condition.
        /// </summary>
        string GetFilter(int opt = 0)
        {
            string f_str = "";
            if (ws == null)
            {
                return f_str;
            }
            foreach (ПланыПрофСтандартыRow plpsrow in ws.plds.ПланыПрофСтандарты.Select(ws.DefFilterOOPCode("КодООП")))
            {
                // Each plan row contributes at most one code, and rows whose code is null are
                // skipped. Codes that repeat are listed again, which leaves the IN result
                // unchanged.
                if (opt == 1 && !plpsrow.IsКодПСNull())
                {
                    f_str += (f_str != "" ? ", " : "") + plpsrow.КодПС.ToString();
                }
                else
                {
                    if (opt == 0 && !plpsrow.IsКодГруппыПСNull())
                    {
                        f_str += (f_str != "" ? ", " : "") + plpsrow.КодГруппыПС.ToString();
                    }
                }
            }
            if (f_str != "")
            {
                // For example, codes 10 and 11 with opt 1 give " AND  Код IN (10, 11)".
                f_str = (opt == 1 ? " AND " : "") + " Код IN (" + f_str + ")";
            }
            if (f_str == "")
            {
                // With no codes the filter becomes "Код=0", so only rows whose Код is 0 can match,
                // and a plan with no linked standards shows no groups.
                f_str = (opt == 1 ? " AND " : "") + " Код=0";
            }
            return f_str;
        }

        /// <summary>
        /// Returns the sphere text that ws.GetPSSphere gives for a group node's Код. Any other
        /// node, or a null one, gives "".
        /// </summary>
        string GetPSSphere(node ptn)
        {
            if (ptn != null)
            {
                if (ptn.Tag != null)
                {
                    псГруппыRow psgRow = ptn.Tag as псГруппыRow;
                    if (psgRow != null)
                    {
                        return ws.GetPSSphere(psgRow.Код);
                    }
                }
            }
            return "";
        }

        /// <summary>
        /// Adds the standards matched by the query under the group node, ordered by НомерВГруппе,
        /// and builds each one's subtree. The Cmpt cell holds the competence text that
        /// ws.GetCmptStringForPS makes for the row.
        /// </summary>
        void OverloadPS(string query ="", node ptn = null)
        {
            node ntn = null;
            foreach (псСтандартыRow row in ws.plds.псСтандарты.Select(query, "НомерВГруппе ASC"))
            {
                if (row.RowState != DataRowState.Deleted)
                {
                    ntn = tList.AppendNode(new object[] { SOLBEFEN.Global.GetStrValueIsDBNull(row["НомерВГруппе"]), SOLBEFEN.Global.GetStrValueIsDBNull(row["НаименованиеСтандарта"]), ws.GetCmptStringForPS(row), "", "", "", SOLBEFEN.Global.GetStrValueIsDBNull(row["НаименованиеВидаПрофДеятельности"]) }, ptn);
                    ntn.Tag = row;
                    ntn.Expanded = !IsCollapse(row);
                    OverloadOTF("КодСтандарта = " + row.Код.ToString(), ntn);
                }
            }
        }

        /// <summary>
        /// Adds the generalized functions of one standard, ordered by Шифр. Before each node is
        /// added, the row's ТребованияОбразование text is normalized and written back to the row.
        /// </summary>
        void OverloadOTF(string query = "", node ptn = null)
        {
            node ntn = null;
            foreach (псОбобщенныеФункцииRow row in ws.plds.псОбобщенныеФункции.Select(query, "Шифр ASC"))
            {
                if (row.RowState != DataRowState.Deleted)
                {
                    // Trailing spaces and line breaks are trimmed, the text is split at '\r', and
                    // leftover '\n' characters are removed. For example, "a\r\n\r\nb\r\n " becomes
                    // "a\r\n\r\nb", splits into "a", "\n", "\nb", loses the lone "\n", and is
                    // trimmed to "a" and "b".
                    List<string> items = new List<string>(GetStringWithoutEndSymbol(row.ТребованияОбразование).Split(new char[] { '\r' }, StringSplitOptions.RemoveEmptyEntries));
                    items.RemoveAll(item => { return item == "\n"; });
                    for (int i = 0; i < items.Count; i++)
                    {
                        if (items[i].IndexOf('\n') != -1)
                        {
                            items[i] = items[i].Trim(new char[] { '\n' });
                        }
                    }
                    string[] res = items.ToArray();
                    // Only groups whose КодГруппы text is "01" or "02" get two extra blank lines
                    // at the end of both texts. These assignments change the DataRow itself, not
                    // only the node.
                    bool flag_sz = SOLBEFEN.Global.GetStrValueIsDBNull(row.псСтандартыRow.псГруппыRow["КодГруппы"]) == "01" || SOLBEFEN.Global.GetStrValueIsDBNull(row.псСтандартыRow.псГруппыRow["КодГруппы"]) == "02";
                    // The lines are joined with CRLF, and the trailing trim above runs again on
                    // every rebuild, so this column does not grow when FillTree is called
                    // repeatedly.
                    row.ТребованияОбразование = String.Join("\r\n", res) + (flag_sz ? "\r\n\r\n" : "");
                    row.ОсобыеУсловия += flag_sz ? "\r\n\r\n" : "";
                    // ОсобыеУсловия is trimmed again for display, so the blank lines appended
                    // above do not show in that cell. The qualification level goes to the sixth
                    // column.
                    ntn = tList.AppendNode(new object[] { SOLBEFEN.Global.GetStrValueIsDBNull(row["Шифр"]), SOLBEFEN.Global.GetStrValueIsDBNull(row["ОбобщеннаяФункция"]), ws.GetCmptStringForPS(row), row.ТребованияОбразование, GetStringWithoutEndSymbol(row.ОсобыеУсловия), row.УровеньКвалификации }, ptn);
                    ntn.Tag = row;
                    ntn.Expanded = !IsCollapse(row);
                    OverloadTF("КодОбщФункции = " + row.Код.ToString(), ntn);
                }
            }
        }

        /// <summary>
        /// Adds the labour functions of one generalized function, ordered by Шифр. They show the
        /// qualification level of their parent row, because they have none of their own in this
        /// code.
        /// </summary>
        void OverloadTF(string query = "", node ptn = null)
        {
            node ntn = null;
            foreach (псФункцииRow row in ws.plds.псФункции.Select(query, "Шифр ASC"))
            {
                if (row.RowState != DataRowState.Deleted)
                {
                    ntn = tList.AppendNode(new object[] { SOLBEFEN.Global.GetStrValueIsDBNull(row["Шифр"]), SOLBEFEN.Global.GetStrValueIsDBNull(row["Функция"]), ws.GetCmptStringForPS(row), "", "", row.псОбобщенныеФункцииRow.УровеньКвалификации }, ptn);
                    ntn.Tag = row;
                    ntn.Expanded = !IsCollapse(row);
                    OverloadTN("КодФункции = " + row.Код.ToString(), ntn);
                }
            }
        }

        /// <summary>
        /// Adds the leaf rows of one function, ordered by Тип. This level builds no further
        /// children.
        /// </summary>
        void OverloadTN(string query = "", node ptn = null)
        {
            node ntn = null;
            foreach (псХарактеристикиФункцийRow row in ws.plds.псХарактеристикиФункций.Select(query, "Тип ASC"))
            {
                if (row.RowState != DataRowState.Deleted)
                {
                    ntn = tList.AppendNode(new object[] { SOLBEFEN.Global.GetStrValueIsDBNull(row["Шифр"]), SOLBEFEN.Global.GetStrValueIsDBNull(row["Название"]), ws.GetCmptStringForPS(row), "" }, ptn);
                    ntn.Tag = row;
                    ntn.Expanded = !IsCollapse(row);
                }
            }
        }

        /// <summary>
        /// Removes trailing spaces, CR and LF. A null string throws, so callers pass only non-null
        /// text.
        /// </summary>
        string GetStringWithoutEndSymbol(string st)
        {
            char[] charsToTrim = { ' ', '\r', '\n' };
            return st.TrimEnd(charsToTrim);
        }

        /// <summary>
        /// Returns a row's stored collapse flag. Anything that is not a DataRow, including null,
        /// counts as collapsed, and a table without the column counts as expanded. A null value is
        /// first written as false, so a new row defaults to expanded.
        /// </summary>
        bool IsCollapse(object obj)
        {
            if (obj == null || !(obj is DataRow))
            {
                return true;
            }
            if ((obj as DataRow).Table.Columns["collapse"] == null)
            {
                return false;
            }
            if ((obj as DataRow).IsNull("collapse"))
            {
                SetCollapse(obj, false);
            }
            return (bool)(obj as DataRow)["collapse"];
        }

        /// <summary>
        /// Writes the flag, then calls AcceptChanges so the row is not left Modified by a UI
        /// toggle. AcceptChanges also commits any other pending edits on that same row.
        /// </summary>
        void SetCollapse(object obj, bool collapse)
        {
            if (obj == null || !(obj is DataRow))
            {
                return;
            }
            if ((obj as DataRow).Table.Columns["collapse"] == null)
            {
                return;
            }

            (obj as DataRow)["collapse"] = collapse;
            (obj as DataRow).AcceptChanges();

        }

        /// <summary>
        /// Remembers the user's choice in the row and ends the first-load phase. Nodes without a
        /// Tag are ignored.
        /// </summary>
        private void tList_AfterCollapse(object sender, NodeEventArgs e)
        {
            if (e.Node.Tag == null)
            {
                return;
            }
            SetCollapse(e.Node.Tag, true);
            first_load = false;
        }

        /// <summary>
        /// Mirrors the collapse handler and records the node as expanded.
        /// </summary>
        private void tList_AfterExpand(object sender, NodeEventArgs e)
        {
            if (e.Node.Tag == null)
            {
                return;
            }
            SetCollapse(e.Node.Tag, false);
            first_load = false;
        }

        /// <summary>
        /// Recursively sets Expanded and descends only into expanded nodes. With hide_empty, groups
        /// and standards are always expanded and other rows expand when ws.IsEmptyChildPSObject
        /// returns false. Without it, nodes follow their stored state when only_visible is set and
        /// are all expanded otherwise. With FillTree's defaults, an empty function node stays
        /// collapsed while its standard stays open.
        /// </summary>
        public void SetExpendedNode(bool hide_empty, bool only_visible, node ptn = null)
        {
            foreach (node tn in ptn != null ? ptn.Nodes : tList.Nodes)
            {
                bool IsEmptyNode = false;
                bool flagForCollapse = only_visible ? !IsCollapse(tn.Tag) : true;
                if (hide_empty)
                {
                    IsEmptyNode = tn.Tag.GetType() == typeof(псГруппыRow) || tn.Tag.GetType() == typeof(псСтандартыRow);
                }
                tn.Expanded = (hide_empty ? !ws.IsEmptyChildPSObject(tn.Tag) || IsEmptyNode : flagForCollapse);
                if (tn.Expanded)
                {
                    SetExpendedNode(hide_empty, only_visible, tn);
                }
            }
        }

        /// <summary>
        /// Recursively hides nodes for which ws.IsEmptyPSObject(tag, true) is true when hide_empty
        /// is set, and shows every node otherwise. The children of a hidden node are left as they
        /// were.
        /// </summary>
        public void SetVisibilityNode(bool hide_empty, node ptn = null)
        {
            foreach (node tn in ptn != null ? ptn.Nodes : tList.Nodes)
            {
                tn.Visible = (hide_empty ? !ws.IsEmptyPSObject(tn.Tag, true) : true);
                if(tn.Visible)
                {
                    SetVisibilityNode(hide_empty, tn);
                }
            }
        }

        /// <summary>
        /// Double-click is the editing gesture. The designer turns off AllowExpandOnDblClick so it
        /// does not also toggle the node, and group nodes are excluded.
        /// </summary>
        private void tList_DoubleClick(object sender, EventArgs e)
        {
            node ntn = (sender as TreeList).FocusedNode;
            if (ntn == null)
            {
                return;
            }
            if (ntn.Tag == null)
            {
                return;
            }
            if (ntn.Tag.GetType() == typeof(псГруппыRow))
            {
                return;
            }
            CmptCard(ws, ntn);
            // Refreshes the node's competence text whatever the dialog returned.
            ntn["Cmpt"] = ws.GetCmptStringForPS(ntn.Tag);
        }

        /// <summary>
        /// Applies the competence choices from dlgCompetence to the link table
        /// ПланыКомпетенцииПрофСтандарты. A newly selected competence gets a link row, and a
        /// deselected one loses its rows. A child competence also keeps its parent competence
        /// linked at the parent node.
        /// </summary>
        void CmptCard(clsWorkSpace ws, node node)
        {
            if (node.Tag == null)
            {
                return;
            }
            dlgCompetence dlg = new dlgCompetence(ws, node.Tag);
            dlg.ShowDialog();
            if (dlg.DialogResult == DialogResult.OK)
            {
                ПланыКомпетенцииПрофСтандартыRow cmptps = null;
                DataRow[] sel = null;
                foreach (ПланыКомпетенцииRow cpcRow in dlg.ChangedCmpt())
                {
                    // An existing link is one with this competence code that also matches the
                    // condition ws.GetQueryCmpt builds for the node's row.
                    sel = ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cpcRow.Код.ToString() + " AND " + ws.GetQueryCmpt(node.Tag, false));
                    if (sel.Length == 0 && (bool)cpcRow["Select"])
                    {
                        cmptps = ws.plds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow();
                        cmptps.КодКомпетенции = cpcRow.Код;
                        // A competence without a parent gets the full chain of codes up to the
                        // group. A child competence records only the node's own level, because
                        // with_parent is false. For example, on function 7 under generalized
                        // function 3, standard 2 and group 1, a root competence 15 gets КодТФ 7,
                        // КодОТФ 3, КодПС 2 and КодГруппыПС 1.
                        FillParent((DataRow)node.Tag, ref cmptps, cpcRow.IsКодРодителяNull());
                        ws.plds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(cmptps);
                        // For a child competence, the parent competence is linked to the parent
                        // node, with its full chain of codes, unless such a link already exists.
                        if (!cpcRow.IsКодРодителяNull() && node.ParentNode != null)
                        {
                            if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cpcRow.КодРодителя.ToString() + " AND " + ws.GetQueryCmpt(node.ParentNode.Tag, false)).Length == 0)
                            {
                                cmptps = ws.plds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow();
                                cmptps.КодКомпетенции = cpcRow.КодРодителя;
                                FillParent((DataRow)node.ParentNode.Tag, ref cmptps);
                                ws.plds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(cmptps);
                            }
                        }
                    }
                    else
                    {
                        if(sel.Length != 0 && !(bool)cpcRow["Select"])
                        {
                            // Rows are deleted in reverse order through the array taken by Select,
                            // so the loop never depends on the table's current contents.
                            for (int i = sel.Length -1; i >= 0; i--)
                            {
                                sel[i].Delete();
                            }
                            // After a child is removed, DeleteCmptParent decides whether the
                            // parent competence's link on the parent node should go too.
                            if (!cpcRow.IsКодРодителяNull())
                            {
                                DeleteCmptParent(ws, cpcRow, node);
                            }
                        }
                    }
                }
                node["Cmpt"] = ws.GetCmptStringForPS(node.Tag);
                // Ancestor texts change with the links, so every ancestor up to but not including
                // the group is refreshed.
                FillParentNode(ws, node.ParentNode);    
            }
        }

        /// <summary>
        /// Walks up from the given node and recomputes Cmpt on each ancestor. It stops at null or
        /// at a group node, which has no competence text.
        /// </summary>
        void FillParentNode(clsWorkSpace ws, node node)
        {
            if (node == null)
            {
                return;
            }
            if (node.Tag.GetType() == typeof(псГруппыRow))
            {
                return;
            }
            node["Cmpt"] = ws.GetCmptStringForPS(node.Tag);
            FillParentNode(ws, node.ParentNode);
        }

        /// <summary>
        /// Depth-first pre-order search over the whole subtree. It compares the cell's ToString
        /// with the value's ToString and returns the first node that matches, or null.
        /// </summary>
        node FindNode(string field_name, object value, node parent_node = null)
        {
            node ret_node = null;
            foreach (node tn in parent_node == null? tList.Nodes : parent_node.Nodes)
            {
                if (tn[field_name].ToString() == value.ToString())
                {
                    return tn;
                }
                else
                {
                    ret_node = FindNode(field_name, value, tn);
                    if (ret_node != null)
                    {
                        return ret_node;
                    }
                }
            }
            return ret_node;
        }

        string GetIN(DataTable dt, string Cl)
        {
            string val = "";
                DataView dv = new DataView(dt);
                foreach (DataRow dr in dv.ToTable(true, Cl).Rows)
                {
                    val += (val != "" ? "," : "") + SOLBEFEN.Global.GetValueIsDBNull(dr[Cl]).ToString();
                }
                if (val != "")
                {
                    val = "not (Код IN (" + val + "))";
                }
            return val;
        }


        void CleanDT(DataTable dt, string sIN)
        {
            DataRow[] clean_row = dt.Select(sIN);
            for (int i = clean_row.Length - 1; i >=0 ; i-- )
            {
                clean_row[i].Delete();
            }
            dt.AcceptChanges();
        }


        /// <summary>
        /// Records in cmptps the code for the child row's level, then, when with_parent is set,
        /// recurses to the parent row found by its key. Recursive calls use the default true, so
        /// one call fills every level from the child up to the group. A row whose Код is not in the
        /// workspace table is imported there first.
        /// </summary>
        void FillParent(DataRow child, ref ПланыКомпетенцииПрофСтандартыRow cmptps, bool with_parent = true)
        {
            if (child.GetType() == typeof(псХарактеристикиФункцийRow))
            {
                if (ws.plds.псХарактеристикиФункций.FindByКод((child as псХарактеристикиФункцийRow).Код) == null)
                {
                    ws.plds.псХарактеристикиФункций.ImportRow(child);
                }
                cmptps.КодХФ = (child as псХарактеристикиФункцийRow).Код;
                if (with_parent)
                {
                    FillParent(ws.plds.псФункции.FindByКод((child as псХарактеристикиФункцийRow).КодФункции), ref cmptps);
                }
            }
            else
            {
                if (child.GetType() == typeof(псФункцииRow))
                {
                    if (ws.plds.псФункции.FindByКод((child as псФункцииRow).Код) == null)
                    {
                        ws.plds.псФункции.ImportRow(child);
                    }
                    cmptps.КодТФ = (child as псФункцииRow).Код;
                    if (with_parent)
                    {
                        FillParent(ws.plds.псОбобщенныеФункции.FindByКод((child as псФункцииRow).КодОбщФункции), ref cmptps);
                    }
                }
                else
                {
                    if (child.GetType() == typeof(псОбобщенныеФункцииRow))
                    {
                        if (ws.plds.псОбобщенныеФункции.FindByКод((child as псОбобщенныеФункцииRow).Код) == null)
                        {
                            ws.plds.псОбобщенныеФункции.ImportRow(child);
                        }
                        cmptps.КодОТФ = (child as псОбобщенныеФункцииRow).Код;
                        if (with_parent)
                        {
                            FillParent(ws.plds.псСтандарты.FindByКод((child as псОбобщенныеФункцииRow).КодСтандарта), ref cmptps);
                        }
                    }
                    else
                    {
                        if (child.GetType() == typeof(псСтандартыRow))
                        {
                            if (ws.plds.псСтандарты.FindByКод((child as псСтандартыRow).Код) == null)
                            {
                                ws.plds.псСтандарты.ImportRow(child);
                            }
                            cmptps.КодПС = (child as псСтандартыRow).Код;
                            if (with_parent)
                            {
                                FillParent(ws.plds.псГруппы.FindByКод((child as псСтандартыRow).КодГруппы), ref cmptps);
                            }
                        }
                        else
                        {
                            // Group is the top level, so the recursion ends here.
                            if (child.GetType() == typeof(псГруппыRow))
                            {
                                if (ws.plds.псГруппы.FindByКод((child as псГруппыRow).Код) == null)
                                {
                                    ws.plds.псГруппы.ImportRow(child);
                                }
                                cmptps.КодГруппыПС = (child as псГруппыRow).Код;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Deletes the parent competence's link on the parent node only when no sibling competence
        /// (same КодРодителя, different Код) is still linked to any row that shares the node's
        /// parent. For example, with 16 and 17 under 15, removing 16 from function 7 keeps 15 on
        /// generalized function 3 if 17 is linked to any function under 3.
        /// </summary>
        void DeleteCmptParent(clsWorkSpace ws, ПланыКомпетенцииRow cmpt, node node)
        {
            bool flag_delete_parent = false;
            foreach (ПланыКомпетенцииRow pkRow in ws.plds.ПланыКомпетенции.Select("Код <> " + cmpt.Код.ToString() + " AND КодРодителя=" + cmpt.КодРодителя.ToString()))
            {
                if (IsNotCmptPSNull((DataRow)node.Tag, pkRow))
                {
                    flag_delete_parent = true;
                    break;
                }
            }
            if (!flag_delete_parent)
            {
                // A node without a parent has no level above it to clean up.
                if (node.ParentNode == null)
                {
                    return;
                }
                foreach (DataRow delRow in ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cmpt.КодРодителя.ToString() + " AND " + ws.GetQueryCmpt(node.ParentNode.Tag, false)))
                {
                    (delRow as ПланыКомпетенцииПрофСтандартыRow).Delete();
                }
            }
        }

        /// <summary>
        /// Returns true when the competence is linked to the child row or to any row that shares
        /// its parent: functions under the same generalized function, generalized functions under
        /// the same standard, and so on. A group row falls through every branch and gives false.
        /// </summary>
        bool IsNotCmptPSNull(DataRow child, ПланыКомпетенцииRow cmpt)
        {
            if (child.GetType() == typeof(псХарактеристикиФункцийRow))
            {
                foreach (псХарактеристикиФункцийRow charRow in ws.plds.псХарактеристикиФункций.Select("КодФункции=" + (child as псХарактеристикиФункцийRow).КодФункции.ToString()))
                {
                    if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cmpt.Код.ToString() + " AND " + ws.GetQueryCmpt(charRow, true)).Length != 0)
                    {
                        return true;
                    }
                }
            }
            else
            {
                if (child.GetType() == typeof(псФункцииRow))
                {
                    foreach (псФункцииRow funcRow in ws.plds.псФункции.Select("КодОбщФункции=" + (child as псФункцииRow).КодОбщФункции.ToString()))
                    {
                        if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cmpt.Код.ToString() + " AND " + ws.GetQueryCmpt(funcRow, true)).Length != 0)
                        {
                            return true;
                        }
                    }
                }
                else
                {
                    if (child.GetType() == typeof(псОбобщенныеФункцииRow))
                    {
                        foreach (псОбобщенныеФункцииRow ofuncRow in ws.plds.псОбобщенныеФункции.Select("КодСтандарта=" + (child as псОбобщенныеФункцииRow).КодСтандарта.ToString()))
                        {
                            if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cmpt.Код.ToString() + " AND " + ws.GetQueryCmpt(ofuncRow, true)).Length != 0)
                            {
                                return true;
                            }
                        }
                    }
                    else
                    {
                        if (child.GetType() == typeof(псСтандартыRow))
                        {
                            foreach (псСтандартыRow psRow in ws.plds.псСтандарты.Select("КодГруппы=" + (child as псСтандартыRow).КодГруппы.ToString()))
                            {
                                if (ws.plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции = " + cmpt.Код.ToString() + " AND " + ws.GetQueryCmpt(psRow, true)).Length != 0)
                                {
                                    return true;
                                }
                            }
                        }
                    }
                }
            }
            return false;
        }


        /// <summary>
        /// Colors cells by tree level. Levels 0 and 1 get a vertical gradient, level 0 is bold, and
        /// deeper leaf nodes fall to the default WhiteSmoke. Global.UpVOColorStyle 2 switches to
        /// the second palette.
        /// </summary>
        private void tList_NodeCellStyle(object sender, GetCustomNodeCellStyleEventArgs e)
        {
             Color npLevel0 = Color.FromArgb(255, 221, 236, 254);
             Color npLevel0_2 = Color.FromArgb(255, 132, 171, 228);
             Color npLevel1 = Color.FromArgb(255, 247, 251, 255);
             Color npLevel1_2 = Color.FromArgb(255, 154, 190, 243);
             Color npLevel2 = Color.FromArgb(255, 193, 216, 247);
             Color npLevel3 = Color.FromArgb(255, 221, 236, 254);
            if (Global.UpVOColorStyle == 2)
            {
                npLevel0 = Color.FromArgb(255, 244, 247, 222);
                npLevel0_2 = Color.FromArgb(255, 184, 199, 146);
                npLevel1 = Color.FromArgb(255, 254, 255, 244);
                npLevel1_2 = Color.FromArgb(255, 197, 207, 170);
                npLevel2 = Color.FromArgb(255, 223, 230, 195);
                npLevel3 = Color.FromArgb(255, 244, 247, 222);
            }
            switch (e.Node.Level)
            {
                case 0:
                    e.Appearance.BackColor = npLevel0;
                    e.Appearance.BackColor2 = npLevel0_2;
                    e.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
                    e.Appearance.Font = new Font("Tahoma", 8.0f, FontStyle.Bold);
                    break;
                case 1:
                    e.Appearance.BackColor = npLevel1;
                    e.Appearance.BackColor2 = npLevel1_2;
                    e.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
                    e.Appearance.Font = new Font("Tahoma", 8.0f);
                    break;
                case 2:
                    e.Appearance.BackColor = npLevel2;
                    e.Appearance.Font = new Font("Tahoma", 8.0f);
                    break;
                case 3:
                    e.Appearance.BackColor = npLevel3;
                    e.Appearance.Font = new Font("Tahoma", 8.0f);
                    break;
                default:
                    e.Appearance.BackColor = System.Drawing.Color.WhiteSmoke;
                    e.Appearance.Font = new Font("Tahoma", 8.0f);
                    break;
            }
        }

        /// <summary>
        /// Lets the user choose the plan's standards and rebuilds the tree when the dialog returns
        /// OK. It refuses while the plan has no КодООП, because the plan's standards are filtered
        /// by it.
        /// </summary>
        private void btnPSEdit_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (ws == null)
            {
                return;
            }
            if (ws.PRow == null)
            {
                return;
            }
            if (ws.PRow.IsКодООПNull())
            {
                MessageBox.Show("Не указан код направления/специальности. Выбор профессиональных стандартов недоступен.", "Внимание!", MessageBoxButtons.OK);
                return;
            }
            dlgPSList dpl = new dlgPSList(ws);
            if (dpl.ShowDialog() == DialogResult.OK)
            {
                FillTree();
            }
            Cursor curs = this.Cursor;
            Cursor = Cursors.WaitCursor;
            Cursor = curs;
        }

        /// <summary>
        /// Updates the plan's standards from a separately loaded set (chds) wherever the loaded
        /// copy has a later ДатаСохранения. It copies name and order fields, moves the standard to
        /// another group when the group differs, and merges the generalized functions. The tree is
        /// rebuilt only if new functions were imported.
        /// </summary>
        private void btnUpdateNamePS_ItemClick(object sender, ItemClickEventArgs e)
        {
            if (ws == null)
            {
                return;
            }
            if (ws.PRow == null)
            {
                return;
            }
            Cursor curs = this.Cursor;
            Cursor = Cursors.WaitCursor;
            dsSOLBEFEN chds = new dsSOLBEFEN();
            if (ws.offline)
            { 
                chds = SOLBEFEN.Global.ImportPSFromMDB("");
            }
            else
            {
                chds = SOLBEFEN.Global.ImportPSFromMDB("");
            }
            bool flagFillInfo = false;
            foreach (ПланыПрофСтандартыRow psRow in ws.plds.ПланыПрофСтандарты.Select(ws.DefFilterOOPCode("КодООП")))
            {
                
                if (!psRow.IsКодПСNull())
                {
                    //если загруженный из компонента больше чем в основной базе
                    псСтандартыRow chPSRow = chds.псСтандарты.FindByКод(psRow.КодПС);
                    псСтандартыRow PSRow = ws.plds.псСтандарты.FindByКод(psRow.КодПС);
                    if (chPSRow != null && PSRow != null && Convert.ToDateTime(PSRow["ДатаСохранения"]) < Convert.ToDateTime(chPSRow["ДатаСохранения"])) 
                    {
                        // DataRow does not override Equals, so this compares references. A row
                        // from chds is never the same object as one in ws.plds, so the block runs
                        // whenever the date check passes.
                        if (!PSRow.Equals(chPSRow))
                        {
                            PSRow["НаименованиеСтандарта"] = chPSRow["НаименованиеСтандарта"];
                            PSRow["МинюстДата"] = chPSRow["МинюстДата"];
                            PSRow["МинюстНомер"] = chPSRow["МинюстНомер"];
                            PSRow["ПриказДата"] = chPSRow["ПриказДата"];
                            PSRow["ПриказНомер"] = chPSRow["ПриказНомер"];
                            // The node is looked up by the standard's row, which is its tag.
                            node selNode = tList.FindNode(n => n.Tag == PSRow);
                            // When the standard has no node, continue also skips UpdateOTF below
                            // for this standard.
                            if (selNode == null)
                            {
                                continue;
                            }
                            selNode["Name"] = PSRow.НаименованиеСтандарта;
                            if (chPSRow.IsКодГруппыNull())
                            {
                                continue;
                            }
                            // The group changed: the group row is imported if missing, then the
                            // standard and the plan row are pointed at the new group.
                            if (!PSRow["КодГруппы"].Equals(chPSRow["КодГруппы"]))
                            {
                                псГруппыRow gpsRow = chds.псГруппы.FindByКод(chPSRow.КодГруппы);
                                if (ws.plds.псГруппы.FindByКод(chPSRow.КодГруппы) == null)
                                {
                                    ws.plds.псГруппы.ImportRow(gpsRow);
                                }
                                // The node is looked up before КодГруппы is overwritten on the
                                // next line, so the search uses the old value.
                                selNode = FindNode("Index", SOLBEFEN.Global.GetStrValueIsDBNull(PSRow["КодГруппы"]));
                                PSRow["КодГруппы"] = chPSRow["КодГруппы"];
                                psRow["КодГруппыПС"] = chPSRow["КодГруппы"];
                                if (selNode == null)
                                {
                                    // With no matching node the data is already updated, but the
                                    // rename and UpdateOTF for this standard are skipped.
                                    continue;
                                }
                                selNode["Index"] = gpsRow.КодГруппы.ToString();
                                selNode["Name"] = gpsRow.Группа;
                            }

                          

                        }
                        // The loaded functions of this standard are merged in Шифр order.
                        // flagFillInfo is passed by ref so that any import triggers a rebuild.
                        UpdateOTF(ref flagFillInfo, chds.псОбобщенныеФункции.Select("КодСтандарта = " + psRow.КодПС.ToString(), "Шифр ASC"));
                    }
                }
            }
            if (flagFillInfo)
            {
                FillTree();
            }
            Cursor = curs;
        }

        /// <summary>
        /// Merges loaded generalized functions into ws.plds. Existing rows get their values copied
        /// and their node cells refreshed, and unknown rows with a non-blank Шифр are imported and
        /// set flagFillInfo.
        /// </summary>
        void UpdateOTF(ref bool flagFillInfo, DataRow[] source)
        {
            foreach (псОбобщенныеФункцииRow subChRow in source)
            {
                if (subChRow.RowState != DataRowState.Deleted)
                {
                    псОбобщенныеФункцииRow subDestRow = ws.plds.псОбобщенныеФункции.FindByКод(subChRow.Код);
                    if (subDestRow != null)
                    {
                        if (!subDestRow.Equals(subChRow))
                        {
                            // The node is looked up by the function's row, which is its tag.
                            node nn = tList.FindNode(n => n.Tag == subDestRow);
                            SOLBEFEN.Global.ImportDataRow(subChRow, subDestRow);
                            if (nn == null)
                            {
                                // return leaves the whole loop, so the remaining source rows are
                                // not processed once a changed row has no node.
                                return;
                            }
                            nn["Index"] = subDestRow.Шифр;
                            nn["Name"] = subDestRow.ОбобщеннаяФункция;
                            nn["EduForm"] = subDestRow.ТребованияОбразование;
                        }
                    }
                    else
                    {
                        if (SOLBEFEN.Global.GetStrValueIsDBNull(subChRow["Шифр"]) != "")
                        {
                            ws.plds.псОбобщенныеФункции.ImportRow(subChRow);
                            flagFillInfo = true;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Swaps the glyph and saves the flag to PParamRow. Unlike the other toggles, no column of
        /// this tree is shown or hidden.
        /// </summary>
        private void bchiVisibleDocNumDateMT_CheckedChanged(object sender, ItemClickEventArgs e)
        {
            bchiVisibleDocNumDateMT.Glyph = bchiVisibleDocNumDateMT.Checked ? DRANOLOR.Properties.Resources.green_r : DRANOLOR.Properties.Resources.grayR;
            if (ws.PParamRow != null)
            {
                ws.PParamRow.FlagVisibleDocNumDateMT = bchiVisibleDocNumDateMT.Checked;
            }
        }

        private void bchiVisibleDocNumDateMU_CheckedChanged(object sender, ItemClickEventArgs e)
        {
            bchiVisibleDocNumDateMU.Glyph = bchiVisibleDocNumDateMU.Checked ? DRANOLOR.Properties.Resources.green_r : DRANOLOR.Properties.Resources.grayR;
            if (ws.PParamRow != null)
            {
                ws.PParamRow.FlagVisibleDocNumDateMU = bchiVisibleDocNumDateMU.Checked;
            }
        }

        /// <summary>
        /// Keeps the glyph, caption, saved flag and column visibility in step. Init sets Checked,
        /// which runs this handler, so the saved flag is written back there too.
        /// </summary>
        private void bchiVisibleSpecU_CheckedChanged(object sender, ItemClickEventArgs e)
        {
            bchiVisibleSpecU.Glyph = bchiVisibleSpecU.Checked ? DRANOLOR.Properties.Resources.green_r : DRANOLOR.Properties.Resources.grayR;
            bchiVisibleSpecU.Caption = bchiVisibleSpecU.Checked ? "Скрыть столбец 'Особые условия допуска к работе'" : "Показать столбец 'Особые условия допуска к работе'";
            if (ws.PParamRow != null)
            {
                ws.PParamRow.FlagVisibleSpecU = bchiVisibleSpecU.Checked;
            }
            tList.Columns["ОсобыеУсловия"].Visible = bchiVisibleSpecU.Checked;
        }

        private void bchiVisibleKvalif_CheckedChanged(object sender, ItemClickEventArgs e)
        {
            bchiVisibleKvalif.Glyph = bchiVisibleKvalif.Checked ? DRANOLOR.Properties.Resources.green_r : DRANOLOR.Properties.Resources.grayR;
            bchiVisibleKvalif.Caption = bchiVisibleKvalif.Checked ? "Скрыть столбец 'Уровень (подуровень) квалификации'" : "Показать столбец 'Уровень (подуровень) квалификации'";
            if (ws.PParamRow != null)
            {
                ws.PParamRow.FlagVisibleKvalif = bchiVisibleKvalif.Checked;
            }
            tList.Columns["УровеньКвалификации"].Visible = bchiVisibleKvalif.Checked;
        }
        
        private void bchiVisibleVD_CheckedChanged(object sender, ItemClickEventArgs e)
        {
            bchiVisibleVD.Glyph = bchiVisibleVD.Checked ? DRANOLOR.Properties.Resources.green_r : DRANOLOR.Properties.Resources.grayR;
            bchiVisibleVD.Caption = bchiVisibleVD.Checked ? "Скрыть столбец 'Вид профессиональной деятельности'" : "Показать столбец 'Вид профессиональной деятельности'";
            if (ws.PParamRow != null)
            {
                ws.PParamRow.FlagVisibleVDforPS = bchiVisibleVD.Checked;
            }
            tList.Columns["НаименованиеВидаПрофДеятельности"].Visible = bchiVisibleVD.Checked;
        }

        private void tList_AllowMergeRowCells(object sender, XTreeList.AllowMergeRowCellsEventArgs e)
        {
            e.Merge = e.Node.Tag?.ToString() == "[note]" ? DevExpress.Utils.DefaultBoolean.True : DevExpress.Utils.DefaultBoolean.False;
        }

        /// <summary>
        /// Nodes whose Tag renders as "[note]" may be edited in any column. On other nodes the Cmpt
        /// and Index cells never open an editor, and no focused column cancels editing.
        /// </summary>
        private void tList_ShowingEditor(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if(tList.FocusedNode == null || tList.FocusedNode.Tag.ToString() == "[note]")
            { return; }
            if (tList.FocusedColumn == null) { e.Cancel = true; return; }
            string colName = tList.FocusedColumn.FieldName;
            if(colName == "Cmpt" || colName == "Index")
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Computes row height by hand, because the designer turns AutoNodeHeight off. For each
        /// visible column the cell text is split at CRLF and then at spaces, and a line is counted
        /// whenever the next word would overflow the column. The height is the line count times the
        /// tallest word height in that column, and the largest result over all columns wins.
        /// </summary>
        private void tList_CalcNodeHeight(object sender, CalcNodeHeightEventArgs e)
        {

            int i = 1;
            Graphics gStr = tList.CreateGraphics();
            int spaceHeight = 0;
            foreach(TreeListColumn tc in tList.Columns)
            {
                if(tc.Visible)
                {
                    // A note node measures only its first visible column and wraps against the
                    // tree width minus the indent, matching a cell that spans the whole row.
                    bool isNote = e.Node.Tag.ToString() == "[note]";
                    if(isNote && i > 1)
                    {
                        return;
                    }
                    string globText = tList.GetRowCellDisplayText(e.Node, tc);
                    Font f = tList.Columns[tc.FieldName].AppearanceCell.Font;
                    float MeasureStringSpaceWidth = (float)Math.Ceiling(gStr.MeasureString(" ", f).Width);


                    string[] globStr = globText.Split(new string[] { "\r\n" }, StringSplitOptions.None);
                    int strKol = 1;
                    for (int s = 0; s < globStr.Length; s++)
                    {
                        string[] sString = globStr[s].Split(' ');
                        float strWidth = 0;
                        for (int j = 0; j < sString.Length; j++)
                        {
                            float gWidth = (float)Math.Ceiling(gStr.MeasureString(sString[j], f).Width);
                            // For example, with a column 100 wide, words 40, 40 and 40, and a
                            // space 4: 44 fits, 88 fits, and 88 + 40 = 128 overflows, so strKol
                            // becomes 2 and the width restarts at 40.
                            if (strWidth + gWidth + (j == sString.Length - 1 ? 0 : MeasureStringSpaceWidth) > (isNote? tList.Width - (e.Node.Level* tList.TreeLevelWidth) : tc.Width))
                            {
                                strKol++;
                                spaceHeight = 0;
                                strWidth = gWidth + (j == sString.Length - 1 ? 0 : MeasureStringSpaceWidth);
                            }
                            else
                            {
                                strWidth += gWidth + (j == sString.Length - 1 ? 0 : MeasureStringSpaceWidth);
                            }
                            spaceHeight = (int)Math.Max(spaceHeight, gStr.MeasureString(sString[j], f).Height);
                        }
                        // Every CRLF break starts a new line, even when the part before it was
                        // short.
                        if (s != globStr.Length - 1)
                        {
                            strKol++;
                        }
                    }
                    e.NodeHeight = Math.Max(strKol * spaceHeight, e.NodeHeight);
                    i++;
                }
            }
        }

        /// <summary>
        /// Marks the Index cell of note rows with a flat green fill.
        /// </summary>
        private void tList_CustomDrawNodeCell(object sender, CustomDrawNodeCellEventArgs e)
        {
            if(e.Node.Tag.ToString() == "[note]" && e.Column.FieldName == "Index")
            {
                e.Appearance.BackColor = Color.PaleGreen;
                e.Appearance.BackColor2 = Color.PaleGreen;
            }
        }

        /// <summary>
        /// Flips whether group names show their sphere and refreshes the caption, image and painted
        /// text.
        /// </summary>
        private void bbiShowSphere_ItemClick(object sender, ItemClickEventArgs e)
        {
            ws.IsShowPSSphere = !ws.IsShowPSSphere;
            ShowSphereEx();
        }
        /// <summary>
        /// Refreshing the tree reruns CustomColumnDisplayText, which appends the sphere to group
        /// names when IsShowPSSphere is set.
        /// </summary>
        private void ShowSphereEx()
        {
            bbiShowSphere.Caption = (ws.IsShowPSSphere ? "Скрыть" : "Отобразить") + " сферу(ы) в каждой группе проф.стандартов";
            bbiShowSphere.ImageOptions.Image = ws.IsShowPSSphere ? DRANOLOR.Properties.Resources.green_r : DRANOLOR.Properties.Resources.grayR;
            tList.Refresh();
        }
        /// <summary>
        /// Recursively matches note nodes to IsShowPSSphere. When a note is hidden and
        /// showInHeaderIfInvisible is set, " (X)" is added to the parent's Name for sphere X.
        /// Otherwise an existing " (X)" is removed from it. Only visible nodes are descended into.
        /// </summary>
        public void ShowSphere(node ptn = null, bool showInHeaderIfInvisible = false)
        {
            foreach (node tn in ptn == null ? tList.Nodes : ptn.Nodes)
            {
                if (tn.Tag?.ToString() == "[note]")
                {
                    tn.Visible = ws.IsShowPSSphere;
                    string gs = GetPSSphere(ptn).Trim();
                    if(gs != "")
                    {
                        gs = " (" + gs + ")";
                    }
                    if(!tn.Visible & showInHeaderIfInvisible)
                    {
                        if(ptn != null)
                        {
                            ptn.SetValue(1, ptn?.GetDisplayText(1) + gs);
                        }
                    } else if(gs != "" && ptn != null && ptn.GetDisplayText(1).Contains(gs))
                    {
                        if (ptn != null)
                        {
                            ptn.SetValue(1, ptn?.GetDisplayText(1).Replace(gs, ""));
                        }
                    }
                }
                if(tn.Visible)
                {
                    ShowSphere(tn, showInHeaderIfInvisible);
                }
            }
        }

        /// <summary>
        /// Editing a note under a group copies the new text into Note on every plan row whose
        /// КодГруппыПС equals that group's Код.
        /// </summary>
        private void tList_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            if(e.Node.Tag?.ToString() == "[note]" && e.Node.ParentNode != null && e.Node.ParentNode.Tag != null)
            {
                псГруппыRow psg = e.Node.ParentNode.Tag as псГруппыRow;
                if (psg != null)
                {
                    foreach (DataRow psman in ws.plds.ПланыПрофСтандарты.Select("КодГруппыПС = " + psg.Код))
                    {
                        (psman as ПланыПрофСтандартыRow).Note = e.Value.ToString();
                    }
                }
            }
        }

        /// <summary>
        /// The group caption is composed at paint time, so toggling the sphere does not change the
        /// stored node value. Detached and Deleted rows are skipped because reading their fields
        /// would throw.
        /// </summary>
        private void tList_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            if(e.Column.FieldName == "Name" && e.Node.Tag != null)
            {
                псГруппыRow row = e.Node.Tag as псГруппыRow;
                if (row != null && row.RowState != DataRowState.Detached && row.RowState != DataRowState.Deleted)
                {
                    e.DisplayText = SOLBEFEN.Global.GetStrValueIsDBNull(row["Группа"]) + (ws.IsShowPSSphere ? " " + ws.GetPSSphere(row.Код) : "");
                }
            }
        }

        /// <summary>
        /// Requires a focused group node. It opens the sphere dialog prefilled with the group's
        /// current sphere and on OK writes the result into Note on every plan row of that group,
        /// turning sphere display on if it was off.
        /// </summary>
        private void bbiAddPSSphere_ItemClick(object sender, ItemClickEventArgs e)
        {
            псГруппыRow psg = null;
            if (tList.FocusedNode != null && tList.FocusedNode.Tag != null)
            {
                psg = tList.FocusedNode.Tag as псГруппыRow;
            }
            if (psg == null)
            {
                MessageBox.Show("Выберите группу, для которой хотите указать сферу(ы)", "Отмена",MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            dlgAddPSSphere dlg = new dlgAddPSSphere(ws.GetPSSphere(psg.Код));
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                if(!ws.IsShowPSSphere)
                {
                    ws.IsShowPSSphere = true;
                    ShowSphereEx();
                }
                //записать Group.Note
                foreach (DataRow psman in ws.plds.ПланыПрофСтандарты.Select("КодГруппыПС = " + psg.Код))
                {
                    (psman as ПланыПрофСтандартыRow).Note = dlg.PSSphere;
                }
                tList.Refresh();
            }
        }

        #region Component Designer generated code

        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Main tree. Its column order sets the positional values used by AppendNode in the
        /// Overload methods.
        /// </summary>
        internal DevExpress.XtraTreeList.TreeList tList;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn TreeListColumn8;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn TreeListColumn9;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit4;
        internal DevExpress.XtraTreeList.Columns.TreeListColumn TreeListColumn10;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit RepositoryItemMemoEdit9;
        internal System.Windows.Forms.Panel Panel11;
        internal System.Windows.Forms.Label Label20;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar2;
        private DevExpress.XtraBars.BarButtonItem tsmiHide;
        private DevExpress.XtraBars.BarButtonItem tsmiDelete;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarButtonItem barButtonItem4;
        private DevExpress.XtraBars.BarButtonItem bActivFrom;
        private DevExpress.XtraBars.BarButtonItem bDeactivFrom;
        private DevExpress.XtraBars.BarButtonItem bActivPeriod;
        private DevExpress.XtraEditors.Repository.RepositoryItemComboBox repositoryItemComboBox1;
        private DevExpress.XtraBars.BarButtonItem btnPSEdit;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn1;
        private DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit richCmpt;
        private DevExpress.XtraBars.BarButtonItem btnUpdateNamePS;
        private DevExpress.XtraBars.BarCheckItem bchiVisibleDocNumDateMT;
        private DevExpress.XtraBars.BarCheckItem bchiVisibleDocNumDateMU;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn2;
        private DevExpress.XtraBars.BarCheckItem bchiVisibleSpecU;
        private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit repositoryItemMemoEdit1;
        private DevExpress.XtraBars.BarSubItem subView;
        private DevExpress.XtraBars.BarButtonItem bbiShowSphere;
        private DevExpress.XtraBars.BarButtonItem bbiAddPSSphere;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn3;
        private DevExpress.XtraBars.BarCheckItem bchiVisibleKvalif;
        private DevExpress.XtraBars.BarCheckItem bchiVisibleVD;
        private DevExpress.XtraBars.BarButtonItem barButtonItem1;
        private DevExpress.XtraTreeList.Columns.TreeListColumn treeListColumn4;
        private DevExpress.XtraBars.BarButtonItem bbiCorrectCmptPS;

        /// <summary>
        /// Frees the designer container along with the control.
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
        /// Designer layout. Besides colors and captions it wires the tree events, disables expand
        /// on double-click and automatic node height, and makes most data columns read-only.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition();
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            this.tList = new DevExpress.XtraTreeList.TreeList();
            this.TreeListColumn8 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.repositoryItemMemoEdit1 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.TreeListColumn9 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.RepositoryItemMemoEdit4 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.TreeListColumn10 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.richCmpt = new DevExpress.XtraEditors.Repository.RepositoryItemRichTextEdit();
            this.treeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.RepositoryItemMemoEdit9 = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
            this.treeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.treeListColumn4 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
            this.Panel11 = new System.Windows.Forms.Panel();
            this.Label20 = new System.Windows.Forms.Label();
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar2 = new DevExpress.XtraBars.Bar();
            this.btnPSEdit = new DevExpress.XtraBars.BarButtonItem();
            this.btnUpdateNamePS = new DevExpress.XtraBars.BarButtonItem();
            this.bbiAddPSSphere = new DevExpress.XtraBars.BarButtonItem();
            this.subView = new DevExpress.XtraBars.BarSubItem();
            this.bchiVisibleSpecU = new DevExpress.XtraBars.BarCheckItem();
            this.bchiVisibleDocNumDateMT = new DevExpress.XtraBars.BarCheckItem();
            this.bchiVisibleDocNumDateMU = new DevExpress.XtraBars.BarCheckItem();
            this.bbiShowSphere = new DevExpress.XtraBars.BarButtonItem();
            this.bchiVisibleKvalif = new DevExpress.XtraBars.BarCheckItem();
            this.bchiVisibleVD = new DevExpress.XtraBars.BarCheckItem();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            this.barButtonItem4 = new DevExpress.XtraBars.BarButtonItem();
            this.bActivFrom = new DevExpress.XtraBars.BarButtonItem();
            this.bDeactivFrom = new DevExpress.XtraBars.BarButtonItem();
            this.bActivPeriod = new DevExpress.XtraBars.BarButtonItem();
            this.tsmiHide = new DevExpress.XtraBars.BarButtonItem();
            this.tsmiDelete = new DevExpress.XtraBars.BarButtonItem();
            this.barButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
            this.bbiCorrectCmptPS = new DevExpress.XtraBars.BarButtonItem();
            this.repositoryItemComboBox1 = new DevExpress.XtraEditors.Repository.RepositoryItemComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.tList)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.richCmpt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit9)).BeginInit();
            this.Panel11.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // tList
            // 
            this.tList.Appearance.HeaderPanel.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.tList.Appearance.HeaderPanel.Options.UseFont = true;
            this.tList.Appearance.HeaderPanel.Options.UseTextOptions = true;
            this.tList.Appearance.HeaderPanel.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.tList.Appearance.HeaderPanel.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.tList.Appearance.HorzLine.BackColor = System.Drawing.Color.Gray;
            this.tList.Appearance.HorzLine.Options.UseBackColor = true;
            this.tList.Appearance.VertLine.BackColor = System.Drawing.Color.Gray;
            this.tList.Appearance.VertLine.Options.UseBackColor = true;
            this.tList.AppearancePrint.HeaderPanel.BackColor = System.Drawing.Color.White;
            this.tList.AppearancePrint.HeaderPanel.Options.UseBackColor = true;
            this.tList.AppearancePrint.Lines.BackColor = System.Drawing.Color.Black;
            this.tList.AppearancePrint.Lines.Options.UseBackColor = true;
            this.tList.AppearancePrint.Preview.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.tList.AppearancePrint.Preview.Options.UseFont = true;
            this.tList.AppearancePrint.Row.BackColor = System.Drawing.Color.White;
            this.tList.AppearancePrint.Row.Options.UseBackColor = true;
            this.tList.ColumnPanelRowHeight = 35;
            this.tList.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
            this.TreeListColumn8,
            this.TreeListColumn9,
            this.TreeListColumn10,
            this.treeListColumn1,
            this.treeListColumn2,
            this.treeListColumn3,
            this.treeListColumn4});
            this.tList.Cursor = System.Windows.Forms.Cursors.Default;
            this.tList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tList.Font = new System.Drawing.Font("Tahoma", 8.25F);
            this.tList.FormatConditions.AddRange(new DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition[] {
            styleFormatCondition1});
            this.tList.Location = new System.Drawing.Point(0, 57);
            this.tList.Name = "tList";
            this.tList.OptionsBehavior.AllowExpandOnDblClick = false;
            this.tList.OptionsBehavior.AutoNodeHeight = false;
            this.tList.OptionsPrint.PrintAllNodes = true;
            this.tList.OptionsPrint.PrintImages = false;
            this.tList.OptionsPrint.PrintReportFooter = false;
            this.tList.OptionsPrint.PrintTree = false;
            this.tList.OptionsPrint.PrintTreeButtons = false;
            this.tList.OptionsView.AutoCalcPreviewLineCount = true;
            this.tList.OptionsView.BestFitNodes = DevExpress.XtraTreeList.TreeListBestFitNodes.Display;
            this.tList.OptionsView.ShowIndicator = false;
            this.tList.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.RepositoryItemMemoEdit4,
            this.RepositoryItemMemoEdit9,
            this.richCmpt,
            this.repositoryItemMemoEdit1});
            this.tList.Size = new System.Drawing.Size(950, 491);
            this.tList.TabIndex = 248;
            this.tList.NodeCellStyle += new DevExpress.XtraTreeList.GetCustomNodeCellStyleEventHandler(this.tList_NodeCellStyle);
            this.tList.AfterExpand += new DevExpress.XtraTreeList.NodeEventHandler(this.tList_AfterExpand);
            this.tList.AfterCollapse += new DevExpress.XtraTreeList.NodeEventHandler(this.tList_AfterCollapse);
            this.tList.CalcNodeHeight += new DevExpress.XtraTreeList.CalcNodeHeightEventHandler(this.tList_CalcNodeHeight);
            this.tList.CustomColumnDisplayText += new DevExpress.XtraTreeList.CustomColumnDisplayTextEventHandler(this.tList_CustomColumnDisplayText);
            this.tList.CustomDrawNodeCell += new DevExpress.XtraTreeList.CustomDrawNodeCellEventHandler(this.tList_CustomDrawNodeCell);
            this.tList.CellValueChanged += new DevExpress.XtraTreeList.CellValueChangedEventHandler(this.tList_CellValueChanged);
            this.tList.ShowingEditor += new System.ComponentModel.CancelEventHandler(this.tList_ShowingEditor);
            this.tList.DoubleClick += new System.EventHandler(this.tList_DoubleClick);
            // 
            // TreeListColumn8
            // 
            this.TreeListColumn8.Caption = "Индекс";
            this.TreeListColumn8.ColumnEdit = this.repositoryItemMemoEdit1;
            this.TreeListColumn8.FieldName = "Index";
            this.TreeListColumn8.Name = "TreeListColumn8";
            this.TreeListColumn8.OptionsColumn.FixedWidth = true;
            this.TreeListColumn8.Visible = true;
            this.TreeListColumn8.VisibleIndex = 0;
            this.TreeListColumn8.Width = 52;
            // 
            // repositoryItemMemoEdit1
            // 
            this.repositoryItemMemoEdit1.Appearance.Options.UseTextOptions = true;
            this.repositoryItemMemoEdit1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.repositoryItemMemoEdit1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.repositoryItemMemoEdit1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.repositoryItemMemoEdit1.Name = "repositoryItemMemoEdit1";
            // 
            // TreeListColumn9
            // 
            this.TreeListColumn9.AppearanceCell.Options.UseTextOptions = true;
            this.TreeListColumn9.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.TreeListColumn9.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.TreeListColumn9.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.TreeListColumn9.Caption = "Наименование";
            this.TreeListColumn9.ColumnEdit = this.RepositoryItemMemoEdit4;
            this.TreeListColumn9.FieldName = "Name";
            this.TreeListColumn9.Name = "TreeListColumn9";
            this.TreeListColumn9.OptionsColumn.FixedWidth = true;
            this.TreeListColumn9.OptionsColumn.ReadOnly = true;
            this.TreeListColumn9.Visible = true;
            this.TreeListColumn9.VisibleIndex = 1;
            this.TreeListColumn9.Width = 221;
            // 
            // RepositoryItemMemoEdit4
            // 
            this.RepositoryItemMemoEdit4.Appearance.Options.UseTextOptions = true;
            this.RepositoryItemMemoEdit4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.RepositoryItemMemoEdit4.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.RepositoryItemMemoEdit4.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.RepositoryItemMemoEdit4.Name = "RepositoryItemMemoEdit4";
            // 
            // TreeListColumn10
            // 
            this.TreeListColumn10.AppearanceCell.Options.UseTextOptions = true;
            this.TreeListColumn10.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            this.TreeListColumn10.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.TreeListColumn10.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.TreeListColumn10.Caption = "Компетенции";
            this.TreeListColumn10.ColumnEdit = this.richCmpt;
            this.TreeListColumn10.FieldName = "Cmpt";
            this.TreeListColumn10.MinWidth = 150;
            this.TreeListColumn10.Name = "TreeListColumn10";
            this.TreeListColumn10.OptionsColumn.AllowEdit = false;
            this.TreeListColumn10.Visible = true;
            this.TreeListColumn10.VisibleIndex = 2;
            this.TreeListColumn10.Width = 150;
            // 
            // richCmpt
            // 
            this.richCmpt.DocumentFormat = DevExpress.XtraRichEdit.DocumentFormat.Html;
            this.richCmpt.Name = "richCmpt";
            this.richCmpt.ShowCaretInReadOnly = false;
            // 
            // treeListColumn1
            // 
            this.treeListColumn1.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.treeListColumn1.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn1.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn1.Caption = "Требования к образованию";
            this.treeListColumn1.ColumnEdit = this.RepositoryItemMemoEdit9;
            this.treeListColumn1.FieldName = "EduForm";
            this.treeListColumn1.Name = "treeListColumn1";
            this.treeListColumn1.OptionsColumn.FixedWidth = true;
            this.treeListColumn1.OptionsColumn.ReadOnly = true;
            this.treeListColumn1.Visible = true;
            this.treeListColumn1.VisibleIndex = 3;
            this.treeListColumn1.Width = 222;
            // 
            // RepositoryItemMemoEdit9
            // 
            this.RepositoryItemMemoEdit9.Appearance.Options.UseTextOptions = true;
            this.RepositoryItemMemoEdit9.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            this.RepositoryItemMemoEdit9.Name = "RepositoryItemMemoEdit9";
            this.RepositoryItemMemoEdit9.ScrollBars = System.Windows.Forms.ScrollBars.None;
            // 
            // treeListColumn2
            // 
            this.treeListColumn2.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn2.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn2.Caption = "Особые условия допуска к работе";
            this.treeListColumn2.ColumnEdit = this.RepositoryItemMemoEdit9;
            this.treeListColumn2.FieldName = "ОсобыеУсловия";
            this.treeListColumn2.Name = "treeListColumn2";
            this.treeListColumn2.OptionsColumn.FixedWidth = true;
            this.treeListColumn2.OptionsColumn.ReadOnly = true;
            this.treeListColumn2.Visible = true;
            this.treeListColumn2.VisibleIndex = 4;
            this.treeListColumn2.Width = 300;
            // 
            // treeListColumn3
            // 
            this.treeListColumn3.AppearanceCell.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.AppearanceHeader.Options.UseTextOptions = true;
            this.treeListColumn3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            this.treeListColumn3.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
            this.treeListColumn3.Caption = "Уровень квалификации";
            this.treeListColumn3.FieldName = "УровеньКвалификации";
            this.treeListColumn3.Name = "treeListColumn3";
            this.treeListColumn3.OptionsColumn.AllowEdit = false;
            this.treeListColumn3.OptionsColumn.FixedWidth = true;
            this.treeListColumn3.Width = 80;
            // 
            // treeListColumn4
            // 
            this.treeListColumn4.Caption = "Вид профессиональной деятельности";
            this.treeListColumn4.ColumnEdit = this.RepositoryItemMemoEdit9;
            this.treeListColumn4.FieldName = "НаименованиеВидаПрофДеятельности";
            this.treeListColumn4.Name = "treeListColumn4";
            this.treeListColumn4.OptionsColumn.FixedWidth = true;
            this.treeListColumn4.OptionsColumn.ReadOnly = true;
            this.treeListColumn4.Visible = true;
            this.treeListColumn4.VisibleIndex = 5;
            this.treeListColumn4.Width = 250;
            // 
            // Panel11
            // 
            this.Panel11.Controls.Add(this.Label20);
            this.Panel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.Panel11.Location = new System.Drawing.Point(0, 31);
            this.Panel11.Name = "Panel11";
            this.Panel11.Size = new System.Drawing.Size(950, 26);
            this.Panel11.TabIndex = 247;
            // 
            // Label20
            // 
            this.Label20.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.Label20.BackColor = System.Drawing.Color.Transparent;
            this.Label20.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.Label20.ForeColor = System.Drawing.Color.DarkBlue;
            this.Label20.Location = new System.Drawing.Point(3, 5);
            this.Label20.Name = "Label20";
            this.Label20.Size = new System.Drawing.Size(565, 18);
            this.Label20.TabIndex = 239;
            this.Label20.Text = "ВНИМАНИЕ!!! Окно редактора вызывается двойным щелчком мыши в необходимой строке.";
            this.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar1.OptionsBar.AllowQuickCustomization = false;
            this.bar1.OptionsBar.DrawDragBorder = false;
            this.bar1.OptionsBar.UseWholeRow = true;
            this.bar1.Text = "Tools";
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar2});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.barButtonItem4,
            this.bActivFrom,
            this.bDeactivFrom,
            this.bActivPeriod,
            this.tsmiHide,
            this.tsmiDelete,
            this.btnPSEdit,
            this.btnUpdateNamePS,
            this.bchiVisibleDocNumDateMT,
            this.bchiVisibleDocNumDateMU,
            this.bchiVisibleSpecU,
            this.subView,
            this.bbiShowSphere,
            this.bbiAddPSSphere,
            this.bchiVisibleKvalif,
            this.barButtonItem1,
            this.bchiVisibleVD,
            this.bbiCorrectCmptPS});
            this.barManager1.MaxItemId = 40;
            this.barManager1.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[] {
            this.repositoryItemComboBox1});
            // 
            // bar2
            // 
            this.bar2.BarName = "Tools";
            this.bar2.DockCol = 0;
            this.bar2.DockRow = 0;
            this.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.btnPSEdit),
            new DevExpress.XtraBars.LinkPersistInfo(this.btnUpdateNamePS),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.bbiAddPSSphere, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.subView, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)});
            this.bar2.OptionsBar.AllowQuickCustomization = false;
            this.bar2.OptionsBar.DrawDragBorder = false;
            this.bar2.OptionsBar.UseWholeRow = true;
            this.bar2.Text = "Tools";
            // 
            // btnPSEdit
            // 
            this.btnPSEdit.Caption = "Выбрать профессиональные стандарты";
            this.btnPSEdit.Id = 25;
            this.btnPSEdit.ImageOptions.Image = DRANOLOR.Properties.Resources.pencil;
            this.btnPSEdit.Name = "btnPSEdit";
            this.btnPSEdit.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            this.btnPSEdit.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btnPSEdit_ItemClick);
            // 
            // btnUpdateNamePS
            // 
            this.btnUpdateNamePS.Caption = "Обновить характеристики проф. стандартов";
            this.btnUpdateNamePS.Id = 26;
            this.btnUpdateNamePS.ImageOptions.Image = DRANOLOR.Properties.Resources.arrow_refresh;
            this.btnUpdateNamePS.Name = "btnUpdateNamePS";
            this.btnUpdateNamePS.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            this.btnUpdateNamePS.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.btnUpdateNamePS_ItemClick);
            // 
            // bbiAddPSSphere
            // 
            this.bbiAddPSSphere.Caption = "Добавить сферу(ы) для выбранной группы";
            this.bbiAddPSSphere.Id = 33;
            this.bbiAddPSSphere.ImageOptions.Image = DRANOLOR.Properties.Resources.add;
            this.bbiAddPSSphere.Name = "bbiAddPSSphere";
            this.bbiAddPSSphere.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiAddPSSphere_ItemClick);
            // 
            // subView
            // 
            this.subView.Caption = "Вид";
            this.subView.Id = 31;
            this.subView.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.subView.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bchiVisibleSpecU),
            new DevExpress.XtraBars.LinkPersistInfo(this.bchiVisibleDocNumDateMT),
            new DevExpress.XtraBars.LinkPersistInfo(this.bchiVisibleDocNumDateMU),
            new DevExpress.XtraBars.LinkPersistInfo(this.bbiShowSphere),
            new DevExpress.XtraBars.LinkPersistInfo(this.bchiVisibleKvalif),
            new DevExpress.XtraBars.LinkPersistInfo(this.bchiVisibleVD)});
            this.subView.Name = "subView";
            // 
            // bchiVisibleSpecU
            // 
            this.bchiVisibleSpecU.Caption = "Показать столбец \"Особые условия допуска к работе\"";
            this.bchiVisibleSpecU.Id = 30;
            this.bchiVisibleSpecU.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.bchiVisibleSpecU.Name = "bchiVisibleSpecU";
            this.bchiVisibleSpecU.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            this.bchiVisibleSpecU.CheckedChanged += new DevExpress.XtraBars.ItemClickEventHandler(this.bchiVisibleSpecU_CheckedChanged);
            // 
            // bchiVisibleDocNumDateMT
            // 
            this.bchiVisibleDocNumDateMT.Caption = "Отображать на Титуле номер и дату приказа Минтруда ";
            this.bchiVisibleDocNumDateMT.Id = 27;
            this.bchiVisibleDocNumDateMT.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.bchiVisibleDocNumDateMT.Name = "bchiVisibleDocNumDateMT";
            this.bchiVisibleDocNumDateMT.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            this.bchiVisibleDocNumDateMT.CheckedChanged += new DevExpress.XtraBars.ItemClickEventHandler(this.bchiVisibleDocNumDateMT_CheckedChanged);
            // 
            // bchiVisibleDocNumDateMU
            // 
            this.bchiVisibleDocNumDateMU.Caption = "Отображать на Титуле номер и дату регистрации в Минюсте";
            this.bchiVisibleDocNumDateMU.Id = 28;
            this.bchiVisibleDocNumDateMU.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.bchiVisibleDocNumDateMU.Name = "bchiVisibleDocNumDateMU";
            this.bchiVisibleDocNumDateMU.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
            this.bchiVisibleDocNumDateMU.CheckedChanged += new DevExpress.XtraBars.ItemClickEventHandler(this.bchiVisibleDocNumDateMU_CheckedChanged);
            // 
            // bbiShowSphere
            // 
            this.bbiShowSphere.Caption = "Отображать поле указания сферы для каждой группы проф.стандартов";
            this.bbiShowSphere.Id = 32;
            this.bbiShowSphere.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.bbiShowSphere.Name = "bbiShowSphere";
            this.bbiShowSphere.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bbiShowSphere_ItemClick);
            // 
            // bchiVisibleKvalif
            // 
            this.bchiVisibleKvalif.Caption = "Показать столбец \"Уровень (подуровень) квалификации\"";
            this.bchiVisibleKvalif.Id = 35;
            this.bchiVisibleKvalif.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.bchiVisibleKvalif.Name = "bchiVisibleKvalif";
            this.bchiVisibleKvalif.CheckedChanged += new DevExpress.XtraBars.ItemClickEventHandler(this.bchiVisibleKvalif_CheckedChanged);
            // 
            // bchiVisibleVD
            // 
            this.bchiVisibleVD.Caption = "Показать столбец \"Вид профессиональной деятельности\"";
            this.bchiVisibleVD.Id = 37;
            this.bchiVisibleVD.ImageOptions.Image = DRANOLOR.Properties.Resources.grayR;
            this.bchiVisibleVD.Name = "bchiVisibleVD";
            this.bchiVisibleVD.CheckedChanged += new DevExpress.XtraBars.ItemClickEventHandler(this.bchiVisibleVD_CheckedChanged);
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(950, 31);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 548);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(950, 0);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 31);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 517);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(950, 31);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 517);
            // 
            // barButtonItem4
            // 
            this.barButtonItem4.Caption = "Импортировать справочник из локальной базы";
            this.barButtonItem4.Id = 7;
            this.barButtonItem4.ImageOptions.Image = DRANOLOR.Properties.Resources.from_local_db;
            this.barButtonItem4.Name = "barButtonItem4";
            // 
            // bActivFrom
            // 
            this.bActivFrom.Caption = "Отметить как актуальную с текущего момента";
            this.bActivFrom.Id = 19;
            this.bActivFrom.ImageOptions.Image = DRANOLOR.Properties.Resources._in;
            this.bActivFrom.Name = "bActivFrom";
            // 
            // bDeactivFrom
            // 
            this.bDeactivFrom.Caption = "Отметить как неактуальную с текущего момента";
            this.bDeactivFrom.Id = 20;
            this.bDeactivFrom.ImageOptions.Image = DRANOLOR.Properties.Resources._out;
            this.bDeactivFrom.Name = "bDeactivFrom";
            // 
            // bActivPeriod
            // 
            this.bActivPeriod.Caption = "Указать период актуальности";
            this.bActivPeriod.Id = 21;
            this.bActivPeriod.ImageOptions.Image = DRANOLOR.Properties.Resources.period;
            this.bActivPeriod.Name = "bActivPeriod";
            // 
            // tsmiHide
            // 
            this.tsmiHide.Caption = "Скрыть/Отобразить";
            this.tsmiHide.Id = 23;
            this.tsmiHide.ImageOptions.Image = DRANOLOR.Properties.Resources.delete;
            this.tsmiHide.Name = "tsmiHide";
            // 
            // tsmiDelete
            // 
            this.tsmiDelete.Caption = "Удалить";
            this.tsmiDelete.Id = 24;
            this.tsmiDelete.ImageOptions.Image = DRANOLOR.Properties.Resources.cancel;
            this.tsmiDelete.Name = "tsmiDelete";
            toolTipItem1.Text = "Позволяет полностью удалить выбранную дисциплину. Функция доступна только для дисциплин, которые не были использованы в имеющихся планах. В противном случае дисциплина просто скрывается.";
            superToolTip1.Items.Add(toolTipItem1);
            this.tsmiDelete.SuperTip = superToolTip1;
            // 
            // barButtonItem1
            // 
            this.barButtonItem1.Caption = "barButtonItem1";
            this.barButtonItem1.Id = 36;
            this.barButtonItem1.Name = "barButtonItem1";
            // 
            // bbiCorrectCmptPS
            // 
            this.bbiCorrectCmptPS.Id = 39;
            this.bbiCorrectCmptPS.Name = "bbiCorrectCmptPS";
            // 
            // repositoryItemComboBox1
            // 
            this.repositoryItemComboBox1.AutoHeight = false;
            this.repositoryItemComboBox1.Buttons.AddRange(new DevExpress.XtraEditors.Controls.EditorButton[] {
            new DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)});
            this.repositoryItemComboBox1.Name = "repositoryItemComboBox1";
            // 
            // ucCmptPS
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.tList);
            this.Controls.Add(this.Panel11);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucCmptPS";
            this.Size = new System.Drawing.Size(950, 548);
            ((System.ComponentModel.ISupportInitialize)(this.tList)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemMemoEdit1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.richCmpt)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.RepositoryItemMemoEdit9)).EndInit();
            this.Panel11.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.repositoryItemComboBox1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }

}
