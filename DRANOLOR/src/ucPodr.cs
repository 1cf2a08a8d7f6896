/*
 * Shows the Филиалы, Факультеты and Кафедры tables reached through ws.plds as one tree, edits them
 * in place, writes them back to the database, and builds a report of the nodes the user checks.
 * Init must run before FillData or FillTree, because every data path goes through ws. Each node
 * holds its DataRow in Tag and five cell values in column order: Название, Тип, Номер,
 * Расформировано, ID. Edits, drag-drops, disbanding and deletion change only the DataSet until
 * Save writes all three tables in one transaction. The tree is rebuilt from scratch after
 * structural changes; collapselist and fobj carry the expand state and the node to refocus across
 * each rebuild, because they hold DataRow references and the rows outlive the nodes.
 */
using DevExpress.XtraEditors;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Nodes;
using SOLBEFEN;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace DRANOLOR
{
    /// <summary>
    /// Пользовательский элемент управления для просмотра структуры подразделенийв в виде дерева
    /// </summary>
    public partial class ucPodr : UserControl
    {
        /// <summary>
        /// Менеджер данных
        /// </summary>
        clsWorkSpace ws;
        /// <summary>
        /// Узел на который установлен курсор
        /// </summary>
        TreeListNode pos_node = null;        
        /// <summary>
        /// Объект, который был изменен ранее (для нахождения в дереве)
        /// </summary>
        object fobj;
        /// <summary>
        /// Флаг отображения названия кафедр с аббревиатурой факультета
        /// </summary>
        private bool kafNameWithFaculty = false;
        /// <summary>
        /// Узел на который установлен фокус
        /// </summary>
        TreeListNode focusedtn = null;
        /// <summary>
        /// Список всех тегов узлов с их положением - свернут/развернут (используется для записи и восстановления положения элементов дерева)
        /// </summary>
        List<object> collapselist = new List<object>();
        /// <summary>
        /// Конструктор класса
        /// </summary>
        public ucPodr()
        {
            // Any exception during construction is caught here and reported, so the control can
            // end up only partly set up rather than failing to load.
            try
            {
                // Must run first, because the next line looks up the Расформировано column by
                // field name in tList.Columns, and that column exists only after the designer code
                // has added it.
                InitializeComponent();
                // Adds the filter condition on Расформировано equal to true. SetViewActualPodr
                // later finds it as FilterConditions[0] and overwrites its Visible flag from the
                // check item, so it must stay the first condition.
                tList.FilterConditions.Add(new DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Equal, this.tList.Columns["Расформировано"], true, null, true));
                // The year box starts from the shared default year text. SpinEdit1 later shifts
                // this text up or down instead of holding the year itself.
                txtUchYearEdit.Text = SOLBEFEN.Global.YearDefault;

            }
            catch
            {
                // The exception is swallowed after this message, so the caller still receives an
                // instance.
                MessageBox.Show("ErrPodr");
            }
        }
        /// <summary>
        /// Инициализация. Установка значения переменных для работы справочника 
        /// </summary>
        /// <param name="ws">Ссылка на экземпляр менеджера данных</param>
        public void Init(clsWorkSpace ws)
        {
            // The workspace must be stored before anything else. FillTree, Save and the handlers
            // all read ws, and ucPodrTree_VisibleChanged does nothing while it is still null.
            this.ws = ws;
            // The level list holds only current rows of Уровень_образования that pass the shared
            // default filter, sorted by Категория, so deleted rows never appear as choices.
            DataView dv = new DataView(ws.plds.Уровень_образования, Global.DefFilterУровень_Образования(), "Категория ASC",
                                        DataViewRowState.CurrentRows);
            // The checked combo shows ВидПлана text but stores Код_записи values. bGetReport_Click
            // reads them back as a comma-separated string and keeps only the integer parts.
            editLevel.Properties.DataSource = dv;
            editLevel.Properties.DisplayMember = "ВидПлана";
            editLevel.Properties.ValueMember = "Код_записи";
        }
        /// <summary>
        /// Заполнение данными (запуск метода заполнения дерева)
        /// </summary>
        public void FillData()
        {
            // This loaded value is the baseline for the setting. Save compares the toolbar check
            // value with it to decide whether SaveParam needs to write anything.
            kafNameWithFaculty = SOLBEFEN.Global.KafNameWithFaculty();
            // This replaces the designer's string value "False" with a bool. Save and SaveParam
            // later cast EditValue to bool.
            chkKafNameWithFaculty.EditValue = kafNameWithFaculty;
            // The rebuild happens only after the check value is set, so the whole refresh uses one
            // consistent state.
            FillTree();
        }
        /// <summary>
        /// Заполнение дерева данными
        /// </summary>
        public void FillTree()
        {
            // Painting and unbound loading are suspended until the matching EndUnboundLoad and
            // EndUpdate calls, so the full rebuild below shows up as one change.
            tList.BeginUpdate();
            tList.BeginUnboundLoad();
            // All nodes are dropped, but their rows stay in ws.plds. Expand state and focus
            // survive the rebuild only through the DataRow references kept in collapselist and
            // fobj.
            tList.ClearNodes();
            FillUnits();
            // The filter condition is applied again after the new nodes are loaded, so the
            // disbanded-row visibility matches the current state of chkViewActualPodr.
            SetViewActualPodr();
            // This step has to follow node creation. It walks the new nodes to restore the
            // expanded or collapsed state of each one and to find the node whose row is fobj.
            ExpandingNodes();
            tList.EndUnboundLoad();
            // The focus is restored only after the unbound load has ended. focusedtn is set only
            // when ExpandingNodes finds a node whose Tag is fobj.
            if (focusedtn != null)
            {
                // The multi-selection is cleared first, so afterwards only the refocused node is
                // selected.
                tList.Selection.Clear();
                tList.FocusedNode = focusedtn;
                tList.FocusedNode.Selected = true;
            }
            tList.EndUpdate();
        }
        /// <summary>
        /// Заполнение дерева данными - начало формирования
        /// </summary>
        private void FillUnits()
        {
            // Builds the top level in a fixed order: Филиалы without a parent, then Факультеты
            // without a Код_филиала, then Кафедры without a Код_Факультета. Rows without a parent
            // therefore appear as roots, below the branches that have one.
            OverloadFil("КодРодителя is null");
            OverloadFak("Код_филиала is null");
            OverloadKaf("Код_Факультета is null");
        }
        /// <summary>
        /// Перегрузка метода добавления узлов филиалов дерева данными
        /// </summary>
        /// <param name="ptn">Ссылка на родительский узел, если просто строка, то для дополнения к уже имеющимся</param>
        /// <param name="query">Строка для фильтрации данных источника</param>
        private void OverloadFil(string query, TreeListNode ptn = null)
        {
            // tn only hands each newly appended node to the recursive calls as their parent.
            TreeListNode tn = null;
            foreach (dsSOLBEFEN.ФилиалыRow f in ws.plds.Филиалы.Select(query))
            {
                // Rows marked Deleted are skipped, so they drop out of the tree on the next
                // rebuild even before they are saved.
                if (f.RowState != DataRowState.Deleted)
                {
                    // The cells are set by position. Тип is "Головное" only when
                    // Головное_учреждение is non-null and true, otherwise "Филиал". Номер and ID
                    // both show Код_филиала, and Расформировано is always false for these rows.
                    tn = tList.AppendNode(
                        new object[] { f.Полное_название, 
                f.IsГоловное_учреждениеNull()? "Филиал": (!f.IsГоловное_учреждениеNull() && f.Головное_учреждение)? "Головное" : "Филиал",
                f["Код_филиала"], false, f.Код_филиала
                }, ptn);
                    // Tag holds the DataRow itself. IsFilial and the other type checks, editing,
                    // saving and expand-state tracking all rely on this reference.
                    tn.Tag = f;
                    // Depth-first recursion. For a row whose Код_филиала is 5, child Филиалы are
                    // selected with "КодРодителя = 5" and placed under tn, and the next line adds
                    // that row's Факультеты after them.
                    OverloadFil("КодРодителя = " + f["Код_филиала"].ToString(), tn);
                    OverloadFak("Код_филиала = " + f["Код_филиала"].ToString(), tn);
                }
            }
        }
        /// <summary>
        /// Перегрузка метода добавления узлов факультетов дерева данными
        /// </summary>
        /// <param name="ptn">Ссылка на родительский узел, если просто строка, то для дополнения к уже имеющимся</param>
        /// <param name="query">Строка для фильтрации данных источника</param>
        private void OverloadFak(string query, TreeListNode ptn = null, bool filtring = false)
        {
            TreeListNode tn = null;
            foreach (dsSOLBEFEN.ФакультетыRow f in ws.plds.Факультеты.Select(query))
            {
                if (f.RowState != DataRowState.Deleted)
                {
                    // Тип falls back to "Факультет" when it is null. Расформировано is true when
                    // ПК is null or false. ID is the faculty's Код.
                    tn = tList.AppendNode(
                        new object[] { f.Факультет, f.IsТипNull() ? "Факультет" : f.Тип,
                f["Номер"],(f.IsПКNull() || !f.ПК), f.Код
                }, ptn);
                    tn.Tag = f;
                    // Each faculty node gets its Кафедры, chosen by Код_Факультета equal to the
                    // faculty's Код. Faculties are therefore always two levels deep in the
                    // recursion.
                    OverloadKaf("Код_Факультета = " + f["Код"].ToString(), tn);
                }
            }
        }
        /// <summary>
        /// Перегрузка метода добавления узлов кафедр дерева данными
        /// </summary>
        /// <param name="ptn">Ссылка на родительский узел, если просто строка, то для дополнения к уже имеющимся</param>
        /// <param name="query">Строка для фильтрации данных источника</param>
        private void OverloadKaf(string query, TreeListNode ptn = null, bool filtring = false)
        {
            foreach (dsSOLBEFEN.КафедрыRow k in ws.plds.Кафедры.Select(query))
            {
                if (k.RowState != DataRowState.Deleted)
                {
                    // Название goes through the indexer and ToString, so a DBNull name becomes an
                    // empty string. Тип is "ЦК" only when ЦМК is true. Расформировано mirrors
                    // Удалена. Kafedra nodes are leaves.
                    tList.AppendNode(
                        new object[] { k["Название"].ToString(),
                !k.IsЦМКNull() && k.ЦМК ? "ЦК" : "Кафедра",
                k["Номер"],( !k.IsУдаленаNull()&& k.Удалена), k.Код
                }, ptn).Tag = k;
                }
            }
        }
        /// <summary>
        /// Разворачивание узлов дерева
        /// </summary>
        /// <param name="ptn">Ссылка на родительский узел, если просто строка, то для всех в дереве</param>
        private void ExpandingNodes(TreeListNode ptn = null)
        {
            // Both branches do the same work: a null argument starts from the root collection,
            // otherwise the children of ptn are walked.
            if (ptn == null)
            {
                foreach (TreeListNode tn in tList.Nodes)
                {
                    if (tn.Tag != null)
                    {
                        // Every node starts expanded unless its row is in collapselist.
                        // List.Contains compares the DataRow references, so a row collapsed before
                        // the rebuild is collapsed again on its new node.
                        if (collapselist.Contains(tn.Tag))
                        {
                            tn.Expanded = false;
                        }
                        else
                        {
                            tn.Expanded = true;
                        }
                        // This is a reference comparison with the object returned by the last edit
                        // dialog, which is how a new or moved row gets focus after FillTree.
                        if (tn.Tag == fobj)
                            focusedtn = tn;
                    }
                    // The recursion runs for every node, including nodes without a Tag, so the
                    // whole tree is covered.
                    ExpandingNodes(tn);
                }

            }
            else
            {
                // The child walk repeats the root logic for ptn's children, with the same
                // collapselist and fobj checks.
                foreach (TreeListNode tn in ptn.Nodes)
                {
                    if (tn.Tag != null)
                    {
                        if (collapselist.Contains(tn.Tag))
                        {
                            tn.Expanded = false;
                        }
                        else
                        {
                            tn.Expanded = true;
                        }
                        if (tn.Tag == fobj)
                            focusedtn = tn;
                    }
                    ExpandingNodes(tn);
                }
            }
        }
        /// <summary>
        /// Обработка нажатия на кнопку добавления вуза/филиала. Создается новая запись выбранного типа
        /// </summary>
        private void tsbAddFilial_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // A null row means a new record. Parent 0 is what the top-level add buttons pass,
            // while the "for the selected unit" buttons pass a real code.
            EditFilial(null, 0);
        }
        /// <summary>
        /// Обработка нажатия на кнопку добавления факультета/института/отдела. Создается новая запись выбранного типа
        /// </summary>
        private void bAddFacultet_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            EditFacultet(null, 0);
        }
        /// <summary>
        /// Обработка нажатия на кнопку добавления кафедры/ЦМК. Создается новая запись выбранного типа
        /// </summary>
        private void bAddKafedra_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            EditKafedra(null, 0);
        }
        /// <summary>
        /// Обработка нажатия на кнопку добавления в выбранный узел филиала. Создается новая запись выбранного типа
        /// </summary>
        private void bFilial_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Only the first selected node counts. It must hold a Филиалы row, and its Код_филиала
            // becomes the parent of the new filial. Otherwise the click does nothing, matching
            // what smAddToSelect_Popup enables.
            if (tList.Selection.Count > 0 && IsFilial(tList.Selection[0]))
            {
                EditFilial(null, ((dsSOLBEFEN.ФилиалыRow)tList.Selection[0].Tag).Код_филиала);
            }
        }
        /// <summary>
        /// Обработка нажатия на кнопку добавления в выбранный узел факультета. Создается новая запись выбранного типа
        /// </summary>
        private void bFakultet_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // A new faculty can only be added under a Филиалы node, so the same filial check is
            // used here with that node's Код_филиала.
            if (tList.Selection.Count > 0 && IsFilial(tList.Selection[0]))
            {
                EditFacultet(null, ((dsSOLBEFEN.ФилиалыRow)tList.Selection[0].Tag).Код_филиала);
            }
        }
        /// <summary>
        /// Обработка нажатия на кнопку добавления в выбранный узел кафедры. Создается новая запись выбранного типа
        /// </summary>
        private void bKafedra_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // A new kafedra needs a faculty as its parent, so the first selected node must hold a
            // Факультеты row, whose Код is passed on.
            if (tList.Selection.Count > 0 && IsFacultet(tList.Selection[0]))
            {
                EditKafedra(null, ((dsSOLBEFEN.ФакультетыRow)tList.Selection[0].Tag).Код);
            }
        }
        /// <summary>
        /// Отображение формы редактирования выбранного филиала
        /// </summary>
        /// <param name="o">Выбранный филиал</param>
        private void EditFilial(dsSOLBEFEN.ФилиалыRow o, int parent)
        {
            // The dialog gets the row, or null, plus the parent code. What it does with them is up
            // to frmAddFilial.
            frmAddFilial frm = new frmAddFilial(ws, o, parent);
            // oldp keeps the parent code from before the dialog. It stays 0 for a new row or a
            // null КодРодителя.
            int oldp = 0;
            if (o != null && !o.IsКодРодителяNull())
            {
                oldp = o.КодРодителя;
            }
            if (frm.ShowDialog() == DialogResult.OK)
            {
                // fobj is kept even when no rebuild follows, so a later FillTree still refocuses
                // this object.
                fobj = frm.GetEditedObject;
                // Only an existing row whose КодРодителя is unchanged can keep its node, so only
                // the selected cells are refreshed. A new row, or a parent change such as 3 to 7,
                // needs a full FillTree to place the node under its new parent.
                if (o != null && oldp == (int)SOLBEFEN.Global.GetValueIsDBNull(o["КодРодителя"]))
                {
                    UpdateSelNodes();
                }
                else
                {
                    FillTree();
                }
            }
        }
        /// <summary>
        /// Отображение формы редактирования выбранного факультета
        /// </summary>
        /// <param name="o">Выбранный факультет</param>
        private void EditFacultet(dsSOLBEFEN.ФакультетыRow o, int parent)
        {
            // Same pattern as EditFilial, with Код_филиала as the parent column that decides
            // between a cell refresh and a full rebuild.
            frmAddFacultet frm = new frmAddFacultet(ws, o, parent);
            int oldp = 0;
            if (o != null && !o.IsКод_филиалаNull())
            {
                oldp = o.Код_филиала;
            }
            if (frm.ShowDialog() == DialogResult.OK)
            {
                fobj = frm.GetEditedObject;
                // Example: a faculty moved in the dialog from filial 2 to filial 4 gives oldp 2,
                // which does not match 4, so the tree is rebuilt. Renaming it alone keeps oldp
                // equal and only refreshes cells.
                if (o != null && oldp == (int)SOLBEFEN.Global.GetValueIsDBNull(o["Код_филиала"]))
                {
                    UpdateSelNodes();
                }
                else
                {
                    FillTree();
                }
            }
        }
        /// <summary>
        /// Отображение формы редактирования выбранной кафедры
        /// </summary>
        /// <param name="o">Выбранная кафедра</param>
        private void EditKafedra(dsSOLBEFEN.КафедрыRow o, int parent)
        {
            // Same pattern again, with Код_Факультета as the parent column.
            frmAddKafedra frm = new frmAddKafedra(ws, o, parent);
            int oldp = 0;
            if (o != null && !o.IsКод_ФакультетаNull())
            {
                oldp = o.Код_Факультета;
            }
            if (frm.ShowDialog() == DialogResult.OK)
            {
                // Clears the search position, so the next Previous or Next click starts again from
                // the first match.
                pos_node = null;
                fobj = frm.GetEditedObject;
                // Compares the parent code recorded before the dialog with the row's current
                // Код_Факультета to choose between an in-place refresh and a rebuild.
                if (o != null && oldp == (int)SOLBEFEN.Global.GetValueIsDBNull(o["Код_Факультета"]))
                {
                    UpdateSelNodes();
                }
                else
                {
                    FillTree();
                }
            }
        }
        /// <summary>
        /// Обновление выбранных узлов дерева с актуальными данными из источника
        /// </summary>
        private void UpdateSelNodes()
        {
            // A snapshot of the selection is taken first, and the loop then works on that fixed
            // list while it rewrites cells.
            List<TreeListNode> selnodes = new List<TreeListNode>();
            foreach (TreeListNode tn in tList.Selection)
            {
                selnodes.Add(tn);
            }
            foreach (TreeListNode tn in selnodes)
            {
                if (IsFilial(tn))
                {
                    // The same five cell positions as in OverloadFil are rewritten from the
                    // current row values, so the node matches a freshly built one.
                    dsSOLBEFEN.ФилиалыRow f = (dsSOLBEFEN.ФилиалыRow)tn.Tag;
                    tn[0] = f.Полное_название;
                    tn[1] = f.IsГоловное_учреждениеNull() ? "Филиал" : f.Головное_учреждение ? "Головное" : "Филиал";
                    tn[2] = f["Код_филиала"];
                    tn[3] = false;
                    tn[4] = f.Код_филиала;
                }
                else if (IsFacultet(tn))
                {
                    // The values are written in the same order as OverloadFak. Here Расформировано
                    // is computed as ПК non-null and false.
                    dsSOLBEFEN.ФакультетыRow f = (dsSOLBEFEN.ФакультетыRow)tn.Tag;
                    tn[0] = f.Факультет;
                    tn[1] = f.IsТипNull() ? "Факультет" : f.Тип;
                    tn[2] = f["Номер"];
                    tn[3] = (!f.IsПКNull() && !f.ПК);
                    tn[4] = f.Код;
                }
                else if (IsKafedra(tn))
                {
                    // The kafedra cells repeat the OverloadKaf rules: the name goes through
                    // ToString, "ЦК" only when ЦМК is true, and the flag comes from Удалена.
                    dsSOLBEFEN.КафедрыRow k = (dsSOLBEFEN.КафедрыRow)tn.Tag;
                    tn[0] = k["Название"].ToString();
                    tn[1] = !k.IsЦМКNull() && k.ЦМК ? "ЦК" : "Кафедра";
                    tn[2] = k["Номер"];
                    tn[3] = (!k.IsУдаленаNull()&& k.Удалена);
                    tn[4] = k.Код;
                }
            }
        }
        /// <summary>
        /// Обработка нажатия на кнопку импорта кафедр из DepNames.dat
        /// </summary>
        private void tsbImportHB_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The import runs only after OK. As the prompt says, the import adds to the current
            // rows rather than replacing them.
            if (XtraMessageBox.Show("Вы уверены, что хотите импортировать список кафедр из файла DepNames.dat? "
                + "Отображаемые в настоящий момент данные будут дополнены импортированными!", "Запрос",
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                == DialogResult.OK)
            {
                // The previous cursor is kept so it can be restored after the wait cursor.
                Cursor cur = this.Cursor;
                this.Cursor = Cursors.WaitCursor;
                // The import fills the Кафедры handbook in the workspace. FillTree then shows the
                // new rows.
                ws.FillHandBook("Кафедры");
                FillTree();
                this.Cursor = cur;
            }
        }
        /// <summary>
        /// Обработка нажатия на кнопку редактирования выбранной записи
        /// </summary>
        private void tsbEdit_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            EditRow(true);
        }
        /// <summary>
        /// Обработка двойного клика по элементу дерева. Редактирует выбранную запись
        /// </summary>
        private void tList_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            EditRow(false);
        }
        /// <summary>
        /// message decides whether an empty focus gets a warning. The toolbar button passes true,
        /// while a double-click on empty space stays silent.
        /// </summary>
        private void EditRow(bool message)
        {
            if (tList.FocusedNode == null)
            {
                if (message)
                    XtraMessageBox.Show("Выберите запись, которую необходимо изменить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // The focused node's Tag type picks the dialog. Nodes whose Tag is none of the three
            // row types are ignored. Parent 0 is passed because existing rows carry their own
            // parent.
            if (IsFilial(tList.FocusedNode))
            {
                EditFilial((dsSOLBEFEN.ФилиалыRow)tList.FocusedNode.Tag, 0);
                return;
            }
            if (IsFacultet(tList.FocusedNode))
            {
                EditFacultet((dsSOLBEFEN.ФакультетыRow)tList.FocusedNode.Tag, 0);
                return;
            }
            if (IsKafedra(tList.FocusedNode))
            {
                EditKafedra((dsSOLBEFEN.КафедрыRow)tList.FocusedNode.Tag, 0);
            }
        }
        /// <summary>
        /// Расформирование выделленых элементов
        /// </summary>
        private void bDestruct_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (tList.Selection.Count == 0)
            {
                XtraMessageBox.Show("Выберите запись, которую необходимо изменить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Walks the selection from the last item to the first and writes into each selected
            // row and its node.
            for (int i = tList.Selection.Count - 1; i >= 0; i--)
            {
                // All three row types derive from DataRow, so any tagged node can be cast here.
                DataRow dr = (DataRow)tList.Selection[i].Tag;
                if (dr != null)
                {
                    if (dr.Table != null)
                    {
                        // Only tables that have an Удалена column are marked. Rows from other
                        // tables pass through unchanged.
                        if (dr.Table.Columns["Удалена"] != null)
                        {
                            // The row is only flagged in the DataSet; nothing reaches the database
                            // until Save. The node's Расформировано cell is updated next, so the
                            // grey format rule and the filter see the change at once.
                            dr["Удалена"] = true;
                            tList.Selection[i]["Расформировано"] = true;
                        }
                    }
                }
            }
            // The filter is applied again immediately, so freshly disbanded nodes follow the
            // current actual/all view setting without a rebuild.
            tList.FilterNodes();
        }
        /// <summary>
        /// Удаление полностью выделенных узлов
        /// </summary>
        private void tsbDel_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            if (tList.Selection.Count == 0)
            {
                XtraMessageBox.Show("Выберите запись, которую необходимо удалить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Any answer other than No goes on with the deletion.
            if (XtraMessageBox.Show("Вы уверены, что хотите удалить выбранные записи (записи удаляются с вложениями)?\r\n"
                + "Не рекомендуется что-либо удалять, т.к. в базе могут быть ссылки на удаляемые строки, например, могут быть преподаватели кафедры, и они будут удалены!\r\n"
                + "Если подразделение перестало существовать в результате реструктуризации, то рекомендуется отметить его как расформированное.\r\nВсё равно хотите удалить?", "ВНИМАНИЕ!!!",
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No)
                return;
            tList.BeginUpdate();

            // Runs from the end of the selection, so removing a node does not shift the positions
            // still to be visited.
            for (int i = tList.Selection.Count - 1; i >= 0; i--)
            {
                if (tList.Selection[i].Tag != null)
                {
                    ((DataRow)tList.Selection[i].Tag).Delete();
                    // The node is taken out of the tree right away, so no rebuild is needed to
                    // hide it.
                    tList.DeleteNode(tList.Selection[i]);
                }
            }
            tList.EndUpdate();
        }
        /// <summary>
        /// Обработка нажатия на кнопку сохранить. Сохранить все изменения в базе данных
        /// </summary>
        private void tsmiSaveHb_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Save();
        }
        /// <summary>
        /// Сохранение всех данных (всех трех таблиц) в базу данных
        /// </summary>
        private bool Save()
        {
            // The flag is set before the attempt and stays set even when the save fails.
            SOLBEFEN.Global.need_update_plbase = true;

            string err = "";
            // One transaction covers all six calls below, so a failure in any of them rolls back
            // everything written so far.
            SqlTransaction trans = Global.cnn.BeginTransaction();

            try
            {
                // The first pass uses true and goes Кафедры, Факультеты, Филиалы. The second pass
                // below uses false and runs in the opposite order, from Филиалы down to Кафедры.
                SOLBEFEN.Global.Save(ws.plds.Кафедры, ref err, true, Global.cnn, trans);
                SOLBEFEN.Global.Save(ws.plds.Факультеты, ref err, true, Global.cnn, trans);
                SOLBEFEN.Global.Save(ws.plds.Филиалы, ref err, true, Global.cnn, trans);

                SOLBEFEN.Global.Save(ws.plds.Филиалы, ref err, false, Global.cnn, trans);
                SOLBEFEN.Global.Save(ws.plds.Факультеты, ref err, false, Global.cnn, trans);
                SOLBEFEN.Global.Save(ws.plds.Кафедры, ref err, false, Global.cnn, trans);

                // The commit happens before the display setting is written. SaveParam runs outside
                // the transaction, and its failure does not undo the data save.
                trans.Commit();
                // The setting is written only when the check value differs from the value loaded
                // in FillData or last written by SaveParam.
                if (kafNameWithFaculty != (bool)chkKafNameWithFaculty.EditValue)
                    SaveParam();

                XtraMessageBox.Show("Информация успешно сохранена", "Результат выполнения", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return true;
            }
            catch (Exception e)
            {
                // Any exception from the save calls or the commit ends up here. The transaction is
                // rolled back, and then RejectChanges on the whole DataSet discards every pending
                // change in ws.plds, not only the three unit tables.
                XtraMessageBox.Show("Произошла ошибка при сохранении:\r\n" + e.Message + "\r\nБудет произведен откат всех изменений!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                trans.Rollback();
                ws.plds.RejectChanges();
                // The result tells whether the save succeeded, but neither caller in this control
                // checks it.
                return false;
            }
        }
        /// <summary>
        /// Сохранение параметров, которые требуют особого внимания при работе (вне пределов сохранения в файл конфигурации)
        /// </summary>
        private void SaveParam()
        {
            // параметры отображения при работе с планами
            bool kaf_with_ap = (bool)chkKafNameWithFaculty.EditValue;
            // Repeats the comparison from Save, so this method has no effect if it is called when
            // nothing has changed.
            if (kafNameWithFaculty != kaf_with_ap)
            {
                try
                {
                    //Работа с параметрами
                    SqlDataAdapter da = null;
                    // Loads the single parameter row for KafNameWithFaculty. The adapter comes
                    // back through da for the write later on.
                    DataTable dtPar = SOLBEFEN.Global.FillDT("SELECT * FROM Параметры WHERE Параметр = 'KafNameWithFaculty'", ref da);
                    DataRow row = null;
                    // With no stored row, a new detached row is created. Otherwise the first
                    // existing row is updated in place.
                    if (dtPar.Rows.Count == 0)
                    {
                        row = dtPar.NewRow();
                    }
                    else
                    {
                        row = dtPar.Rows[0];
                    }
                    // The flag is stored as the text "1" or "0".
                    row["Значение"] = kaf_with_ap ? "1" : "0";
                    // Параметр, Категория and Комментарий are filled only while they are null, so
                    // an existing row keeps its stored category and comment.
                    if (row.IsNull("Параметр"))
                    {
                        row["Параметр"] = "KafNameWithFaculty";
                    }
                    if (row.IsNull("Категория"))
                    {
                        row["Категория"] = "Планы";
                    }
                    if (row.IsNull("Комментарий"))
                    {
                        row["Комментарий"] = "Выводить название кафедр с аббревиатурой факультета";
                    }

                    // A detached row is the new one from the branch above, and it must join the
                    // table before Update can insert it.
                    if (row.RowState == DataRowState.Detached)
                    {
                        dtPar.Rows.Add(row);
                    }
                    // The write happens only when FillDT returned an adapter.
                    if (da != null)
                    {
                        da.Update(dtPar);
                    }
                    dtPar.Dispose();
                    // The baseline is moved only after the write went through. A failed write
                    // leaves the values different, so the next Save tries again.
                    kafNameWithFaculty = kaf_with_ap;
                }
                catch (Exception ex)
                {
                    // The error is reported and not rethrown, because the data transaction has
                    // already been committed by this point.
                    MessageBox.Show("При сохранении параметров произошла ошибка:\r\n" + ex.Message);
                }
            }
        }
        /// <summary>
        /// Проверить, является ли узел дерева, заданный параметром, филиалом
        /// </summary>
        /// <param name="tn">Узел который нужно проверить на соответсвие</param>
        /// <returns>TRUE - если узел является филиалом, иначе - FALSE</returns>
        private bool IsFilial(TreeListNode tn)
        {
            // The exact runtime type is compared with typeof, so a null node, a null Tag or any
            // other row type gives false. IsFacultet and IsKafedra follow the same pattern.
            if (tn != null)
                if (tn.Tag != null)
                    if (tn.Tag.GetType() == typeof(dsSOLBEFEN.ФилиалыRow))
                        return true;
            return false;
        }
        /// <summary>
        /// Проверить, является ли узел дерева, заданный параметром, факультетом
        /// </summary>
        /// <param name="tn">Узел который нужно проверить на соответсвие</param>
        /// <returns>TRUE - если узел является факультетом/институтом/отделом, иначе - FALSE</returns>
        private bool IsFacultet(TreeListNode tn)
        {
            if (tn != null)
                if (tn.Tag != null)
                    if (tn.Tag.GetType() == typeof(dsSOLBEFEN.ФакультетыRow))
                        return true;
            return false;
        }
        /// <summary>
        /// Проверить, является ли узел дерева, заданный параметром, кафедрой
        /// </summary>
        /// <param name="tn">Узел который нужно проверить на соответсвие</param>
        /// <returns>TRUE - если узел является кафедрой/ЦМК, иначе - FALSE</returns>
        private bool IsKafedra(TreeListNode tn)
        {
            if (tn != null)
                if (tn.Tag != null)
                    if (tn.Tag.GetType() == typeof(dsSOLBEFEN.КафедрыRow))
                        return true;
            return false;
        }
        /// <summary>
        /// Обработка события отображения выпадающего списка в кнопке добавления к выбранному эл-ту. Устанавливаются доступные элементы, в зависимости от типа выбранной записи.
        /// </summary>
        private void smAddToSelect_Popup(object sender, EventArgs e)
        {
            // With no selection, all three "add to selected" items are disabled.
            if (tList.Selection.Count == 0)
            {
                bFilial.Enabled = false;
                bFakultet.Enabled = false;
                bKafedra.Enabled = false;
                return;
            }
            // The first selected node decides. A filial enables adding a filial or a faculty, a
            // faculty enables adding a kafedra, and a kafedra enables nothing. These are the same
            // checks the click handlers repeat.
            bFilial.Enabled = IsFilial(tList.Selection[0]);
            bFakultet.Enabled = IsFilial(tList.Selection[0]);
            bKafedra.Enabled = IsFacultet(tList.Selection[0]);
        }
        /// <summary>
        /// Обработка события изменения видимости элемента. Проверяет сохранен ли справочник, 
        /// если нет, отображает предупреждение о возможности потери несохраненных данных
        /// </summary>
        private void ucPodrTree_VisibleChanged(object sender, EventArgs e)
        {
            // ws is null until Init runs, for example while the control is being constructed, so
            // there is nothing to check yet.
            if (ws == null)
                return;
            // Only hiding the control triggers the check. Showing it does nothing.
            if (!Visible)
            {
                // GetChanges returns null when a table has no pending changes, so the prompt
                // appears only if at least one of the three tables was modified.
                if ((ws.plds.Филиалы.GetChanges() != null)
                    || (ws.plds.Факультеты.GetChanges() != null)
                    || (ws.plds.Кафедры.GetChanges() != null))
                {
                    if (XtraMessageBox.Show("В справочниках подразделений есть незафиксированные изменения! Сохранить их перед выходом? Иначе несохраненные данные будут потеряны!", "Внимание!",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.Yes)
                    {
                        // A failed Save shows its own error and rejects all DataSet changes. The
                        // control is hidden whichever way the user answers.
                        Save();
                    }
                    else
                    {
                        // Declining discards pending changes only in the three unit tables. Other
                        // tables in ws.plds keep theirs.
                        ws.plds.Филиалы.RejectChanges();
                        ws.plds.Факультеты.RejectChanges();
                        ws.plds.Кафедры.RejectChanges();
                    }
                }
            }
        }
        /// <summary>
        /// Обработка события при изменении текста в поле поиска. Осуществляется поиск нужного текста в дереве
        /// </summary>
        private void txtSearch_EditValueChanged(object sender, EventArgs e)
        {
            // The search runs again on every edit of the text, so the match count stays current
            // while typing.
            Search();
        }
        /// <summary>
        /// Обработка нажатия на кнопку поиска, ищет искомый текст в дереве
        /// </summary>
        private void bSearch_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            Search();
        }
        /// <summary>
        /// Поиск подразделения по введенному тексту
        /// </summary>
        private void Search()
        {
            // The list is recreated if it is null and cleared either way, so each search starts
            // from an empty result.
            if (list_search == null)
                list_search = new List<TreeListNode>();
            list_search.Clear();
            pos_node = null;
            // A null search value becomes an empty string. Every name contains the empty string,
            // so an empty box matches every node in the tree.
            GetNodeByName(tList.Nodes, (txtSearch.EditValue ?? "").ToString());
            txtSearchCount.Caption = string.Format("Найдено: {0}", list_search.Count);
            // With no matches, pos_node stays null. Focus is then set to null, and the Selected
            // access throws, which the empty catch swallows, so nothing ends up selected.
            try
            {
                if (list_search.Count > 0)
                {
                    pos_node = list_search[0];
                }
                tList.FocusedNode = pos_node;
                pos_node.Selected = true;
            }
            catch { }
        }
        /// <summary>
        /// Рекурсивный поиск всех узлов с нужным названием
        /// </summary>
        /// <param name="nodes">Перечень узлов для проверки</param>
        /// <param name="text">Искомый текст</param>
        private void GetNodeByName(TreeListNodes nodes, string text)
        {
            foreach (TreeListNode tn in nodes)
            {
                // Matching is case-insensitive on the Название cell. Example: "мат" matches a node
                // named "Кафедра Математики".
                if (tn[0].ToString().ToLower().Contains(text.ToLower()))
                {
                    list_search.Add(tn);
                }
                // The recursion covers collapsed branches too. Results come in top-to-bottom tree
                // order, which NavigateSearch walks with its index arithmetic.
                GetNodeByName(tn.Nodes, text);
            }
        }
        /// <summary>
        /// Обработка нажатия на кнопку отображения панели поиска, показывает/скрывает панель, при нажатии
        /// </summary>
        private void bVisSearch_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The search bar starts hidden in the designer, and this button toggles it each time.
            barSearch.Visible = !barSearch.Visible;
        }
        /// <summary>
        /// Обработка нажатия на кнопку отображения предыдущего элемента при поиске, устанавливает курсор на предыдущий подходящий узел дерева
        /// </summary>
        private void bPrew_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            NavigateSearch(-1);
        }
        /// <summary>
        /// Обработка нажатия на кнопку отображения следующего элемента при поиске, устанавливает курсор на следующий подходящий узел дерева
        /// </summary>
        private void bNext_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            NavigateSearch(1);
        }
        /// <summary>
        /// Список найденных узлов в результате последнего поиска
        /// </summary>
        List<TreeListNode> list_search = new List<TreeListNode>();
        /// <summary>
        /// Установка курсора на следующий/предыдущий узел дерева в зависимости от параметра
        /// </summary>
        /// <param name="incr">Направления перемещения по списку найденных узлов. -1: Предыдущий, 1: Следующий</param>
        private void NavigateSearch(int incr)
        {
            // Navigation does nothing until a search has found something.
            if (list_search.Count == 0)
                return;
            TreeListNode tmptn = null;
            for (int i = 0; i < list_search.Count; i++)
            {
                tmptn = list_search[i];
                // With no current position, the first match is taken. Otherwise the loop looks for
                // the current node's index in the results and moves from there.
                if (pos_node != null)
                {
                    // The previous match is deselected before moving, so only the new match ends
                    // up selected.
                    pos_node.Selected = false;

                    // Nodes are matched by their Id, not by reference.
                    if (tmptn.Id != pos_node.Id)
                        continue;
                    // The move wraps around at both ends. Example with 3 matches: from index 2
                    // with +1 the result goes to index 0, and from index 0 with -1 it goes to
                    // index 2.
                    if ((i + incr < list_search.Count) && (i + incr >= 0))
                    {
                        pos_node = list_search[i + incr];
                        break;
                    }
                    else
                        if (i + incr >= list_search.Count)
                    {
                        pos_node = list_search[0];
                        break;
                    }
                    else
                        if (i + incr < 0)
                    {
                        pos_node = list_search[list_search.Count - 1];
                        break;
                    }
                }
                else
                {
                    pos_node = tmptn;
                    break;
                }
            }
            // pos_node can still be null here. The empty catch absorbs the resulting exception,
            // just as in Search.
            try
            {
                tList.FocusedNode = pos_node;
                pos_node.Selected = true;
            }
            catch { }
        }
        /// <summary>
        /// Обработка события нажатия на кнопку вида просмотра актуальные/все - вызов метода установки отображения
        /// </summary>
        private void chkViewActualPodr_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            SetViewActualPodr();
        }
        /// <summary>
        /// Установка отображения актуальных/всех элементов дерева подразделений
        /// </summary>
        private void SetViewActualPodr()
        {
            // The guard covers a constructor that failed before adding the condition. The
            // condition's Visible flag is always the opposite of the check item.
            if (tList.FilterConditions.Count > 0)
                tList.FilterConditions[0].Visible = !chkViewActualPodr.Checked;
            // The caption and image alternate with the checked state, using the two row-visibility
            // images.
            if (chkViewActualPodr.Checked)
            {
                chkViewActualPodr.Caption = "Отображать все подразделения";
                chkViewActualPodr.ImageOptions.Image = Properties.Resources.show_table_row;
            }
            else
            {
                chkViewActualPodr.Caption = "Отображать актуальные подразделения";
                chkViewActualPodr.ImageOptions.Image = Properties.Resources.hide_table_row;
            }
            // The tree is repainted, so the changed condition and the grey format rule show at
            // once.
            tList.Refresh();

        }
        private void bbiShowID_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Toggles the ID column. Its cells are filled on every build, so showing it needs no
            // reload.
            clID.Visible = !clID.Visible;
        }

        private void bbiShowType_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // Toggles the Тип column, which is likewise always filled.
            clType.Visible = !clType.Visible;
        }
        /// <summary>
        /// Свойство, которое определяет, какие записи отображается - только актуальные - ViewActualPodr = True, или все записи ViewActualPodr = False
        /// </summary>
        public bool ViewActualPodr
        {
            get
            {
                return chkViewActualPodr.Checked;
            }
            set
            {
                // Setting Checked in code does not raise ItemClick, so the view is updated
                // explicitly on the next line.
                chkViewActualPodr.Checked = value;
                SetViewActualPodr();
            }
        }
        private void tList_AfterCollapse(object sender, NodeEventArgs e)
        {
            // The DataRow in Tag is remembered rather than the node, because FillTree replaces the
            // nodes but keeps the rows. Duplicates are not added.
            object s = e.Node.Tag;
            if (s != null)
                if (!collapselist.Contains(s))
                {
                    collapselist.Add(s);
                }
        }

        private void tList_AfterExpand(object sender, NodeEventArgs e)
        {
            // Expanding a node removes its row from the list, so collapselist only holds rows that
            // are collapsed right now.
            object s = e.Node.Tag;
            if (s != null)
                if (collapselist.Contains(s))
                {
                    collapselist.Remove(s);
                }
        }

        private void tList_DragDrop(object sender, DragEventArgs e)
        {
            // Only a dragged TreeListNode is handled. Any other payload goes to the last else and
            // reports no effect.
            TreeListNode tn1 = e.Data.GetData(typeof(TreeListNode)) as TreeListNode;
            if (tn1 != null)
            {
                if (tn1.Tag != null)
                {
                    // DragEventArgs gives screen coordinates, so they are converted to client
                    // coordinates before the hit test finds the node under the cursor.
                    Point p = tList.PointToClient(new Point(e.X, e.Y));
                    TreeListHitInfo hi = tList.CalcHitInfo(p);
                    TreeListNode tn2 = hi.Node;
                    if (tn2 != null)
                    {
                        if (tn2.Tag != null)
                        {
                            // Three moves are accepted: a filial onto a filial sets КодРодителя, a
                            // faculty onto a filial sets Код_филиала, and a kafedra onto a faculty
                            // sets Код_Факультета. Example: a kafedra dropped on the faculty with
                            // Код 12 gets Код_Факультета 12. Only the DataRow changes, and Save
                            // writes it.
                            if (IsFilial(tn1))
                            {//это филиал
                                if (IsFilial(tn2))
                                {// и на него перетащили филиал
                                    ((dsSOLBEFEN.ФилиалыRow)tn1.Tag).КодРодителя = ((dsSOLBEFEN.ФилиалыRow)tn2.Tag).Код_филиала;
                                }
                                else
                                {// и на него нельзя перетащить
                                    // Every refused combination, like the empty cases below, sets
                                    // DragDropEffects.None and returns without touching any row.
                                    e.Effect = DragDropEffects.None;
                                    return;
                                }
                            }
                            else
                                if (IsFacultet(tn1))
                                { //это факультет
                                    if (IsFilial(tn2))
                                    {// и на него перетащили филиал
                                        ((dsSOLBEFEN.ФакультетыRow)tn1.Tag).Код_филиала = ((dsSOLBEFEN.ФилиалыRow)tn2.Tag).Код_филиала;
                                    }
                                    else
                                    {
                                        e.Effect = DragDropEffects.None;
                                        return;
                                    }
                                }
                                else
                                    if (IsKafedra(tn1))
                                    {// это кафедра
                                        if (IsFacultet(tn2))
                                        {// и на него перетащили факультет
                                            ((dsSOLBEFEN.КафедрыRow)tn1.Tag).Код_Факультета = ((dsSOLBEFEN.ФакультетыRow)tn2.Tag).Код;
                                        }
                                        else
                                        {
                                            e.Effect = DragDropEffects.None;
                                            return;
                                        }
                                    }
                                    else
                                    {
                                        e.Effect = DragDropEffects.None;
                                        return;
                                    }

                        }
                        else
                        {
                            e.Effect = DragDropEffects.None;
                            return;
                        }
                    }
                    else
                    {
                        e.Effect = DragDropEffects.None;
                        return;
                    }
                }
                else
                {
                    e.Effect = DragDropEffects.None;
                    return;
                }

            }
            else
            {
                e.Effect = DragDropEffects.None;
                return;
            }
        }

        private void txtUchYearEdit_EditValueChanged(object sender, EventArgs e)
        {
            // The text is passed through YearCorrect and the result is written back into the same
            // editor.
            txtUchYearEdit.EditValue = SOLBEFEN.Global.YearCorrect(txtUchYearEdit.EditValue.ToString());
            // Validation then runs against the RegEx mask: two groups of four digits, each
            // starting with 1 or 2, joined by a hyphen, nine characters in total.
            txtUchYearEdit.DoValidate();
        }

        private void SpinEdit1_EditValueChanging(object sender, DevExpress.XtraEditors.Controls.ChangingEventArgs e)
        {
            // The spin editor works as a stepper. The year text is shifted by the difference
            // between the new and the previous spin value, so its absolute value does not matter.
            int d;
            // An incomplete entry such as a lone "-" is not applied. The old value becomes the
            // baseline instead, provided it was itself a number.
            if (!int.TryParse(e.NewValue.ToString(), out d))
            {
                if (e.OldValue.ToString() != "-")
                {
                    int.TryParse(e.OldValue.ToString(), out spin_oldv);
                }

                return;
            }
            // Example: going from 0 to 1 calls YearCalc with +1, and going back from 1 to 0 calls
            // it with -1. The new value then becomes the baseline for the next step.
            txtUchYearEdit.EditValue = SOLBEFEN.Global.YearCalc(txtUchYearEdit.EditValue.ToString(), d - spin_oldv);
            spin_oldv = d;

        }
        /// <summary>
        /// Holds the last numeric spin value. It starts at 0, matching the designer's initial
        /// EditValue.
        /// </summary>
        private int spin_oldv = 0;

        private void bGetReport_Click(object sender, EventArgs e)
        {

            // These two strings collect comma-separated Код values of the checked Факультеты and
            // Кафедры nodes, for the SQL IN lists below.
            string faculty = "";
            string kafedra = "";

            string flev = editLevel.EditValue == null || editLevel.EditValue.ToString() =="" ? "" : editLevel.EditValue.ToString();
            // Only integer tokens are kept before the list goes into SQL. Example: "1, 2, x"
            // becomes "1, 2".
            flev = string.Join(", ", flev.Split(',').Select(s => s.Trim()).Where(s => { int v; return int.TryParse(s, out v); }).ToArray());
            // The report template is expected one directory above the GetMyLocation path.
            string fnfile = Global.GetMyLocation + @"\..\UsingOOPReport.frx";
            if (!File.Exists(fnfile))
            {
                MessageBox.Show("Не найден шаблон отчета! Путь: " + fnfile, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            // Report building stops when CheckVerDB reports an outdated database structure.
            if (!SOLBEFEN.Global.CheckVerDB())
            {
                MessageBox.Show("Структура базы данных 'Деканат' устарела, для корректной работы требуется её обновление. \r\nПожалуйста, проведите обновление структуры базы на сервере при помощи программы UserManager или утилиты обновления\r\n", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            List<TreeListNode> sel = new List<TreeListNode>();
            // Collects every checked node in tree order, including checked nodes under unchecked
            // parents.
            GetCheckedNodes(tList.Nodes, ref sel);
            foreach (TreeListNode tn in sel)
            {
                // Faculty codes go into faculty and kafedra codes into kafedra. Checked Филиалы
                // nodes count toward sel but add no codes. Example: faculties 4 and 9 plus kafedra
                // 15 give "4, 9" and "15".
                dsSOLBEFEN.ФакультетыRow fac = tn.Tag as dsSOLBEFEN.ФакультетыRow;
                if (fac != null)
                {
                    faculty = faculty + (faculty != "" ? ", " : "") + fac.Код.ToString();
                }
                else
                {
                    dsSOLBEFEN.КафедрыRow kaf = tn.Tag as dsSOLBEFEN.КафедрыRow;
                    if (kaf != null)
                    {
                        kafedra = kafedra + (kafedra != "" ? ", " : "") + kaf.Код.ToString();
                    }
                }
            }
            // The count is checked after collecting, so a selection of filial nodes only passes
            // with both code strings empty.
            if (sel.Count == 0)
            {
                MessageBox.Show("Выберите хотя бы одно подразделение для выгрузки отчета", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            FastReport.Report frep = new FastReport.Report();
            frep.Load(fnfile);

            if (frep == null)
            {
                MessageBox.Show("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }


            #region Загрузка и настройка данных
            // Template changes and data registration happen between BeginInit and EndInit.
            frep.BeginInit();
            bool WithPlans = chkShowPlans.Checked;
            FastReport.GroupHeaderBand gr = null;
            // A group band is removed when its checkbox is unchecked, so the report groups match
            // the grouping chosen in the panel. A template without the band is left alone.
            if ((gr = frep.FindObject("grFac") as FastReport.GroupHeaderBand) != null)
            {
                if (!this.chkGrFac.Checked)
                {
                    gr.Delete();
                }
            }
            if ((gr = frep.FindObject("grKaf") as FastReport.GroupHeaderBand) != null)
            {
                if (!this.chkGrKaf.Checked)
                {
                    gr.Delete();
                }
            }
            string Year = txtUchYearEdit.Text;
            // Single quotes are doubled because the year is placed inside a quoted SQL literal.
            string sqlYear = Year.Replace("'", "''");
            // The unescaped year text and the plans flag are passed to the template as report
            // parameters.
            frep.SetParameterValue("Year", Year);
            frep.SetParameterValue("WithPlans", WithPlans);

            string querystr1 = faculty != "" ? "plUsingOOP.FacId IN (" + faculty + ")" : "";
            string querystr2 = "plUsingOOP.FacId is null";
            string querystr3 = kafedra != "" ? "plUsingOOP.KafId IN (" + kafedra + ")" : "";
            string querystr4 = "plUsingOOP.KafId is null";
            string querystr = "";
            // With faculties checked, rows match when they belong to a checked kafedra and to a
            // checked or missing faculty, or to a checked faculty and a checked or missing
            // kafedra. Example with faculty "4", kafedra "15": ((FacId is null OR FacId IN (4))
            // AND KafId IN (15) OR (KafId is null OR KafId IN (15)) AND FacId IN (4)).
            if (querystr1 != "" && querystr3 != null)
            {
                querystr = "((" + querystr2 + (querystr1 != "" ? " OR " + querystr1 : "") + ")" +
                    (querystr3 != "" ? " AND " + querystr3 : "") + " OR  (" + querystr4 + (querystr3 != "" ? " OR " + querystr3 : "") + ")" +
                    (querystr1 != "" ? " AND " + querystr1 : "") + ")";
            }
            else
                if (querystr3 != null)
            {
                querystr = querystr3;
            }
            else
                    if (querystr1 != null)
            {
                querystr = querystr1;
            }

            // Every education level is cross-joined with faculties and their kafedras, and
            // plUsingOOP is left-joined on level, year, the code filter, FacId and, when grouping
            // by kafedra, KafId. The Fac, FacType and Kaf columns appear only for the checked
            // groupings. With plans, a correlated FOR XML PATH('') subquery joins the distinct
            // file names with CHAR(10). The WHERE clause limits levels by flev and units by the
            // checked codes.
            string query = "SELECT DISTINCT TOP (100) PERCENT Уровень_образования.Код_записи as LId, " +
               (chkGrFac.Checked ? " ISNULL(Факультеты.Тип, 'Факультет') As FacType, Факультеты.Факультет As Fac, " : "") +
               (chkGrKaf.Checked ? " Кафедры.Название as Kaf, " : "") +
               " plUsingOOP.УчебныйГод, plUsingOOP.Шифр, plUsingOOP.Название, plUsingOOP.ProfName " +
               (WithPlans ? ", (SELECT distinct d.ИмяФайла + CHAR(10) FROM plUsingOOP as d where d.УчебныйГод = plUsingOOP.УчебныйГод AND d.КодООП = plUsingOOP.КодООП AND d.ProfName = plUsingOOP.ProfName " +
               (this.chkGrFac.Checked ? " AND d.FacId = plUsingOOP.FacId " : "") +
               (this.chkGrKaf.Checked ? " AND d.KafId = plUsingOOP.KafId " : "") + "FOR xml path('')) as Plans " : ", ('') As Plans ") +
               "FROM Уровень_образования CROSS JOIN " + "Факультеты FULL OUTER JOIN " +
               "Кафедры ON Факультеты.Код = Кафедры.Код_Факультета  " + "LEFT JOIN " +
               "plUsingOOP " + "ON Уровень_образования.Код_записи = plUsingOOP.КодУровняОбразования " +
               "AND plUsingOOP.УчебныйГод = '" + sqlYear + "' " +
               (querystr != "" ? " AND " + querystr : "") +
               (chkGrKaf.Checked ? " AND (Кафедры.Код = plUsingOOP.KafId) " : "") +
               " AND (Факультеты.Код = plUsingOOP.FacId) " +
               "WHERE 1=1 " +
               (flev != "" ? " AND Уровень_образования.Код_записи IN (" + flev + ")" : "") +
               (faculty!="" || kafedra != ""? " AND (" : "") +
               (faculty != "" ? "Факультеты.Код IN (" + faculty + ")" : "") +
               (kafedra != "" ? (faculty != "" ? " OR " : "") + "Кафедры.Код IN (" + kafedra + ")" : "") +
               (faculty != "" || kafedra != "" ? ")" : "") +
               " ORDER BY LId, " +
               (chkGrFac.Checked ? " Fac ASC, " : "") +
               (chkGrKaf.Checked ? " Kaf ASC, " : "") +
               " plUsingOOP.Шифр ASC";


            // With both groupings off, faculties and kafedras are not joined at all. Checked units
            // then narrow the result only through querystr in the join condition, and the chkGr
            // parts inside evaluate to empty strings.
            if (!chkGrFac.Checked && !chkGrKaf.Checked)
            {
                query = "SELECT DISTINCT TOP (100) PERCENT Уровень_образования.Код_записи as LId, plUsingOOP.УчебныйГод, plUsingOOP.Шифр, plUsingOOP.Название, plUsingOOP.ProfName " +
                   (WithPlans ? ", (SELECT distinct d.ИмяФайла + CHAR(10) FROM plUsingOOP as d where d.УчебныйГод = plUsingOOP.УчебныйГод AND d.КодООП = plUsingOOP.КодООП AND d.ProfName = plUsingOOP.ProfName " +
               (this.chkGrFac.Checked ? " AND d.FacId = plUsingOOP.FacId " : "") +
               (this.chkGrKaf.Checked ? " AND d.KafId = plUsingOOP.KafId " : "") + "FOR xml path('')) as Plans " : ", ('') As Plans ") +
                   "FROM Уровень_образования LEFT JOIN " +
                   "plUsingOOP " +
                   "ON Уровень_образования.Код_записи = plUsingOOP.КодУровняОбразования " +
                   "AND plUsingOOP.УчебныйГод = '" + sqlYear + "' " +
                   (querystr != "" ? " AND " + querystr : "") +
                   "WHERE 1=1 " +
                   (flev != "" ? " AND Уровень_образования.Код_записи IN (" + flev + ")" : "")+
                   " ORDER BY LId, " +
                   (chkGrFac.Checked ? " Fac ASC, " : "") +
                   (chkGrKaf.Checked ? " Kaf ASC, " : "") +
                   " plUsingOOP.Шифр ASC";
            }
            DataTable dt = SOLBEFEN.Global.FillDT(query);
            // The result is registered under the name OOP. The newly added data source is the last
            // in the dictionary, so it is the one enabled on the next line.
            frep.RegisterData(dt, "OOP");
            frep.Dictionary.DataSources[frep.Dictionary.DataSources.Count - 1].Enabled = true;
            FastReport.DataBand db = null;
            // The main band is bound to the new data only if the template contains a band named
            // bMain.
            if ((db = frep.FindObject("bMain") as FastReport.DataBand) != null)
            {
                db.DataSource = frep.GetDataSource("OOP");
            }
            frep.EndInit();
            // The finished report opens for viewing with the data and group settings applied
            // above.
            frep.Show();
            #endregion
        }
        /// <summary>
        /// Событие нажатия на кнопку отображение панели с формированием отчета, отображает/скрывает панель настроек формирования
        /// </summary>
        private void bbiUsingOOP_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            // The report panel and the tree checkboxes are toggled together, so nodes can be
            // checked only while the panel is shown.
            panel1.Visible = !panel1.Visible;
            tList.OptionsView.ShowCheckBoxes = panel1.Visible;
            // When no level is chosen, the editor is preset to the value list "1, 2, 3".
            if ((editLevel.EditValue ==null) || (editLevel.EditValue.ToString() == ""))
            {
                editLevel.SetEditValue("1, 2, 3");
            }
        }

        private void tList_GetStateImage(object sender, DevExpress.XtraTreeList.GetStateImageEventArgs e)
        {
            // The image index depends on the row type: 0 for Филиалы, 1 for Факультеты, 2 for
            // Кафедры. Nodes with other tags keep the default image.
            if (e.Node.Tag is dsSOLBEFEN.ФилиалыRow)
            {
                e.NodeImageIndex = 0;
                return;
            }
            if (e.Node.Tag is dsSOLBEFEN.ФакультетыRow)
            {
                e.NodeImageIndex = 1;
                return;
            }
            if (e.Node.Tag is dsSOLBEFEN.КафедрыRow)
            {
                e.NodeImageIndex = 2;
                return;
            }
        }

        private void tList_AfterCheckNode(object sender, NodeEventArgs e)
        {
            // Checking or unchecking a node passes the same state down to all of its descendants.
            CheckNodes(e.Node, e.Node.Checked);
        }
        /// <summary>
        /// Отметить выбранный узел
        /// </summary>
        /// <param name="tn">выбранный узел</param>
        /// <param name="chk">отметить или снять отметку</param>
        /// <param name="only_kaf">отмечать всегда (true) или только при определенных условиях</param>
        private void CheckNodes(TreeListNode tn, bool chk, bool only_kaf = false)
        {
            if (tn == null)
                return;
            // A node is changed only when its state differs and, in only_kaf mode, only when it
            // holds a Кафедры row, so filials and faculties keep their own state in that mode.
            if (tn.Checked != chk)
                if (!only_kaf || (only_kaf && tn.Tag is dsSOLBEFEN.КафедрыRow))
                    tn.Checked = chk;
            // Each child first takes the parent's current state, then the recursive call applies
            // chk. Example in only_kaf mode with an unchecked faculty: its kafedra is first set
            // unchecked, then checked, so only kafedras end up checked.
            foreach (TreeListNode node in tn.Nodes)
            {
                node.Checked = tn.Checked;
                CheckNodes(node, chk, only_kaf);
            }
        }
        /// <summary>
        /// Получить выделенные узлы дерева
        /// </summary>
        /// <param name="tnodes">список узлов для проверки</param>
        /// <param name="lst">список выбранных узлов</param>
        private void GetCheckedNodes(TreeListNodes tnodes, ref List<TreeListNode> lst)
        {
            // The list is created if the caller passed null, and found nodes are added in
            // preorder.
            if (lst == null)
                lst = new List<TreeListNode>();
            foreach (TreeListNode node in tnodes)
            {
                if (node.Checked)
                    lst.Add(node);
                // The recursion does not stop at unchecked nodes, so checked descendants of
                // unchecked parents are found too.
                GetCheckedNodes(node.Nodes, ref lst);
            }

        }
        /// <summary>
        /// Событие отметки всех эл-тов в дереве
        /// </summary>
        private void bSelAll_Click(object sender, EventArgs e)
        {
            // Holding Shift while clicking limits the change to Кафедры nodes, as the button's
            // tooltip says. Other nodes keep their state.
            bool only_kaf = (ModifierKeys & Keys.Shift) == Keys.Shift;
            foreach (TreeListNode tn in tList.Nodes)
            {
                CheckNodes(tn, true, only_kaf);
            }
        }
        /// <summary>
        /// Событие снятия всех отметок со всех эл-тов в дереве
        /// </summary>
        private void bUnselAll_Click(object sender, EventArgs e)
        {
            // Same Shift rule as bSelAll_Click, but every affected node is unchecked instead.
            bool only_kaf = (ModifierKeys & Keys.Shift) == Keys.Shift;
            foreach (TreeListNode tn in tList.Nodes)
            {
                CheckNodes(tn, false, only_kaf);
            }
        }
    }
}
