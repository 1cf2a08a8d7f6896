/*
 * Shows a two-level tree built from the workspace dataset ws.plds: group rows at the top, each
 * with its standards below, and standards without a group at the root after the groups. The user
 * can sync that dataset from the databases, search and step through matches, delete selected
 * nodes, and save all six related tables in one SQL transaction. Init must run before Fill,
 * ImportHB or Save, because they all read ws.plds. The search handlers share list_search and
 * pos_node. If the control is hidden while any of the six tables has pending changes, the user is
 * asked to save them or discard them.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Windows.Forms;
using DevExpress.XtraTreeList;
using SOLBEFEN;
using System.Drawing;
using System.Data;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraEditors;
using DevExpress.Utils;
using DevExpress.XtraBars;

namespace DRANOLOR
{
    /// <summary>
    /// Контрол "Управление справочником сведений о направлениях, профилях, видах деятельности и компетенциях".
    /// </summary>
    public partial class ucProfStd : UserControl
    {
        /// <summary>
        /// Рабочая область.
        /// </summary>
        clsWorkSpace ws;

        /// <summary>
        /// Matches from the last search, kept in depth-first tree order so that the Previous and
        /// Next buttons step through them in the order the nodes are drawn.
        /// </summary>
        List<TreeListNode> list_search = new List<TreeListNode>();
        /// <summary>
        /// The match that currently has focus, or null when there is none. NavigateSearch finds it
        /// again in list_search by node Id.
        /// </summary>
        TreeListNode pos_node;

        /// <summary>
        /// Конструктор класса.
        /// </summary>
        public ucProfStd()
        {
            // If any exception is thrown here, only a short message is shown, and the control may
            // be left partly initialised.
            try
            {
                InitializeComponent();
                // Adds a condition on the НеДействует column for the value 1.
                // chkOnlyEnabled_EditValueChanged turns this condition on and off through
                // FilterConditions[0], so it must remain the first condition in the list.
                tListPS.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Equal, tListPS.Columns["НеДействует"], 1, null, true));

            }
            catch { MessageBox.Show("ErrProfStd"); }



        }

        /// <summary>
        /// Связать элемент управления с рабочей областью.
        /// </summary>
        public void Init(clsWorkSpace ws)
        {
            this.ws = ws;
        }

        /// <summary>
        /// Заполнить элемент управления.
        /// </summary>
        /// <param name="refresh">Заполнение без импорта из локальной базы (обновление вида).</param>
        public void Fill(bool refresh = false)
        {
            // Does nothing until Init has supplied the workspace.
            if (ws == null) return;
            InWorking();
            // Wrapping node creation in BeginUnboundLoad and EndUnboundLoad builds the whole tree
            // in one pass instead of updating it node by node.
            tListPS.BeginUnboundLoad();
            tListPS.ClearNodes();
            // With refresh true the tree is rebuilt only from rows already in ws.plds. ImportHB
            // uses this after it has loaded the data itself.
            if (!refresh) SOLBEFEN.Global.ImportPSFromDB_Short(ws.plds);

            FillUnits();
            tListPS.EndUnboundLoad();
            tListPS.CollapseAll();
            tListPS.MoveFirst();
            InWorking(false);
        }

        /// <summary>
        /// Centres the loading panel over the tree. For example, with the tree at (0,62) and
        /// 828x451 and the panel 152x81, X = 0+414-76 = 338 and Y = 62+225-40 = 247 (integer
        /// division). Refresh paints the panel at once, because the long work that follows runs on
        /// the UI thread.
        /// </summary>
        private void InWorking(bool begin=true)
        {
            if (begin)
                pLoading.Location = new System.Drawing.Point(tListPS.Location.X + tListPS.Width / 2 - pLoading.Width / 2,
                                                        tListPS.Location.Y + tListPS.Height / 2 - pLoading.Height / 2);
            pLoading.Visible = begin;
            pLoading.Refresh();
        }

        void FillUnits()
        {
            OverloadGr();
            // Standards with a null КодГруппы are added as root nodes after all the groups.
            OverloadPS("КодГруппы is null");
        }

        void OverloadGr()
        {
            TreeListNode ptn = null;
            foreach (dsSOLBEFEN.псГруппыRow dr in ws.plds.псГруппы.Select())
            {
                // Reading fields of a row in the Deleted state throws an exception, so such rows
                // get no node.
                if (dr.RowState!=DataRowState.Deleted)
                {
                    // Group nodes fill only the code and name columns. The НеДействует value is
                    // not supplied, so the format rule never strikes through a group. Tag keeps
                    // the source row.
                    ptn = tListPS.AppendNode(new object[] { dr["КодГруппы"].ToString(), dr["Группа"].ToString(), "", "" }, null);
                    ptn.Tag = dr;
                    // The filter is built by concatenation from the group's Код. For example, Код
                    // 5 gives "КодГруппы = 5", which selects that group's standards.
                    OverloadPS("КодГруппы = " + dr["Код"].ToString(),ptn);
                }
            }
        }

        void OverloadPS(string query, TreeListNode ptn = null)
        {
            TreeListNode tn;
            foreach (dsSOLBEFEN.псСтандартыRow dr in ws.plds.псСтандарты.Select(query))
            {
                if (dr.RowState != DataRowState.Deleted)
                {
                    // A null МинюстДата is shown as an empty string, and any other date is shown
                    // in the short date format of the current culture. НеДействует is passed
                    // unchanged so that the strike-through format rule can test it.
                    tn = tListPS.AppendNode(new object[] { dr["НомерВГруппе"].ToString(), dr.НаименованиеСтандарта,
                        dr["МинюстНомер"].ToString(), (dr.IsМинюстДатаNull()?"":dr.МинюстДата.ToShortDateString()), dr["НеДействует"] }, ptn);
                    tn.Tag = dr;
                }
            }
        }

        private void tsbImportHB_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            ImportHB(false);
        }

        /// <summary>
        /// Синхронизировать локальную базу.
        /// </summary>
        /// <param name="force">True - обновить без запроса, false - запрос</param>
        public void ImportHB(bool force)
        {
            // 1 means quick sync (Yes), 2 means full sync (No) and 0 means cancel. When force is
            // true no question is asked and the value stays 1.
            int back_sync = 1;
            if (!force)
            {
                DialogResult res = XtraMessageBox.Show("Вы уверены, что хотите импортировать данные из локальной базы? \r\nНажмите Да для быстрой синхронизации, \r\nнажмите Нет для полной синхронизации (если при быстрой синхронизации часть информации не обновляется), \r\nнажмите Отмена, чтобы прервать операцию.\r\n\r\nПуть к локальной базе: " + Global.GetMyLocation + "\\..\\localPrfStd.mdb",
                      "Запрос", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                if (res == DialogResult.No)
                    back_sync = 2;
                else
                    if (res == DialogResult.Yes)
                        back_sync = 1;
                    else
                        back_sync = 0;
            }

            if (force || back_sync > 0)
            {
                // The old cursor is remembered only if it is not already the wait cursor. A caller
                // that has already set the wait cursor therefore keeps the job of restoring it.
                var back_cursor = Cursor != Cursors.WaitCursor ? Cursor : null;
                Cursor = Cursors.WaitCursor;
           
                tListPS.BeginUnboundLoad();
                InWorking(true);

                #region localImport
                //Подгрузим данные из локальной базы
                bool c = ws.plds.EnforceConstraints;
                // Constraints are off while the two imports fill the tables, so rows may arrive in
                // any order. Turning them back on can throw, and in that case
                // Global.CheckConstrains is called with 2.
                ws.plds.EnforceConstraints = false;

                SOLBEFEN.Global.ImportPSFromDB(ws.plds);

                SOLBEFEN.Global.ImportPSFromMDB_Diff(ws.plds, back_sync);

                try
                {
                    ws.plds.EnforceConstraints = c;
                }
                catch { Global.CheckConstrains(ws.plds, 2); }
                #endregion

                // Rebuilds the tree from the imported rows without importing a second time.
                Fill(true);
                tListPS.EndUnboundLoad();
                tListPS.CollapseAll();
                InWorking(false);
                if (back_cursor != null)
                    Cursor = back_cursor;
            }
        }

        /// <summary>
        /// The delete button is hidden in the designer, so in practice this runs from the Delete
        /// key. Nodes are removed only while the tree has focus, and the warning mentions that
        /// nested nodes go with them.
        /// </summary>
        private void tsbDel_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (tListPS.Selection.Count == 0 && tListPS.Focused)
            {
                XtraMessageBox.Show("Выберите запись, которую необходимо удалить!", "Отмена операции", MessageBoxButtons.OK,
                    MessageBoxIcon.Warning);
                return;
            }


            if (XtraMessageBox.Show("Вы уверены, что хотите удалить выбранные записи" + (tListPS.Focused ? " (записи удаляются с вложениями)" : "") + 
                "? Не рекомендуется что-либо удалять, т.к. в базе могут быть ссылки на удаляемые строки! Продолжить?",
                "ВНИМАНИЕ!!!",
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                return;

            if (tListPS.Focused)
            {
                tListPS.DeleteSelectedNodes();
            }
        }

        private void tListPS_KeyDown(object sender, KeyEventArgs e)
        {
            // The handler reads neither argument, so nulls are passed.
            if (e.KeyCode == Keys.Delete)
                tsbDel_ItemClick(null, null);
        }

        /// <summary>
        /// Asks for confirmation before Save, because Save writes all six tables.
        /// </summary>
        private void tsmiSaveHb_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (XtraMessageBox.Show("Вы уверены, что хотите применить все изменения? Это может занять несколько минут. Продолжить?",
                  "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
            {
                Save();
            }
        }

        /// <summary>
        /// Сохранить изменения.
        /// </summary>
        /// <returns>Признак успешного сохранения.</returns>
        public bool Save()
        {
            var back_cursor = Cursor != Cursors.WaitCursor ? Cursor : null;
            Cursor = Cursors.WaitCursor;
            // Any edit still open in the tree is committed first, so that it is included in the
            // table changes.
            tListPS.CloseEditor();
            tListPS.EndCurrentEdit();
            string script_result = "";

            // Every save call below uses this single transaction on the shared connection
            // Global.cnn, which must already be open.
            SqlTransaction tr = Global.cnn.BeginTransaction();
            string serr = "";

            try
            {
                //Удаление записей в БД
               
                SOLBEFEN.Global.Save(ws.plds.псТипыХарактеристикФункции, ref script_result, true, Global.cnn, tr);
                // The calls with the true flag run in one table order. The calls with false
                // further down run in exactly the reverse order.
                SOLBEFEN.Global.Save(ws.plds.псХарактеристикиФункций, ref script_result, true, Global.cnn, tr);
                SOLBEFEN.Global.Save(ws.plds.псФункции, ref script_result, true, Global.cnn, tr);
                SOLBEFEN.Global.Save(ws.plds.псОбобщенныеФункции, ref script_result, true, Global.cnn, tr);
                SOLBEFEN.Global.Save(ws.plds.псСтандарты, ref script_result, true, Global.cnn, tr);
                SOLBEFEN.Global.Save(ws.plds.псГруппы, ref script_result, true, Global.cnn, tr);

                try
                {
                    // If the first attempt throws, its message is kept in serr and the same table
                    // is saved again with the extra true argument. Each of the following blocks
                    // does the same, so serr holds the message from the most recent table that
                    // needed a retry.
                    SOLBEFEN.Global.Save(ws.plds.псГруппы, ref script_result, false, Global.cnn, tr);
                }
                catch (Exception ex)
                {
                    serr = ex.Message;
                    SOLBEFEN.Global.Save(ws.plds.псГруппы, ref script_result, false, Global.cnn, tr, true);
                }

                try
                {
                    SOLBEFEN.Global.Save(ws.plds.псСтандарты, ref script_result, false, Global.cnn, tr);
                }
                catch (Exception ex)
                {
                    serr = ex.Message;
                    SOLBEFEN.Global.Save(ws.plds.псСтандарты, ref script_result, false, Global.cnn, tr, true);
                }
                try
                {
                    SOLBEFEN.Global.Save(ws.plds.псОбобщенныеФункции, ref script_result, false, Global.cnn, tr);
                }
                catch (Exception ex)
                {
                    serr = ex.Message;
                    SOLBEFEN.Global.Save(ws.plds.псОбобщенныеФункции, ref script_result, false, Global.cnn, tr, true);
                }
                try
                {
                    SOLBEFEN.Global.Save(ws.plds.псФункции, ref script_result, false, Global.cnn, tr);
                }
                catch (Exception ex)
                {
                    serr = ex.Message;
                    SOLBEFEN.Global.Save(ws.plds.псФункции, ref script_result, false, Global.cnn, tr, true);
                }
                try
                {
                    SOLBEFEN.Global.Save(ws.plds.псХарактеристикиФункций, ref script_result, false, Global.cnn, tr);
                }
                catch (Exception ex)
                {
                    serr = ex.Message;
                    SOLBEFEN.Global.Save(ws.plds.псХарактеристикиФункций, ref script_result, false, Global.cnn, tr, true);
                }
                try
                {
                    SOLBEFEN.Global.Save(ws.plds.псТипыХарактеристикФункции, ref script_result, false, Global.cnn, tr);
                }
                catch (Exception ex)
                {
                    serr = ex.Message;
                    SOLBEFEN.Global.Save(ws.plds.псТипыХарактеристикФункции, ref script_result, false, Global.cnn, tr, true);
                }




                



                // The commit is reached only if no call, including a retry, threw an exception.
                tr.Commit();
                XtraMessageBox.Show("Информация успешно сохранена", "Результат выполнения", MessageBoxButtons.OK, MessageBoxIcon.Information);



                if (back_cursor != null)
                    Cursor = back_cursor;

                return true;
            }
            catch (Exception e)
            {
               
                // Both the final error and the kept serr message, if any, are shown before the
                // rollback.
                XtraMessageBox.Show("Произошла ошибка при сохранении:\r\n" + e.Message + 

                    (serr != "" ? "\r\nПервичная ошибка: " + serr : "") +
                    "\r\nБудет произведен откат всех изменений!",
                               "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);

                tr.Rollback();
                
                // Rejects every in-memory change in all six tables, so the user's unsaved edits
                // are lost and the dataset returns to its last accepted state. The tree is not
                // refilled here.
                RejectChanges();
                if (back_cursor != null)
                    Cursor = back_cursor;
                return false;
            }
        }

        private void ucProfStd_VisibleChanged(object sender, EventArgs e)
        {
            if (ws == null) return;
            // The check runs only when the control becomes hidden. Showing the control again
            // triggers nothing.
            if (!Visible)
            {
                // При скрытии вкладки пользователь спрашивается - забыл ли он сохранить изменения.
                if (ws.plds.псГруппы.GetChanges() != null ||
                    ws.plds.псСтандарты.GetChanges() != null ||
                    ws.plds.псОбобщенныеФункции.GetChanges() != null ||
                    ws.plds.псФункции.GetChanges() != null ||
                    ws.plds.псХарактеристикиФункций.GetChanges() != null ||
                    ws.plds.псТипыХарактеристикФункции.GetChanges() != null)
                {
                    // If Save fails, it has already called RejectChanges, so either answer leaves
                    // no pending changes.
                    if (XtraMessageBox.Show("В справочнике проф. стандартов есть незафиксированные изменения! Сохранить их перед выходом? Иначе несохраненные данные будут потеряны!", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                        Save();
                    else
                        // Иначе - откат несохраненных изменений.
                        RejectChanges();
                }
            }
        }

        void RejectChanges()
        {
            // Resets the same six tables that Save writes and that the visibility check inspects.
            ws.plds.псХарактеристикиФункций.RejectChanges();
            ws.plds.псФункции.RejectChanges();
            ws.plds.псОбобщенныеФункции.RejectChanges();
            ws.plds.псСтандарты.RejectChanges();
            ws.plds.псГруппы.RejectChanges();
            ws.plds.псТипыХарактеристикФункции.RejectChanges();
        }

        private void bVisSearch_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The search bar starts hidden at design time, and this toggle is the only thing that
            // shows it.
            barSearch.Visible = !barSearch.Visible;
        }

        private void txtSearch_EditValueChanged(object sender, EventArgs e)
        {
            // The search runs again on every change to the text, so the list of matches always
            // follows what has been typed.
            Search();
        }

        private void bSearch_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Search();
        }

        void Search()
        {
            // An empty search text matches every node, because Contains("") is true.
            if (list_search == null)
                list_search = new List<TreeListNode>();
            list_search.Clear();
            pos_node = null;
            GetNodeByName(this.tListPS.Nodes, txtSearch.EditValue.ToString());
            txtSearchCount.Caption = "Найдено: " + list_search.Count.ToString();
            // When nothing is found, pos_node stays null and setting Selected throws. The empty
            // catch swallows that, and focus is simply cleared.
            try
            {
                if (list_search.Count > 0)
                    pos_node = list_search[0];
                tListPS.FocusedNode = pos_node;
                pos_node.Selected = true;
            }
            catch { ;}
        }

        /// <summary>
        /// Walks the tree in pre-order, parent before its children, and compares the code and name
        /// columns case-insensitively through ToLower.
        /// </summary>
        void GetNodeByName(TreeListNodes nodes, string text)
        {
            foreach (TreeListNode node in nodes)
            {
                if (node[0].ToString().ToLower().Contains(text.ToLower()) || node[1].ToString().ToLower().Contains(text.ToLower()))
                {
                    list_search.Add(node);
                }
                GetNodeByName(node.Nodes, text);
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
        /// Moves pos_node by incr through list_search and wraps at both ends. With 3 matches: at
        /// index 2 with incr 1, 3 is not less than Count, so it goes to index 0; at index 0 with
        /// incr -1, it goes to index 2. With no current match it takes the first one.
        /// </summary>
        void NavigateSearch(int incr)
        {
            if (list_search.Count == 0) return;
            TreeListNode current_node = null;
            for (int i = 0; i < list_search.Count; i++)
            {
                current_node = list_search[i];
                if (pos_node != null)
                {
                    // Runs on every pass until the match is found, and it clears the selection on
                    // the old node before the new one is selected.
                    pos_node.Selected = false;
                    // If pos_node is not in the list, the loop finishes without a change and the
                    // same node is focused again.
                    if (current_node.Id != pos_node.Id) continue;
                    if (i + incr < list_search.Count && i + incr >= 0)
                    {
                        pos_node = list_search[i + incr];
                        break;
                    }
                    if (i + incr >= list_search.Count)
                    {
                        pos_node = list_search[0];
                        break;
                    }
                    if (i + incr < 0)
                    {
                        pos_node = list_search[list_search.Count - 1];
                        break;
                    }
                }
                else
                {
                    pos_node = current_node;
                    break;
                }
            }
            try
            {
                tListPS.FocusedNode = pos_node;
                pos_node.Selected = true;
            }
            catch { ;}
         }

        private void chkOnlyEnabled_EditValueChanged(object sender, EventArgs e)
        {
            // Switches on or off the condition added in the constructor. The check box starts with
            // EditValue true, and its null state is shown as unchecked.
            if (tListPS.FilterConditions.Count > 0)
                tListPS.FilterConditions[0].Visible = (bool)chkOnlyEnabled.EditValue;
        }
    }

}
