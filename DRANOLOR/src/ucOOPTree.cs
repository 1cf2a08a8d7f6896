/*
 * Shows the workspace's programmes and profiles (table ООП in ws.plds) as a tree, and shows the
 * activity types and competencies of the focused node in a second tree. Fill loads ООП,
 * ВидыДеятельности and Компетенции from SQL into the dataset. Edits from dialogs, duplication,
 * deletion and local-database import all change those in-memory tables, and Save writes them back
 * in one SqlTransaction. Init must run before Fill, because every handler reads ws. After any
 * dialog that can change data, tListOOP_FocusedNodeChanged(null, null) is called to rebuild the
 * competency tree from the current rows. Search state (list_search, pos_node) is shared by Search
 * and NavigateSearch.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.OleDb;
using System.Drawing;
using System.Windows.Forms;

using SOLBEFEN;
using DevExpress.XtraEditors;
using SOLBEFEN.Plan;

namespace DRANOLOR
{
    public partial class ucOOPTree : UserControl
    {
        /// <summary>
        /// Workspace set by Init; its plds dataset is the single store that both trees, the dialogs
        /// and Save work on.
        /// </summary>
        private clsWorkSpace ws ;
        /// <summary>
        /// Current search hit; null means no hit has been chosen yet, and NavigateSearch then
        /// starts from the first match.
        /// </summary>
        private DevExpress.XtraTreeList.Nodes.TreeListNode pos_node;
        /// <summary>
        /// Matching tListOOP nodes in depth-first order, rebuilt on every Search and stepped
        /// through by NavigateSearch.
        /// </summary>
        private List<DevExpress.XtraTreeList.Nodes.TreeListNode> list_search = new List<DevExpress.XtraTreeList.Nodes.TreeListNode>();


        /// <summary>
        /// If InitializeComponent throws, the exception is replaced by a bare message box, so the
        /// control can exist with controls that were only partly built.
        /// </summary>
        public ucOOPTree()
        {
            try
            {
                InitializeComponent();
                
            }
            catch
            {
                MessageBox.Show("ErrOOP");
            }
        }

        /// <summary>
        /// Stores the workspace and binds the filter combo boxes and competency-column lookups. It
        /// has to come before Fill, which returns at once while ws is null.
        /// </summary>
        public void Init(clsWorkSpace ws)
        {
            this.ws = ws;
            InitFilterData();
            clSrc.ColumnEdit = Global.LookUpCmptSource();
            clTypeCmpt.ColumnEdit = Global.LookUpCmptType();
            clVidCmpt.ColumnEdit = Global.LookUpCmptVid();
        }

        /// <summary>
        /// Reloads the three tables from the server and rebinds tListOOP. Any unsaved changes in
        /// these tables are discarded, because the tables are cleared first.
        /// </summary>
        public void Fill()
        {
            if (ws == null)
                return;

            //выполняем заполнение
            bool ec = ws.plds.EnforceConstraints;
            // Constraints stay off while tables are cleared and refilled, so child rows in
            // Компетенции and ВидыДеятельности never fail against a missing ООП row in between.
            // The saved value ec is restored once all three are loaded.
            ws.plds.EnforceConstraints = false;
            // Children are cleared before ООП so no related rows point at a removed parent.
            ws.plds.Компетенции.Clear();
            ws.plds.ВидыДеятельности.Clear();
            ws.plds.ООП.Clear();
            tListOOP.BeginUnboundLoad();
            // Turns on editing for the tree; columns that the designer marks AllowEdit false or
            // read-only stay locked, so in practice this opens columns such as Используется.
            tListOOP.OptionsBehavior.Editable = true;

            // The ORDER BY fixes the sibling order in the tree: level and standard type
            // descending, then qualification and code ascending.
            SqlDataAdapter ada_oop = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.ООП) + " ORDER BY УровеньОбразования DESC, ТипГОСа DESC, Квалификация ASC, Шифр ASC", Global.cnn);
            ada_oop.Fill(ws.plds.ООП);
            // Fills a missing Источник from the key: a row with Код 5 gets 0, a row with Код -2 or
            // 0 gets 1.
            foreach (dsSOLBEFEN.ООПRow rw in ws.plds.ООП)
            {
                if (rw.IsИсточникNull())
                    rw.Источник = rw.Код > 0 ? 0 : 1;
            }
            // Accepting here keeps the Источник defaults from counting as pending changes, so they
            // do not trigger the unsaved-changes prompts or get written on Save.
            ws.plds.ООП.AcceptChanges();

            //заполняем таблицы
            SqlDataAdapter ada_cmpt = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.Компетенции), Global.cnn);
            ada_cmpt.Fill(ws.plds.Компетенции);
            SqlDataAdapter ada_vd = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.ВидыДеятельности), Global.cnn);
            ada_vd.Fill(ws.plds.ВидыДеятельности);
            
            ws.plds.EnforceConstraints = ec;

            // Unbinding before the lookups are replaced keeps the tree from drawing rows against
            // half-set column editors.
            tListOOP.DataSource = null;

            // Lookup editors translate stored codes into text for the qualification, standard-type
            // and source columns.
            clOOP_EduLevel.ColumnEdit = Global.LookUpEditKval(ws.plds);
            DataTable tblOST = Global.GetOSTDT(0);
            // Only the display text of the lookup row whose value is "ФГОС-3++" is changed; the
            // code behind it is kept. CustomColumnDisplayText can still override the text per row.
            foreach(DataRow row in tblOST.Rows)
                if (row["Значение"].ToString() == "ФГОС-3++")
                    row["Значение"] = "ФГОС-3++ (ФГТ (2022))";
            clOOP_OST.ColumnEdit = Global.GetBaseLookUp(tblOST, "Код", "Значение");
            clSrcOOP.ColumnEdit = Global.GetBaseLookUp(clsOOP.GetSourceTbl(0), "Код", "Значение");

            // Setting KeyFieldName and ParentFieldName after the DataSource builds the hierarchy:
            // a profile row whose КодРодительскогоООП equals a direction's Код appears under that
            // direction.
            tListOOP.DataSource = ws.plds.ООП;
            tListOOP.KeyFieldName = "Код";
            tListOOP.ParentFieldName = "КодРодительскогоООП";

            tListOOP.EndUnboundLoad();
        }

        /// <summary>
        /// Opens the add dialog with no row, parent 0 and mode value 1. Unlike the other add
        /// actions, it does not refresh the competency tree afterwards.
        /// </summary>
        private void tsbAddOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            frmAddOOP frm = new frmAddOOP(ws, null, 0, 1);
            frm.ShowDialog();
        }

        /// <summary>
        /// Adds a profile under the first selected node; the dialog gets that node's Код as parent
        /// and the mode value 3.
        /// </summary>
        private void tsbAddProfile_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (tListOOP.Selection.Count == 0)
            {
                XtraMessageBox.Show("Выберите направление/специальность, для которого необходимо добавить профиль!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }
            //считываем введенные данные
            DataRow row = (tListOOP.GetDataRecordByNode(tListOOP.Selection[0]) as DataRowView).Row;
            // Stays 0 when Код cannot be parsed, so the dialog then receives no real parent.
            int prnt_oop = 0;

            if (row != null)
                int.TryParse(row["Код"].ToString(), out prnt_oop);

            frmAddOOP frm = new frmAddOOP(ws, null, prnt_oop, 3);
            frm.ShowDialog();
        }


        /// <summary>
        /// The toolbar edit warns when nothing is focused, while a double-click in the tree fails
        /// silently.
        /// </summary>
        private void bbiEdit_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            EditRow(true);
        }

        private void tListOOP_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            EditRow(false);
        }

        /// <summary>
        /// A double-click on the competency tree is routed through the same handler as the edit
        /// button, with null arguments.
        /// </summary>
        private void tListCmpt_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            bEditCmptInOOP_ItemClick(null, null);
        }

        /// <summary>
        /// Opens frmAddOOP in mode 2 on the focused ООП row; on OK the competency pane is rebuilt
        /// for that same node.
        /// </summary>
        private void EditRow(bool message)
        {
            // Without a focused node there is no record to edit.
            if (tListOOP.FocusedNode == null)
            {
                if (message)
                    XtraMessageBox.Show("Выберите запись, которую необходимо изменить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            //считываем введенные данные
            DataRow row = (tListOOP.GetDataRecordByNode(tListOOP.FocusedNode) as DataRowView).Row;

            // The as-cast yields null if the bound record is not an ООПRow, and the dialog then
            // receives null.
            frmAddOOP frm = new frmAddOOP(ws, row as dsSOLBEFEN.ООПRow, 0, 2);
            if (frm.ShowDialog() == DialogResult.OK)
            {
                tListOOP_FocusedNodeChanged(null, null); //гарантия обновления отображения
            }

        }

        private void tsbDel_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            DeleteObjects(1);
        }

        /// <summary>
        /// Deletes selected rows from one tree: opt 1 acts on tListOOP, opt 2 on tListCmpt. Both
        /// paths only mark rows deleted in the dataset; nothing reaches the server until Save.
        /// </summary>
        private void DeleteObjects(int opt)
        {
            if ((tListOOP.Selection.Count == 0 && opt == 1) ||
                (tListCmpt.Selection.Count == 0 && opt == 2))
            {
                XtraMessageBox.Show("Выберите запись, которую необходимо удалить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            // The "with nested records" warning is added only for opt 1, because deleting a tree
            // node there removes its bound row together with the nodes under it.
            if (XtraMessageBox.Show("Вы уверены, что хотите удалить выбранные записи" + (opt == 1 ? " (записи удаляются с вложениями)" : "") + "? Не рекомендуется что-либо удалять, т.к. в базе могут быть ссылки на удаляемые строки! Продолжить?",
                "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) == DialogResult.No) return;

            if (opt == 1)
            {
                //отключаем
                tListOOP.BeginUnboundLoad();
                // The competency tree is emptied first because its nodes hold Tag references to
                // rows of the programmes being deleted.
                tListCmpt.ClearNodes();
                tListCmpt.BeginUnboundLoad();

                // tListOOP is bound to ws.plds.ООП, so deleting its selected nodes deletes the
                // underlying rows.
                tListOOP.DeleteSelectedNodes();

                tListCmpt.EndUnboundLoad();

                //включаем
                tListOOP.EndUnboundLoad();
            }
            else if (opt == 2)
            {
                // tListCmpt is filled by hand, so each node's data row sits in Tag and must be
                // deleted separately before the nodes are removed.
                foreach (DevExpress.XtraTreeList.Nodes.TreeListNode tn in tListCmpt.Selection)
                {
                    if (tn.Tag != null)
                        (tn.Tag as DataRow).Delete();
                }
                tListCmpt.DeleteSelectedNodes();
            }
        }


        /// <summary>
        /// The Delete key runs the same path as the toolbar delete button, confirmation included.
        /// </summary>
        private void tListOOP_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Delete)
                tsbDel_ItemClick(null, null);
        }


        private void tsmiSaveHb_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Save();
        }

        /// <summary>
        /// Returns true only when the transaction commits. On any exception, both the transaction
        /// and all dataset changes are rolled back, so the user loses unsaved edits.
        /// </summary>
        public bool Save()
        {
            // Set before the attempt, so the flag is raised even when saving fails.
            SOLBEFEN.Global.need_update_plbase = true;
            // Closing the editor and ending the current edit pushes a cell value still being typed
            // into its DataRow, so the save sees it.
            tListOOP.CloseEditor();
            tListOOP.EndCurrentEdit();
            string outp = "";
            // All four save calls share this transaction, so either everything is written or
            // nothing is.
            SqlTransaction tran = Global.cnn.BeginTransaction();
            try
            {
                // The calls run in the order FGOS-data true, OOP true, OOP false, FGOS-data false.
                // Each pair runs its true pass before the false pass, and the OOP passes sit
                // between the two FGOS passes. Keep this order when adding tables.
                clsFGOSData.Save(this.ws.plds, ref outp, true, Global.cnn, tran);

                clsOOP.Save(this.ws.plds, ref outp, true, Global.cnn, tran);
                clsOOP.Save(this.ws.plds, ref outp, false, Global.cnn, tran);

                clsFGOSData.Save(this.ws.plds, ref outp, false, Global.cnn, tran);

                tran.Commit();
                XtraMessageBox.Show("Информация успешно сохранена", "Результат выполнения", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return true;
            }
            catch (Exception ex)
            {
                XtraMessageBox.Show("Произошла ошибка при сохранении:\r\n" + ex.Message + "\r\nБудет произведен откат всех изменений!",
                    "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                // The tree is held in unbound-load mode while RejectChanges resets the bound
                // table, so it redraws once at the end.
                tListOOP.BeginUnboundLoad();
                Cursor curr_cursor = this.Cursor;
                this.Cursor = Cursors.WaitCursor;
                tran.Rollback();
                // Undoes every pending change in plds, including rows unrelated to this control.
                RejectChanges();
                this.Cursor = curr_cursor;
                tListOOP.EndUnboundLoad();
                return false;
            }
        }

        /// <summary>
        /// When the control is hidden with pending changes in any of the three tables, the user
        /// must either save or lose them. There is no way to keep them pending.
        /// </summary>
        private void ucOOPTree_VisibleChanged(object sender, EventArgs e)
        {
            if (ws == null) 
                return;
            
            if (this.Visible == false)
            {
                // GetChanges returns null when a table has no added, changed or deleted rows.
                if (ws.plds.ООП.GetChanges() != null || ws.plds.ВидыДеятельности.GetChanges() != null || ws.plds.Компетенции.GetChanges() != null)
                {
                    if (XtraMessageBox.Show("В справочнике ООП и профилей есть незафиксированные изменения! Сохранить их перед выходом? Иначе несохраненные данные будут потеряны!",
                        "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                        Save();
                    else
                        RejectChanges();
                }
            }
        }

        private void RejectChanges()
        {
            ws.plds.RejectChanges();
        }




        /// <summary>
        /// Also called with null arguments after dialogs, so it reads the focused node itself
        /// instead of using e.
        /// </summary>
        private void tListOOP_FocusedNodeChanged(object sender, DevExpress.XtraTreeList.FocusedNodeChangedEventArgs e)
        {
            if (tListOOP.FocusedNode == null) return;

            // The null-conditional guards against a node with no DataRowView record; the
            // competency tree is then left as it was.
            DataRow row = (tListOOP.GetDataRecordByNode(tListOOP.FocusedNode) as DataRowView)?.Row;
            if (row != null)
                FillCmpt(row as dsSOLBEFEN.ООПRow);
        }

        /// <summary>
        /// Rebuilds tListCmpt for one programme. Top-level competencies with no activity type come
        /// first, then each activity type with its competencies, and below each competency its
        /// children found by КодРодителя. Only a programme without a parent shows every activity
        /// type found; a profile shows an activity type only when it has its own coded competencies
        /// under it.
        /// </summary>
        private void FillCmpt(dsSOLBEFEN.ООПRow oop)
        {
            tListCmpt.BeginUnboundLoad();
            tListCmpt.ClearNodes();

            // A null programme leaves the tree empty but still ends the unbound load that was
            // started above.
            if (oop == null)
            {
                tListCmpt.EndUnboundLoad();
                return;
            }

            // Competencies tied directly to the programme: no activity type and no parent
            // competency.
            string query = "КодВидаДеятельности is null AND КодРодителя is null AND КодООП = " + oop.Код.ToString();


            AddCmptNode(query, null);

            // Activity types are taken from the programme and, for a profile, from its parent
            // programme too. Rows with an empty Наименование are dropped.
            query = "(КодООП = " + oop.Код.ToString() + (!oop.IsКодРодительскогоООПNull() ? " OR КодООП = " + oop.КодРодительскогоООП.ToString() : "") + ") AND Наименование <> ''"; //Наименование <> '' убираем записи, где нет смысла (м.б. ошибочные при импорте) 
            DataRow[] rws = ws.plds.ВидыДеятельности.Select(query);
            string cmpts_query = "";
            DevExpress.XtraTreeList.Nodes.TreeListNode tn = null;
            // Orders activity types by a number derived from their competencies. Example: types A
            // (highest competency Номер 3), B (none, 0) and C (3) give A→3; B→0, so max_num
            // becomes 4; C→3, but 3 is taken, so it gets last key 4+1=5. The display order is then
            // A, B, C.
            SortedList<int, dsSOLBEFEN.ВидыДеятельностиRow> sl = new SortedList<int, dsSOLBEFEN.ВидыДеятельностиRow>();
            int max_num = 0, curr_num = 0;
            foreach (dsSOLBEFEN.ВидыДеятельностиRow rw_vd in rws)
            {
                // Largest competency Номер within this activity type, passed through
                // GetValueIsDBNull before the cast to int.
                curr_num = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("Max(Номер)", "КодВидаДеятельности = " + rw_vd.Код.ToString()));
                if (curr_num == 0 || curr_num == max_num)
                    max_num++;
                else
                    max_num = curr_num;
                // Keys must be unique in a SortedList, so a taken number moves the type after the
                // current highest key.
                if (sl.ContainsKey(max_num))
                    max_num = sl.Keys[sl.Count - 1] + 1;
                sl.Add(max_num, rw_vd);
            }

            foreach (dsSOLBEFEN.ВидыДеятельностиRow rw_vd in sl.Values)
            {
                cmpts_query = "КодВидаДеятельности = " + rw_vd.Код.ToString() + " AND КодРодителя is null AND КодООП = " + oop.Код.ToString() + " AND ШифрКомпетенции <> ''";
                // For a profile, an inherited activity type is shown only if the profile has
                // competencies with a non-empty code under it.
                if (oop.IsКодРодительскогоООПNull() || ws.plds.Компетенции.Select(cmpts_query, "Номер ASC").Length > 0)
                {
                    // Node values follow the column order Индекс, Наименование, Источник. Types
                    // with Тип 1 get a "Профессия: " prefix, and Источник is 1 for a positive key
                    // and 3 otherwise.
                    tn = tListCmpt.AppendNode(new object[] { "", (!rw_vd.IsТипNull() && rw_vd.Тип == 1 ? "Профессия: " : "") + rw_vd.Наименование, rw_vd.Код > 0 ? 1 : 3 }, null);
                    tn.Tag = rw_vd;
                    AddCmptNode(cmpts_query, tn);
                }
            }

            tListCmpt.ExpandAll();
            tListCmpt.EndUnboundLoad();
            // Focus goes to the first node after the load ends, so the edit and delete buttons
            // have a target.
            tListCmpt.MoveFirst();
        }

        /// <summary>
        /// Adds one node per competency matching query under parent_tn, in Номер order, then
        /// recurses with the competency's own Код as КодРодителя. The depth is limited only by the
        /// data.
        /// </summary>
        private void AddCmptNode(string query, DevExpress.XtraTreeList.Nodes.TreeListNode parent_tn)
        {
            DevExpress.XtraTreeList.Nodes.TreeListNode tn = null;
            foreach (dsSOLBEFEN.КомпетенцииRow rw in ws.plds.Компетенции.Select(query, "Номер ASC"))
            {
                // Top-level competencies show ШифрКомпетенции in the index column; child rows show
                // their Номер.
                tn = tListCmpt.AppendNode(new object[] { (rw.IsКодРодителяNull() ? rw.ШифрКомпетенции : rw["Номер"].ToString()), rw["Наименование"].ToString(),  rw["Источник"], rw["Тип"], rw["Вид"] }, parent_tn);
                tn.Tag = rw;
                AddCmptNode("КодРодителя = " + rw.Код.ToString(), tn);
            }
        }

        /// <summary>
        /// Adds a competency through frmAddCmpt. The context row is either an activity type
        /// selected in the focused competency tree or, failing that, the first selected programme.
        /// </summary>
        private void bAddCmpt_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Saving first gives new programme and activity-type rows their stored keys before
            // competencies are attached to them. The user may decline and continue anyway.
            if (ws.plds.ООП.GetChanges() != null || ws.plds.ВидыДеятельности.GetChanges() != null)
                if (XtraMessageBox.Show("В справочнике ООП и профилей есть незафиксированные изменения!"  + 
                    "Зафиксируйте их, чтобы избежать проблем при работе с компетенциями! Зафиксировать?",
                    "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    Save();

            DataRow row = null;
            // Only counts when the competency tree itself has focus; a selection left over in an
            // unfocused tree is ignored.
            if (tListCmpt.Selection.Count > 0 && tListCmpt.Focused)
            {
                row = tListCmpt.Selection[0].Tag as DataRow;
                if (row.GetType() != typeof(dsSOLBEFEN.ВидыДеятельностиRow)) row = null; //если это компетенция
            }
            // Falls back to the programme only when no activity-type row was chosen.
            if (tListOOP.Selection.Count > 0 && row == null)
                row = (tListOOP.GetDataRecordByNode(tListOOP.Selection[0]) as DataRowView).Row;
            frmAddCmpt frm = new frmAddCmpt(ws, null, false, row);
            if (frm.ShowDialog() == DialogResult.OK)
            {
                tListOOP_FocusedNodeChanged(null, null); //для гарантированного обновления
            }
        }

        /// <summary>
        /// Same as adding a competency, but passes true to frmAddCmpt and only ever uses the
        /// selected programme as context.
        /// </summary>
        private void bAddVD_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (ws.plds.ООП.GetChanges() != null)
                if (XtraMessageBox.Show("В справочнике ООП и профилей есть незафиксированные изменения!" +
                    "Зафиксируйте их, чтобы избежать проблем при работе с видами деятельности! Зафиксировать?",
                    "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    Save();

            DataRow row = null;
            if (tListOOP.Selection.Count > 0)
                row = (tListOOP.GetDataRecordByNode(tListOOP.Selection[0]) as DataRowView).Row;
            // A null row is possible here when no programme is selected, and the dialog receives
            // it as is.
            frmAddCmpt frm = new frmAddCmpt(ws, null, true, row);
            if (frm.ShowDialog() == DialogResult.OK)
            {
                tListOOP_FocusedNodeChanged(null, null); //для гарантированного обновления
            }
        }


        /// <summary>
        /// Shows or hides the search bar; the designer starts it hidden.
        /// </summary>
        private void bVisSearch_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            barSearch.Visible = !barSearch.Visible;
        }

        /// <summary>
        /// The three editor buttons pass 1 for activity types, 2 for competencies and 3 for
        /// indicators.
        /// </summary>
        private void bAddVDInOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            RunEditor(1);
        }

        private void bAddCmptInOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            RunEditor(2);
        }

        private void bAddIndInOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            RunEditor(3);
        }

        /// <summary>
        /// Picks the editor from the type of the focused node's Tag. Activity-type rows open editor
        /// 1, top-level competencies open 2, and child competencies open 3. Nodes without a Tag do
        /// nothing.
        /// </summary>
        private void bEditCmptInOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (tListCmpt.FocusedNode != null && tListCmpt.FocusedNode.Tag != null)
            {
                if ((tListCmpt.FocusedNode.Tag as DataRow).GetType() == typeof(dsSOLBEFEN.ВидыДеятельностиRow))
                    RunEditor(1);
                else if ((tListCmpt.FocusedNode.Tag as DataRow).GetType() == typeof(dsSOLBEFEN.КомпетенцииRow))
                {
                    if ((tListCmpt.FocusedNode.Tag as dsSOLBEFEN.КомпетенцииRow).IsКодРодителяNull())
                        RunEditor(2);
                    else
                        RunEditor(3);
                }
            }
        }

        private void bDelCmptInOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            DeleteObjects(2);
        }


        private void txtSearch_EditValueChanged(object sender, EventArgs e)
        {
            Search();
        }

        private void bSearch_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Search();
        }


        /// <summary>
        /// Rebuilds the hit list from the current search text and jumps to the first hit. An empty
        /// box matches every node, because Convert.ToString(null) is "" and every string contains
        /// "".
        /// </summary>
        private void Search()
        {
            if (list_search == null) list_search = new List<DevExpress.XtraTreeList.Nodes.TreeListNode>();
            list_search.Clear();
            pos_node = null;
            // Searches the whole tree recursively from the root nodes, whatever is expanded or
            // filtered.
            GetNodeByName(tListOOP.Nodes, Convert.ToString(txtSearch.EditValue));
            txtSearchCount.Caption = "Найдено: " + list_search.Count.ToString();
            // With no hits, pos_node stays null and setting Selected throws; the empty catch
            // absorbs that and leaves the tree as it was.
            try
            {
                if (list_search.Count > 0) pos_node = list_search[0];
                tListOOP.FocusedNode = pos_node;
                pos_node.Selected = true;
            }
            catch
            {
                
            }
        }

         /// <summary>
         /// Depth-first walk that appends parents before their children, so hits follow the tree's
         /// top-to-bottom order.
         /// </summary>
         private void GetNodeByName(DevExpress.XtraTreeList.Nodes.TreeListNodes nodes, string text)
        {
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode tn in nodes)
            {
                // Cell indexes follow the column order set in the designer: 1 is Шифр and 2 is
                // Название. Matching is a case-insensitive substring test.
                if (tn[1].ToString().ToLower().Contains(text.ToLower()) || tn[2].ToString().ToLower().Contains(text.ToLower())) 
                    list_search.Add(tn);
                GetNodeByName(tn.Nodes, text);
            }
        }



        private void bPrew_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            NavigateSearch(-1);
        }

        private void bNext_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            NavigateSearch(1);
        }

        /// <summary>
        /// Moves pos_node by incr through list_search and wraps at both ends. With hits [A, B, C]:
        /// from B with +1 it goes to C, from C with +1 it wraps to A, and from A with -1 it wraps
        /// to C. With no current hit, it takes the first match.
        /// </summary>
        private void NavigateSearch(int incr)
        {
            if (list_search.Count == 0) return;

            DevExpress.XtraTreeList.Nodes.TreeListNode tn = null;

            for (int i = 0; i < list_search.Count; i++)
            {
                tn = list_search[i];

                // The previous hit is deselected so only the new position stays selected.
                if (pos_node != null)
                {
                    pos_node.Selected = false;
                    if (tn.Id != pos_node.Id)
                        continue;

                    // Nodes are compared by Id, because the loop looks for the entry equal to the
                    // current position.
                    if (i + incr < list_search.Count && i + incr >= 0)
                    {
                        pos_node = list_search[i + incr];
                        break;
                    }
                    else if (i + incr >= list_search.Count)
                    {
                        pos_node = list_search[0];
                        break;
                    }
                    else if (i + incr >= 0)
                        continue;
                    else
                    {
                        // Reached only when stepping back from index 0, which wraps to the last
                        // hit.
                        pos_node = list_search[list_search.Count - 1];
                        break;
                    }
                    
                }
                else
                {
                    pos_node = tn;
                    break;
                }
                
            }  
            try
            {
                tListOOP.FocusedNode = pos_node;
                pos_node.Selected = true;
            }
            catch
            {
            }
        }

        private void bVDEditor_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            RunEditor(1);
        }

        private void bCmptEditor_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            RunEditor(2);
        }

        /// <summary>
        /// Opens frmAddObjects for the focused programme. Option 1 is allowed only on programmes
        /// without a parent, and option 3 needs a competency node focused in tListCmpt. Each
        /// successful dialog rebuilds the competency tree.
        /// </summary>
        private void RunEditor(int opt)
        {
            // Pending programme or activity-type changes are offered for saving first, as in the
            // add handlers.
            if (ws.plds.ООП.GetChanges() != null || ws.plds.ВидыДеятельности.GetChanges() != null)
                if (XtraMessageBox.Show("В справочнике ООП и профилей есть незафиксированные изменения!" +
                    "Зафиксируйте их, чтобы избежать проблем при работе с компетенциями! Зафиксировать?",
                    "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    Save();

            //получаем ООП
            dsSOLBEFEN.ООПRow oop = null;
            if (tListOOP.FocusedNode != null)
                oop = (tListOOP.GetDataRecordByNode(tListOOP.FocusedNode) as DataRowView).Row as dsSOLBEFEN.ООПRow;
            else
            {
                MessageBox.Show("Выберите направление или профиль!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Leaves quietly if the focused record is not an ООПRow.
            if (oop == null)
                return;

            if (opt == 1)
            {
                // A parent code marks the row as a profile; activity types can only be added on
                // the parent programme.
                if (!oop.IsКодРодительскогоООПNull())
                {
                    MessageBox.Show("Добавление видов деятельности для профилей недоступно. Обратитесь к разработчикам", "Информация", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                frmAddObjects frm = new frmAddObjects(ws, oop, opt);
                if (frm.ShowDialog() == DialogResult.OK)
                {
                    tListOOP_FocusedNodeChanged(null, null); //для гарантированного обновления
                }
            }
            else if (opt == 2)
            {
                frmAddObjects frm = new frmAddObjects(ws, oop, opt);
                if (frm.ShowDialog() == DialogResult.OK)
                {
                    tListOOP_FocusedNodeChanged(null, null); //для гарантированного обновления
                }
            }
            else if (opt == 3)
            {
                dsSOLBEFEN.КомпетенцииRow cm = null;
                // When tListCmpt has no focused node, the || stops before Tag is read.
                // Activity-type nodes are rejected here by their Tag type.
                if (tListCmpt.FocusedNode == null || (tListCmpt.FocusedNode.Tag as DataRow).GetType() != typeof(dsSOLBEFEN.КомпетенцииRow))
                {
                    XtraMessageBox.Show("Выберите компетенцию, для которой необходимо добавить индикаторы", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                // Indicators always attach to the top-level competency: a focused child leads to
                // its parent row, and a focused top-level competency is used directly.
                if (!(tListCmpt.FocusedNode.Tag as dsSOLBEFEN.КомпетенцииRow).IsКодРодителяNull())
                    cm = ws.plds.Компетенции.FindByКод((tListCmpt.FocusedNode.Tag as dsSOLBEFEN.КомпетенцииRow).КодРодителя);
                else
                    cm = ws.plds.Компетенции.FindByКод((tListCmpt.FocusedNode.Tag as dsSOLBEFEN.КомпетенцииRow).Код);
                frmAddObjects frm = new frmAddObjects(ws, oop, opt, cm);
                if (frm.ShowDialog() == DialogResult.OK)
                {
                    tListOOP_FocusedNodeChanged(null, null); //для гарантированного обновления
                }
            }
        }

        /// <summary>
        /// For a profile, the answer comes from its parent's Источник; a parent not found in the
        /// table gives true. For a top-level row, a null or 0 Источник gives true.
        /// </summary>
        private bool IsFGOS(dsSOLBEFEN.ООПRow oop)
        {
            if (oop.IsКодРодительскогоООПNull())
                return oop.IsИсточникNull() || oop.Источник == 0;
            dsSOLBEFEN.ООПRow prnt_oop = ws.plds.ООП.FindByКод(oop.КодРодительскогоООП);
            if (prnt_oop == null)
                return true;
            return prnt_oop.IsИсточникNull() || prnt_oop.Источник == 0;
        }

        private void tsbImportHB_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ImportHB(false,false);
        }
        private void tsbImportHBSPO_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ImportHB(false, true);
        }


        /// <summary>
        /// Импорт данных из локальной БД.
        /// </summary>
        public void ImportHB(bool force, bool isSPO)
        {
            // The SPO flag holds only during this call and is reset to false at the end, also when
            // the user cancels.
            ws.UseLocalDB_SPO = isSPO;
            if (force || XtraMessageBox.Show("Вы уверены, что хотите импортировать данные из локальной базы?\r\nИмеющиеся данные будут дополнены (или обновлены, если найдено совпадение ключей) импортированными!" +
                "\r\nИз обработки исключаются записи, помеченные как СУОС, поэтому убедитесь, что этот признак указан у нужных записей!\r\n" +
                "\r\nПуть к локальной базе: " + ws.LocalDBFile, "Запрос", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK)
            {
                tListOOP.BeginUnboundLoad();

                // cr stays null when the cursor is already the wait cursor, so a wait cursor set
                // by a caller is not replaced by its own restore.
                Cursor cr = this.Cursor == Cursors.WaitCursor ? null : this.Cursor;
                this.Cursor = Cursors.WaitCursor;

                // Centres the panel over the tree. With the designer sizes, the tree at (0,138)
                // sized 715×313 and the panel sized 152×81 give X = 0+357-76 = 281 and Y =
                // 138+156-40 = 254.
                pLoading.Location = new Point(tListOOP.Location.X + tListOOP.Width / 2 - pLoading.Width / 2,
                    tListOOP.Location.Y + tListOOP.Height / 2 - pLoading.Height / 2);

                pLoading.Visible = true;
                // Refresh paints the panel at once, since the import that follows runs on the UI
                // thread without pumping messages.
                pLoading.Refresh();

                // Constraints stay off during the bulk fill and import and are restored at the
                // end, with a repair step if restoring fails.
                bool ec = ws.plds.EnforceConstraints;
                ws.plds.EnforceConstraints = false;

                // The госТексты, госЦиклы and other гос tables are loaded from the server before
                // ws.ImportOOPFromMDB runs; none of them is cleared first.
                SqlDataAdapter ada_госТексты = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госТексты), Global.cnn);
                ada_госТексты.Fill(ws.plds.госТексты);
                SqlDataAdapter ada_госЦиклы = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госЦиклы), Global.cnn);
                ada_госЦиклы.Fill(ws.plds.госЦиклы);
                SqlDataAdapter ada_госРазделыЦиклов = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госРазделыЦиклов), Global.cnn);
                ada_госРазделыЦиклов.Fill(ws.plds.госРазделыЦиклов);
                SqlDataAdapter ada_госМодули = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госМодули), Global.cnn);
                ada_госМодули.Fill(ws.plds.госМодули);
                SqlDataAdapter ada_госДисциплины = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госДисциплины), Global.cnn);
                ada_госДисциплины.Fill(ws.plds.госДисциплины);
                SqlDataAdapter ada_госПереченьПрофессий = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госПереченьПрофессий), Global.cnn);
                ada_госПереченьПрофессий.Fill(ws.plds.госПереченьПрофессий);
                SqlDataAdapter ada_госОбласти = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госОбласти), Global.cnn);
                ada_госОбласти.Fill(ws.plds.госОбласти);
                SqlDataAdapter ada_госНормативныйСрок = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госНормативныйСрок), Global.cnn);
                ada_госНормативныйСрок.Fill(ws.plds.госНормативныйСрок);
                SqlDataAdapter ada_госЗначенияТребований = new SqlDataAdapter(SOLBEFEN.Global.GetSelectCommand(ws.plds.госЗначенияТребований), Global.cnn);
                ada_госЗначенияТребований.Fill(ws.plds.госЗначенияТребований);

                // First pass: the bulk import from the local database, run by the workspace.
                ws.ImportOOPFromMDB(0, 0, 0, false, null, true);

                string rep = "Проход 1: Данные из локальной базы ММИС успешно обновлены.\r\nПроход 2: Обновление данных, введенных вручную";
                // Second pass, over programmes added by hand: negative key, no parent, and
                // Источник null or 0. Each one is matched against the local database by
                // GetDataFromMDB.
                foreach (dsSOLBEFEN.ООПRow rw in ws.plds.ООП.Select("Код < 0 AND КодРодительскогоООП is null AND (Источник is null OR Источник = 0)"))
                {
                    // The newline is added only when rep already has text; the same pattern builds
                    // every report line below.
                    rep = rep + (rep == "" ? "" : "\r\n") + "------------------------";
                    rep = rep + (rep == "" ? "" : "\r\n") + "Обрабатываем ООП '" + rw.Код.ToString() + " // " + rw.Шифр + " // " + Global.GetOSTText(rw.ТипГОСа) + "'";
                    rep = rep + (rep == "" ? "" : "\r\n") + GetDataFromMDB(rw);
                    rep = rep + (rep == "" ? "" : "\r\n") + "------------------------";
                }
                // rep starts with the pass header, so the report dialog appears after every
                // confirmed import. Its closing advice depends on force.
                if (rep != "")
                {
                    rep = rep + "\r\nСинхронизация данных завершена. " + 
                        (force ? "Закройте данное окно и дождитесь, пока все изменения будут применены в базе данных": "Для продолжения работы с программой, закройте данное окно. Не забудьте применить выполненные изменения (кнопка Применить изменения)"); 
                    Form frm = new dlgInfo(rep);
                    frm.TopMost = true;
                    frm.ShowDialog();
                }

                // Restoring constraints fails if the import left rows that break them;
                // Global.CheckConstrains is then called with the dataset and 1.
                try
                {
                    ws.plds.EnforceConstraints = ec;
                }
                catch
                {
                    Global.CheckConstrains(ws.plds, 1);
                }

                tListOOP.Refresh();
                pLoading.Visible = false;
                tListOOP.EndUnboundLoad();
                if (cr != null) this.Cursor = cr;
            }
            ws.UseLocalDB_SPO = false;
        }

        /// <summary>
        /// Decides whether an up-to-date programme should still be re-imported, because the local
        /// database has competencies or activity types the workspace lacks. Below standard type 3.5
        /// it is never needed.
        /// </summary>
        private bool NeedUpdCmptOrVD(int trgt_oop, int src_oop, float ost, int eduform, OleDbConnection cn)
        {
            if (ost < 3.5f)
                return false;

            // For type 3.75 and above: true when the target programme has no competencies yet and
            // the local source programme has some.
            if (ost >= 3.75f && ws.plds.Компетенции.Select("КодООП = " + trgt_oop.ToString()).Length == 0 && ws.HasCmptInLDB(src_oop, cn)) //если нет компетенций
                return true;

            bool has_prof, has_nprof;
            // has_prof and has_nprof are filled by the workspace from the local database for the
            // source programme.
            ws.HasVDInLDB(src_oop, cn, out has_prof, out has_nprof);
            // is_fulltime is true only for eduform 4 or 6. Example: type 3.5, eduform 4, no target
            // activity types with Тип 1 and has_nprof true gives true.
            bool is_fulltime = eduform == 4 || eduform == 6;
            if ((ost >= 3.75f && ws.plds.ВидыДеятельности.Select("КодООП = " + trgt_oop.ToString()).Length == 0 && has_prof) ||
                (is_fulltime && ost >= 3.5f && ws.plds.ВидыДеятельности.Select("КодООП = " + trgt_oop.ToString() + " AND Тип = 1").Length == 0 && has_nprof)) //если нет видов деятельности
                return true;

            return false;
        }

        /// <summary>
        /// Re-imports one hand-made programme from the local Access file. It requires exactly one
        /// local match on code and standard type. It then copies the programme fields and merges
        /// activity types by name and competencies by code, and returns a text report. Errors are
        /// returned as text, not thrown.
        /// </summary>
        private string GetDataFromMDB(dsSOLBEFEN.ООПRow oop)
        {
            string rep = "";
            //проверяем доступность локальной базы
            if (ws.LocalDBFile == "" || !System.IO.File.Exists(ws.LocalDBFile))
                return "Ошибка при загрузке данных. Отсутствует файл базы '" + ws.LocalDBFile + "'.";
            
            // The Jet OLE DB provider opens the local file named by ws.LocalDBFile; the using
            // block closes it on every return.
            using (OleDbConnection cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + ws.LocalDBFile + "'"))
            {
                try
                {
                    cn.Open();
                    dsSOLBEFEN ds_loc = new dsSOLBEFEN();

                    ds_loc.EnforceConstraints = false;

                    // Local standard-type code derived from the programme's qualification and
                    // ТипГОСа.
                    int type_gos = SOLBEFEN.Global.GetTypeGOS_LDB(oop.Квалификация, oop.ТипГОСа, 0, false);

                    int type_lvl = SOLBEFEN.Global.GetLevel(oop.Квалификация);

                    string xpr = "";
                    // Only top-level local records (no КодРодителя) of that standard type are
                    // searched. The code itself is passed as a positional parameter for the ?
                    // placeholder.
                    xpr = " WHERE TRIM(госМетрики.ШифрСпец) like ?" + 
                        " AND госМетрики.ТипГОС = " + type_gos.ToString() + 
                        " AND госМетрики.КодРодителя is null";


                    OleDbDataAdapter xcmd = new OleDbDataAdapter("SELECT госМетрики.КодГОС as Код, госМетрики.ТипГОС as Квалификация, госМетрики.ШифрСпец as Шифр, госМетрики.НазваниеСпец as Название, " +
                        "госМетрики.СрокОсвоения as СрокЛет, госМетрики.НомерПриказа as НомерДокумента, госМетрики.ДатаУтв as ДатаДокумента, госМетрики.КодРодителя as КодРодительскогоООП, " +
                        "госМетрики.ОбрБазаСрОбщГод, госМетрики.ОбрБазаСрОбщМес, госМетрики.ОбрБазаОснОбщГод, госМетрики.ОбрБазаОснОбщМес, госМетрики.Изменен " + 
                        " FROM госМетрики" + xpr + " ORDER BY госМетрики.КодГОС;"
                        , cn);
                    // OLE DB binds parameters by position, so the name @Шифр is only a label. The
                    // code is trimmed, like TRIM on the local column.
                    xcmd.SelectCommand.Parameters.AddWithValue("@Шифр", oop.Шифр.Trim());
                    xcmd.Fill(ds_loc.ООП);

                    // Zero or several matches stop the merge, so no half-matched data is copied.
                    if (ds_loc.ООП.Count == 0)
                        return "Не найдено совпадений с '" + oop.Шифр + "'";
                    if (ds_loc.ООП.Count > 1)
                        return "Найдено более одного совпадения с '" + oop.Шифр + "'";
                    if (ds_loc.ООП[0].IsИсточникNull())
                        ds_loc.ООП[0]["Источник"] = 0;

                    // Skips the update only when both dates say the local copy is not newer and
                    // NeedUpdCmptOrVD finds nothing missing. A programme with no Изменен value is
                    // always updated.
                    if (!oop.IsИзмененNull())
                    {
                        if (ds_loc.ООП[0].IsИзмененNull() || ds_loc.ООП[0].Изменен <= oop.Изменен)
                        {
                            if (!NeedUpdCmptOrVD((int)oop["Код"], (int)ds_loc.ООП[0]["Код"], oop.ТипГОСа, oop.Квалификация, cn))
                                return "Обновление не требуется";
                        }
                    }

                    // Copies the local row's fields into the workspace programme; the listed
                    // columns (Код and the classification fields) are passed to ImportDataRow in
                    // its name array.
                    SOLBEFEN.Global.ImportDataRow(ds_loc.ООП[0], oop, new string[] { "Код", "УровеньОбразования", "Квалификация", "ТипГОСа", "Используется" }, false);
                    

                    // Loads the local activity types of the matched programme into ds_loc through
                    // the workspace.
                    ws.ImportVDFromMDB(ds_loc.ООП[0].Код, ds_loc.ВидыДеятельности, true);

                    bool b_exists = false;
                    // Maps a local activity-type Код to the workspace Код it was merged into or
                    // created as, so that competencies can later be relinked to it.
                    SortedList<int, int> sl5 = new SortedList<int, int>();

                    foreach (dsSOLBEFEN.ВидыДеятельностиRow rw_vd in ds_loc.ВидыДеятельности)
                    {
                        b_exists = false;
                        foreach (dsSOLBEFEN.ВидыДеятельностиRow rw2 in ws.plds.ВидыДеятельности.Select("КодООП = " + oop.Код.ToString()))
                        {
                            // Matching uses the name through EqualText with mode 2, not the code,
                            // as the existing comment explains.
                            if (SOLBEFEN.Global.EqualText(rw_vd.Наименование, rw2.Наименование, 2)) //так точно, т.к. код может быть не уникальным
                            {
                                SOLBEFEN.Global.ImportDataRow(rw_vd, rw2, new string[] { "КодООП" });
                                rep = rep + (rep == "" ? "" : "\r\n") + "Вид деятельности '" + rw2.Код.ToString() + " // " + rw2.Наименование + "' дополнен данными из '" + rw_vd.Код.ToString() + " // " + rw_vd.Наименование + "'.";
                                if (sl5.ContainsKey(rw_vd.Код))
                                    sl5[rw_vd.Код] = rw2.Код;
                                else
                                    sl5.Add(rw_vd.Код, rw2.Код);
                                b_exists = true;
                                break;
                            }
                        }

                        // An unmatched type becomes a new row. Its key is one below the table
                        // minimum and never above -1: minimum 5 gives 4, which becomes -1; minimum
                        // -3 gives -4.
                        if (!b_exists)
                        {
                            int new_code = 0;
                            dsSOLBEFEN.ВидыДеятельностиRow row_vd = ws.plds.ВидыДеятельности.NewВидыДеятельностиRow();
                            new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ВидыДеятельности.Compute("Min(Код)", ""));
                            new_code--;
                            if (new_code >= 0)
                                new_code = -1;
                            row_vd.Код = new_code;
                            row_vd.КодООП = oop.Код;

                            SOLBEFEN.Global.ImportDataRow(rw_vd, row_vd, new string[] { "КодООП" });
                            rep = rep + (rep == "" ? "" : "\r\n") + "Импортирован вид деятельности '" + rw_vd.Код.ToString() + " // " + rw_vd.Наименование + "', новый код: " + row_vd.Код.ToString() + ".";
                            if (sl5.ContainsKey(rw_vd.Код))
                                sl5[rw_vd.Код] = row_vd.Код;
                            else
                                sl5.Add(rw_vd.Код, row_vd.Код);
                            ws.plds.ВидыДеятельности.AddВидыДеятельностиRow(row_vd);
                        }
                    }

                    // Competencies are loaded only after all activity types are mapped, so sl5 is
                    // complete when they are linked.
                    ws.ImportCmptFromMDB(ds_loc.ООП[0].Код, ds_loc.Компетенции, true);

                    DataRow[] rws;
                    foreach (dsSOLBEFEN.КомпетенцииRow rw_cm in ds_loc.Компетенции)
                    {
                        b_exists = false;
                        // Competencies match on ШифрКомпетенции within the programme; on several
                        // matches only the first is updated.
                        rws = ws.plds.Компетенции.Select("КодООП = " + oop.Код.ToString() + " AND ШифрКомпетенции like '" + rw_cm.ШифрКомпетенции + "'");
                        if (rws.Length > 0)
                        {
                            dsSOLBEFEN.КомпетенцииRow row_cm = rws[0] as dsSOLBEFEN.КомпетенцииRow;
                            SOLBEFEN.Global.ImportDataRow(rw_cm, row_cm, new string[] { "КодООП", "КодВидаДеятельности" });
                            rep = rep + (rep == "" ? "" : "\r\n") + "Компетенция '" + row_cm.Код.ToString() + " // " + row_cm.ШифрКомпетенции + "' дополнена данными из '" + rw_cm.Код.ToString() + " // " + rw_cm.ШифрКомпетенции + "'.";
                            // Relinks an existing competency only when its local activity type was
                            // mapped and its current link differs from the mapping.
                            if (!rw_cm.IsКодВидаДеятельностиNull() && sl5.ContainsKey(rw_cm.КодВидаДеятельности) && 
                                    (row_cm.IsКодВидаДеятельностиNull() || row_cm.КодВидаДеятельности != sl5[rw_cm.КодВидаДеятельности]))
                            {                            
                                row_cm.КодВидаДеятельности = sl5[rw_cm.КодВидаДеятельности];
                                rep = rep + "КодВидаДеятельности = " + row_cm.КодВидаДеятельности + ".";
                            }
                        }
                        else
                        {
                            int new_code = 0;
                            dsSOLBEFEN.КомпетенцииRow row_cm = ws.plds.Компетенции.NewКомпетенцииRow();
                            // New competency keys follow the same rule as activity types: one
                            // below the minimum, capped at -1.
                            new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("Min(Код)", ""));
                            new_code--;
                            if (new_code >= 0)
                                new_code = -1;
                            row_cm.Код = new_code;
                            row_cm.КодООП = oop.Код;
                            SOLBEFEN.Global.ImportDataRow(rw_cm, row_cm, new string[] { "КодООП", "КодВидаДеятельности" });
                            rep = rep + (rep == "" ? "" : "\r\n") + "Импортирована компетенция '" + rw_cm.Код.ToString() + " // " + rw_cm.ШифрКомпетенции + "', новый код: " + row_cm.Код.ToString() + ".";
                            ws.plds.Компетенции.AddКомпетенцииRow(row_cm);
                            // Set after the row is added to the table; a local type that was not
                            // mapped leaves the link unset.
                            if (!rw_cm.IsКодВидаДеятельностиNull() && sl5.ContainsKey(rw_cm.КодВидаДеятельности))
                            {
                                row_cm.КодВидаДеятельности = sl5[rw_cm.КодВидаДеятельности];
                                rep = rep + "КодВидаДеятельности = " + row_cm.КодВидаДеятельности + ".";
                            }
                        }
                    }
                    // An empty string means a match was found but there was nothing to merge.
                    return rep;
                }
                catch (Exception ex)
                {
                    // Any failure, including a connection or query error, comes back as report
                    // text, and ImportHB just prints it.
                    return "Ошибка при получении данных.\r\n" + ex.Message;
                }
            }
        }

        /// <summary>
        /// Binds the three filter combos: levels from the workspace table, standard types and
        /// sources from Global and clsOOP helper tables.
        /// </summary>
        private void InitFilterData()
        {
            // Only current rows passing the default level filter are offered, sorted by Категория.
            DataView dtv = new DataView(ws.plds.Уровень_образования, Global.DefFilterУровень_Образования(), "Категория ASC", DataViewRowState.CurrentRows);

            editLevel.Properties.DataSource = dtv;
            editLevel.Properties.DisplayMember = "ВидПлана";
            editLevel.Properties.ValueMember = "Код_записи";

            editOST.Properties.DataSource = Global.GetOSTDT(0);
            editOST.Properties.DisplayMember = "Значение";
            editOST.Properties.ValueMember = "Код";

            editSrc.Properties.DataSource = clsOOP.GetSourceTbl(0);
            editSrc.Properties.DisplayMember = "Значение";
            editSrc.Properties.ValueMember = "Код";
        }


        //Фильтрация


        private void bbiFilter_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            pFilter.Visible = !pFilter.Visible;
        }

        /// <summary>
        /// Clears the editors and all tree filter conditions. The source combo editSrc is left as
        /// it was.
        /// </summary>
        private void bReset_Click(object sender, EventArgs e)
        {
            editLevel.SetEditValue("");
            editOST.SetEditValue("");
            txtName.Text = "";
            txtCode.Text = "";
            tListOOP.FilterConditions.Clear();
            chkUseInOO.Checked = false;
        }

        private void bAccept_Click(object sender, EventArgs e)
        {
            SetFilter();
        }

        /// <summary>
        /// Not attached to any bar item in the designer.
        /// </summary>
        private void chkViewSelected_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            SetViewSelected();
        }

        /// <summary>
        /// Makes only the first filter condition visible, whatever column it is on.
        /// </summary>
        private void SetViewSelected()
        {
            if (tListOOP.FilterConditions.Count > 0)
                this.tListOOP.FilterConditions[0].Visible = true;
        }

        /// <summary>
        /// Mirrors the "used in the organisation" checkbox; setting it also calls SetViewSelected.
        /// </summary>
        public bool ViewSelected
        {
            get { return chkUseInOO.Checked; }
            set
            {
                chkUseInOO.Checked = value;
                SetViewSelected();
            }
        }

        /// <summary>
        /// Rebuilds tListOOP.FilterConditions from scratch. Each checked combo with a value adds
        /// one Equal condition per unchecked item on that column, and non-empty name or code boxes
        /// add Like conditions.
        /// </summary>
        private void SetFilter()
        {
            tListOOP.FilterConditions.Clear();
            if (Convert.ToString(editLevel.EditValue) != "")
            {
                // The conditions come from the unchecked entries; checked ones add nothing.
                foreach (DevExpress.XtraEditors.Controls.CheckedListBoxItem litem in editLevel.Properties.Items)
                {
                    if (litem.CheckState == CheckState.Unchecked)
                        tListOOP.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Equal,
                            clOOP_EduLevel, litem.Value, null, false));
                }
            }
            if (Convert.ToString(editOST.EditValue) != "")
            {
                foreach (DevExpress.XtraEditors.Controls.CheckedListBoxItem litem in editOST.Properties.Items)
                {
                    if (litem.CheckState == CheckState.Unchecked)
                        tListOOP.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Equal,
                            clOOP_OST, litem.Value, null, false));
                }
            }
            if (Convert.ToString(editSrc.EditValue) != "")
            {
                foreach (DevExpress.XtraEditors.Controls.CheckedListBoxItem litem in editSrc.Properties.Items)
                {
                    if (litem.CheckState == CheckState.Unchecked)
                        tListOOP.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Equal,
                            clSrcOOP, litem.Value, null, false));
                }
            }

            // The text goes into the Like condition as typed; no wildcards are added here.
            if (txtName.Text != "")
                tListOOP.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Like,
                            clOOP_Name, txtName.Text, null, false));
            if (txtCode.Text != "")
                tListOOP.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Like,
                            clOOP_Code, txtCode.Text, null, false));

            // Always added last, so with any combo filter set it is never the condition
            // SetViewSelected acts on. Its final argument is true when the checkbox is clear.
            tListOOP.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.NotEqual,
                            clOOP_Used, 1, null, chkUseInOO.Checked == false));
        }


        /// <summary>
        /// Copies every selected programme, with activity types, competencies and profiles, as new
        /// rows with negative keys, then focuses the last copy made. The copies are saved only by
        /// Save.
        /// </summary>
        private void bbiDuplicate_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (tListOOP.Selection.Count == 0)
            {
                XtraMessageBox.Show("Выберите запись, дубликат которой Вы хотите создать!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            if (XtraMessageBox.Show("Вы уверены, что хотите создать дубликат для выбранных записей (" + tListOOP.Selection.Count.ToString() + " шт.)?", "ВНИМАНИЕ!!!",
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No) return;

            Cursor curr_cursor = this.Cursor;
            this.Cursor = Cursors.WaitCursor;
            
            // A selected profile returns null from DuplicateOOP, because no parent copy is passed;
            // last_row can then keep an earlier copy or stay null.
            tListOOP.BeginUnboundLoad();
            dsSOLBEFEN.ООПRow last_row = null;
            foreach (DevExpress.XtraTreeList.Nodes.TreeListNode tn in tListOOP.Selection)
            {
                last_row = DuplicateOOP((tListOOP.GetDataRecordByNode(tn) as DataRowView).Row as dsSOLBEFEN.ООПRow, null);
            }
            tListOOP.EndUnboundLoad();

            if (last_row != null)
            {
                DevExpress.XtraTreeList.Nodes.TreeListNode tn = tListOOP.FindNodeByKeyID(last_row.Код);
                if (tn != null) tListOOP.FocusedNode = tn;
            }

            XtraMessageBox.Show("Операция успешно выполнена", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Information);
            this.Cursor = curr_cursor;
        }

        /// <summary>
        /// Deep-copies one programme. The order is: the programme row, its activity types and their
        /// competencies, its unlinked competencies, parent links, then each profile recursively. A
        /// profile's competencies on the parent's activity types are added afterwards. Returns null
        /// for a null source or a profile without a parent copy.
        /// </summary>
        private dsSOLBEFEN.ООПRow DuplicateOOP(dsSOLBEFEN.ООПRow src_oop, dsSOLBEFEN.ООПRow parent_oop)
        {
            dsSOLBEFEN.ООПRow trg_oop = null;
            dsSOLBEFEN.ВидыДеятельностиRow vd, src_vd;
            dsSOLBEFEN.КомпетенцииRow cmt, src_cmt;
            int new_code = 0;
            Dictionary<int, int> vd_map = new Dictionary<int, int>();
            Dictionary<int, int> cmt_map = new Dictionary<int, int>();

            // A profile may only be copied as part of its parent, because its copy needs
            // parent_oop.Код.
            if (src_oop == null || (!src_oop.IsКодРодительскогоООПNull() && parent_oop == null))
                return null;

            trg_oop = ws.plds.ООП.NewООПRow();
            // New keys go below the table minimum. Minimum 12 gives 0 and then -1; minimum -7
            // gives -8.
            new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ООП.Compute("MIN(Код)", ""));
            if (new_code > 0) new_code = 0;
            trg_oop.Код = --new_code;
            // Copies every field, including Код and КодРодительскогоООП, which the next lines
            // overwrite.
            SOLBEFEN.Global.ImportDataRow(src_oop, trg_oop);
            if (!trg_oop.IsНазваниеNull())
                trg_oop.Название = trg_oop.Название + " (копия)";
            if (parent_oop != null)
                trg_oop.КодРодительскогоООП = parent_oop.Код;
            else
                trg_oop["КодРодительскогоООП"] = DBNull.Value;
            // Copies are marked with Источник 1 and lose the document number and date of the
            // source.
            trg_oop["Источник"] = 1;//источник (не ЕИС)
            trg_oop.SetДатаДокументаNull();
            trg_oop.SetНомерДокументаNull();
            ws.plds.ООП.AddООПRow(trg_oop);
            
            // vd_map records old→new activity-type keys, which the profile pass below uses.
            foreach(dsSOLBEFEN.ВидыДеятельностиRow row_vd in src_oop.GetВидыДеятельностиRows())
            {
                src_vd = row_vd;
                vd = ws.plds.ВидыДеятельности.NewВидыДеятельностиRow();
                new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ВидыДеятельности.Compute("MIN(Код)", ""));
                if (new_code > 0) new_code = 0;
                vd.Код = --new_code;
                SOLBEFEN.Global.ImportDataRow(src_vd, vd);
                vd.КодООП = trg_oop.Код;
                ws.plds.ВидыДеятельности.AddВидыДеятельностиRow(vd);
                vd_map[src_vd.Код] = vd.Код;


                // Competencies of this activity type that belong to profiles have another КодООП
                // and are skipped here. The profile loop at the end copies them. Convert.ToString
                // turns DBNull into "", which never equals a code.
                foreach(dsSOLBEFEN.КомпетенцииRow row_cmt in src_vd.GetКомпетенцииRows())
                {
                    if (Convert.ToString(row_cmt["КодООП"]) != src_oop.Код.ToString())
                        continue;
                    src_cmt = row_cmt;
                    cmt = ws.plds.Компетенции.NewКомпетенцииRow();
                    new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("MIN(Код)", ""));
                    if (new_code > 0) new_code = 0;
                    cmt.Код = --new_code;
                    SOLBEFEN.Global.ImportDataRow(src_cmt, cmt);
                    cmt.КодООП = trg_oop.Код;
                    cmt.КодВидаДеятельности = vd.Код;
                    ws.plds.Компетенции.AddКомпетенцииRow(cmt);
                    cmt_map[src_cmt.Код] = cmt.Код;
                }
            }
            
            // Competencies without an activity type; with the typed ones, this covers every
            // competency of the programme.
            foreach (dsSOLBEFEN.КомпетенцииRow row_cmt in ws.plds.Компетенции.Select("КодООП = " + src_oop.Код.ToString() + " AND КодВидаДеятельности is null"))
            {
                src_cmt = row_cmt;
                cmt = ws.plds.Компетенции.NewКомпетенцииRow();
                new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("MIN(Код)", ""));
                if (new_code > 0) new_code = 0;
                cmt.Код = --new_code;
                SOLBEFEN.Global.ImportDataRow(src_cmt, cmt);
                cmt.КодООП = trg_oop.Код;
                ws.plds.Компетенции.AddКомпетенцииRow(cmt);
                cmt_map[src_cmt.Код] = cmt.Код;
            }
            // Parent links in the copies still point at source keys; cmt_map turns each into the
            // matching copy's key.
            RemapCmptParents(trg_oop.Код, cmt_map);

            // Each profile is copied under the new programme. Its own activity types are handled
            // in the recursive call, and its competencies on the parent's activity types are
            // handled here.
            foreach (dsSOLBEFEN.ООПRow row_oop in src_oop.GetООПRows())
            {
                dsSOLBEFEN.ООПRow trg_prof = DuplicateOOP(row_oop, trg_oop);
                if (trg_prof == null)
                    continue;
                // Profile competencies tied to the parent's activity types are linked to the
                // copied activity types here.
                foreach (dsSOLBEFEN.КомпетенцииRow row_cmt in ws.plds.Компетенции.Select("КодООП = " + row_oop.Код.ToString() + " AND КодВидаДеятельности is not null"))
                {
                    // Only links to the parent's activity types are copied here; links to the
                    // profile's own types were already copied by the recursive call.
                    if (!vd_map.ContainsKey(row_cmt.КодВидаДеятельности))
                        continue;
                    cmt = ws.plds.Компетенции.NewКомпетенцииRow();
                    new_code = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("MIN(Код)", ""));
                    if (new_code > 0) new_code = 0;
                    cmt.Код = --new_code;
                    SOLBEFEN.Global.ImportDataRow(row_cmt, cmt);
                    cmt.КодООП = trg_prof.Код;
                    cmt.КодВидаДеятельности = vd_map[row_cmt.КодВидаДеятельности];
                    ws.plds.Компетенции.AddКомпетенцииRow(cmt);
                    cmt_map[row_cmt.Код] = cmt.Код;
                }
                // cmt_map holds both the parent's competencies and the ones just copied, so
                // profile competencies may point at either.
                RemapCmptParents(trg_prof.Код, cmt_map);
            }

            return trg_oop;
        }

        /// <summary>
        /// Replaces КодРодителя in the programme's competencies whose parent key is in the map;
        /// keys not found are left as they are.
        /// </summary>
        private void RemapCmptParents(int oop_code, Dictionary<int, int> cmt_map)
        {
            foreach (dsSOLBEFEN.КомпетенцииRow row in ws.plds.Компетенции.Select("КодООП = " + oop_code.ToString() + " AND КодРодителя is not null"))
                if (cmt_map.ContainsKey(row.КодРодителя))
                    row.КодРодителя = cmt_map[row.КодРодителя];
        }

        /// <summary>
        /// Marks as used every programme referenced by a plan in the database. It never clears a
        /// mark, and codes with no row in ООП are skipped.
        /// </summary>
        private void bbiAutocheckSelected_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (ws == null) 
                return;
            
            tListOOP.BeginUnboundLoad();
            Cursor curr_cursor = this.Cursor == Cursors.WaitCursor ? null : this.Cursor;
            this.Cursor = Cursors.WaitCursor;
            // DISTINCT keeps one row per programme however many plans point at it.
            string sql="Select Distinct КодООП From Планы Where КодООП is not null";

            foreach (DataRow row in SOLBEFEN.Global.FillDT(sql, null).Rows)
            {
                dsSOLBEFEN.ООПRow oop = ws.plds.ООП.FindByКод((int)row["КодООП"]);
                if (oop != null)
                    oop.Используется = true;
            }
            tListOOP.EndUnboundLoad();
            this.Cursor = curr_cursor;
        }

        /// <summary>
        /// When Используется is cleared on a node with children, the new value is written to the
        /// node and to its direct children only; deeper levels are not changed. Setting the mark
        /// needs no cascade.
        /// </summary>
        private void tListOOP_CellValueChanging(object sender, DevExpress.XtraTreeList.CellValueChangedEventArgs e)
        {
            //отмечаем все ОП, которые зависят от выбранной
            if (e.Column.FieldName == "Используется" && e.Node.HasChildren)
                if (e.Value == null || !Convert.ToBoolean(e.Value))
                {//при снятии, т.к. при установке - делать ничего не нужно
                    // The node value is written here at once, so it is set before the children are
                    // updated.
                    e.Node[e.Column] = e.Value;
                    // The children are copied into a list first and then written from that list.
                    List<DevExpress.XtraTreeList.Nodes.TreeListNode> list_nodes = new List<DevExpress.XtraTreeList.Nodes.TreeListNode>();
                    foreach (DevExpress.XtraTreeList.Nodes.TreeListNode tn in e.Node.Nodes)
                        list_nodes.Add(tn);
                    foreach (DevExpress.XtraTreeList.Nodes.TreeListNode tn in list_nodes)
                        tn[e.Column] = e.Value;
                }
        }

        /// <summary>
        /// Replaces display text for rows with ТипГОСа 3.75 only, using Квалификация. Value 7 shows
        /// "ФГТ (2022)" and source "ФГТ" or "СУТ". Value 11 shows "Треб. (2023)" and "Треб." or
        /// "СУТ". Any other value changes only the ТипГОСа text.
        /// </summary>
        private void tListOOP_CustomColumnDisplayText(object sender, DevExpress.XtraTreeList.CustomColumnDisplayTextEventArgs e)
        {
            if (e.Node == null) return;
            dsSOLBEFEN.ООПRow rw = tListOOP.GetDataRow(e.Node.Id) as dsSOLBEFEN.ООПRow;
            // 3.75f is exact in binary, so the float equality holds for stored values of 3.75.
            if (rw != null && !rw.IsТипГОСаNull() && rw.ТипГОСа == 3.75f)
                if (!rw.IsКвалификацияNull() && rw.Квалификация == 7)
                {
                    // In the source column, 0 shows the first label and every other value shows
                    // "СУТ".
                    if (e.Column.FieldName == "ТипГОСа") e.DisplayText = "ФГТ (2022)";
                    else if (e.Column.FieldName == "Источник") e.DisplayText = rw.Источник == 0 ? "ФГТ" : "СУТ";
                }
                else if (!rw.IsКвалификацияNull() && rw.Квалификация == 11)
                {
                    if (e.Column.FieldName == "ТипГОСа") e.DisplayText = "Треб. (2023)";
                    else if (e.Column.FieldName == "Источник") e.DisplayText = rw.Источник == 0 ? "Треб." : "СУТ";
                }
                else
                    if (e.Column.FieldName == "ТипГОСа")
                        e.DisplayText = "ФГОС-3++";
        }
    }
}
