using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;
using SOLBEFEN;
using DRANOLOR.classes;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;
using DevExpress.XtraTreeList;

namespace DRANOLOR.ucontrols.Preem
{
    public partial class ucPreem : System.Windows.Forms.UserControl
    {

        #region ПЕРЕМЕННЫЕ

        // Рабочая среда
        private clsWorkSpace ws = null;

        // Таблица связей Типа PreemInfoDataTable
        private dsSOLBEFEN.PreemInfoDataTable link_dt = null;

        // Таблица типов
        DataTable typedt = null;

        // Таблица типов ошибок проверки
        DataTable errtypedt = null;

        // Режим работы элемента 
        private int set_preem = 0; // 0 - обычный, 1 - добавление родительского плана, 2 - добавление списка дочерних планов, 3 - добавление плана в корень

        // Цвет обводки выделенной строки
        readonly Pen _PenBorder = new Pen(Color.OrangeRed);

        #endregion

        #region ИНИТИАЛИЗАЦИЯ И ЗАПОЛНЕНИЕ ЭЛЕМЕНТОВ

        // Конструктор
        public ucPreem()
        {
            InitializeComponent();
            // ucPlans forwards its focus changes and key presses here, so the upper plan list
            // drives this tree.
            ucPlans1.GetFocusedRow = new ucPlans.SendFocusedRow(FocusedPlanChanged);
            ucPlans1.AfterKeyDown = new ucPlans.KeyDwn(KeyDownHandle);
        }

        // Переопределенный метод Show - заполняет справочники и загружает планы
        public new void Show()
        {
            base.Show();

            InitData();
            // The results pane starts collapsed and opens only when a check runs.
            splitContainer1.Panel2Collapsed = true;
            ucPlans1.LoadPlans();
            UpdateModeView();          

        }

        // Заполнение данных для элементов формы
        private void InitData()
        {
            // Each Show builds a new workspace and reloads all plans. Constraints are turned off
            // so the loaded data is not checked against the dataset schema.
            ws = new clsWorkSpace(true, 0, 0, "", "", "", false, null);
            ws.plds.EnforceConstraints = false;

            ws.plds.Планы.Clear();
            ws.loadAllPlans();

            lookPlName.DataSource = null;
            lookOOPCode.DataSource = null;
            lookPlEditDate.DataSource = null;
            lookPlUser.DataSource = null;
            lookPlYear.DataSource = null;
            lookPlYearBeg.DataSource = null;
            lookType.DataSource = null;

            lookPlName.DataSource = ws.plds.Планы;
            // Top-level ООП rows feed the code column. Rows with a parent ООП feed the profile
            // column.
            lookOOPCode.DataSource = new DataView(ws.plds.ООП, "КодРодительскогоООП is null", "", DataViewRowState.CurrentRows);
            lookProfil.DataSource = new DataView(ws.plds.ООП, "КодРодительскогоООП is not null", "", DataViewRowState.CurrentRows);

            // Типы отношений
            typedt = new DataTable();
            typedt.Columns.Add("ID", Type.GetType("System.Int32"));
            typedt.Columns.Add("Type", Type.GetType("System.String"));
            typedt.Columns.Add("Image", typeof(Image));
            typedt.Rows.Add(new object[] { 1, "переход с года на год", Properties.Resources.preem_year });
            typedt.Rows.Add(new object[] { 2, "индивидуальный план", Properties.Resources.preem_indiv  });
            typedt.Rows.Add(new object[] { 3, "очно-заочный план", Properties.Resources.preem_oz });
            typedt.Rows.Add(new object[] { 4, "заочный план", Properties.Resources.preem_z });
            typedt.Rows.Add(new object[] { 5, "дубликат", Properties.Resources.duplic });
            lookType.DataSource = typedt;

            // Вспомогательная таблица для заполнения справочника типов ошибок
            errtypedt = new DataTable();
            errtypedt.Columns.Add("ID", Type.GetType("System.Int32"));
            errtypedt.Columns.Add("Type", Type.GetType("System.String"));
            errtypedt.Rows.Add(new object[] { 0, "***" });
            errtypedt.Rows.Add(new object[] { 1, "Проверка направления/профилей" });
            errtypedt.Rows.Add(new object[] { 2, "Проверка структуры плана" });
            errtypedt.Rows.Add(new object[] { 3, "Проверка графика" });
            errtypedt.Rows.Add(new object[] { 4, "Проверка соответствия списка компетенций" });
            errtypedt.Rows.Add(new object[] { 5, "Проверка наличия дисциплин/практик в учебном плане" });
            errtypedt.Rows.Add(new object[] { 6, "Проверка наличия дубликатов дисциплин/практик" });
            errtypedt.Rows.Add(new object[] { 7, "Проверка места дисциплин/практик в плане" });
            errtypedt.Rows.Add(new object[] { 8, "Проверка закрепления за кафедрой" });
            errtypedt.Rows.Add(new object[] { 9, "Проверка соответствия общей трудоемкости объектов" });
            errtypedt.Rows.Add(new object[] { 10, "Проверка соответствия часов по периодам обучения" });
            errtypedt.Rows.Add(new object[] { 11, "Проверка формирования компетенций" });
        }
        
        #endregion

        #region ОБРАБОТКА ДАННЫХ

        // Событие вызывается при переключении активного плана
        private void FocusedPlanChanged(DataRow dr)
        {
            FillTree(dr);
        }

        // Метод вызывает созадние дерева планов и их связей
        // dr - место вствки новых записей
        // append - число определяющее, что добавлять
        // 0 - задается корень, строится все связанное дерево,
        // 1 - добавляется родительский план
        // 2 - добавляются дочерние планы
        // 3 - добавляются неизвестные планы
        private TreeListNode FillTree(DataRow dr, int append = 0)
        {
            // Если дерево очищается, но не заполняется дочерними планами, очищаем все
            // и вводим новые планы
            if (append == 0 || link_dt == null)
            {
                // Если мы находимся в режиме выбора плана, то ничего не происходит
                if (set_preem != 0) { return null; }

                // The row must come from a table with a Код column. Any other row type leaves the
                // tree untouched.
                if (dr == null || dr.Table == null || dr.Table.Columns["Код"] == null || ws == null) { return null; }

                // Сохразяем старое дерево, если надо
                CheckChange();

                // A new link table is created only after CheckChange has had the chance to save
                // the old one.
                tlPreem.ClearNodes();
                link_dt = new dsSOLBEFEN.PreemInfoDataTable();
            }

            dsSOLBEFEN.PreemInfoDataTable dt = new dsSOLBEFEN.PreemInfoDataTable();
            DataRow[] r = null;
            if (append == 2)
            {
                // When adding children, the link row already prepared in link_dt is used instead
                // of reading it again from the database.
                r = link_dt.Select("PlanID = " + dr["Код"].ToString());
                if (r.Length == 0) { return null; }
                dt.ImportRow(r[0]);
            }
            else
            {
                // Подтягиваем данные из БД
                SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM PreemInfo WHERE PlanID = @PlanID", Global.cnn);
                da.SelectCommand.Parameters.AddWithValue("@PlanID", dr["Код"]);
                da.Fill(dt);

                // Если нету записей в PreemInfo для плана, то создаем искусственно одну запись
                if (dt.Count == 0) { InitEmptyRow(dt, dr); }

                // Мержим в общую таблицу связей
                link_dt.Merge(dt);
            }

            // Пытаемся получить из каждой записи План
            TreeListNode ctn = null;
            foreach (var pir in dt)
            {
                // Добавляем ноду
                ctn = AddNode(pir, null);

                // Если план - корневой, то ищем его родительские планы и вставляем их
                // Получаем родительский план и делаем его корневым
                if (pir.IsPlanIDNull() || pir.IsParentIDNull() || pir.PlanID != pir.ParentID)
                {
                    // Mode 1 grows the tree only upward and mode 2 only downward. Modes 0 and 3
                    // grow it both ways.
                    if (append == 0 || append == 3 || append == 1) { GetParentData(link_dt, pir, ctn); }

                    // Если план - не корневой, то ищем его дочерние планы и вставляем их
                    if (append == 0 || append == 3 || append == 2) { GetChildData(link_dt, pir, ctn); }
                }
            }
            // The focused node is the last one built, or null when the last AddNode was refused.
            tlPreem.ExpandAll();
            tlPreem.FocusedNode = ctn;
            return ctn;
        }

        // Метод проверяет не было ли внесенных изменений в таблицу связей и если были, то фиксирует их
        private bool CheckChange()
        {
            if (link_dt != null)
            {
                // A single row with no ParentID is only the root placeholder made for a plan
                // without links, so it never prompts for saving.
                if (link_dt.Count > 1 || (link_dt.Count == 1 && !link_dt[0].IsParentIDNull()))
                {
                    if (HasChanged())
                    {
                        if (XtraMessageBox.Show("В списке связей есть незафиксированные изменения! Сохранить их? Иначе несохраненные данные будут потеряны!", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.Yes)
                        {
                            Save();
                        }
                        else { link_dt = null; }
                        // Returns true whenever the prompt was shown, whatever the answer. Callers
                        // use this to skip their own confirmation.
                        return true;
                    }
                }
            }
            return false;
        }

        // Проверка наличия внесенных изменений
        private bool HasChanged()
        {
            foreach (var dr in link_dt)
            {
                if (dr.RowState != DataRowState.Detached)
                {
                    // Added rows whose ParentID is null are placeholders and are not counted here.
                    // Deleted and modified rows always count as a change.
                    if (dr.RowState == DataRowState.Deleted || dr.RowState == DataRowState.Modified || (!dr.IsParentIDNull() && dr.RowState != DataRowState.Unchanged))
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        // Метод сохраняет изменения в базе
        private void Save()
        {
            // Only the listed administrator roles may save. Everyone else can still edit the tree
            // in memory.
            if (!SOLBEFEN.Global.ContainsRole(new string[] { "Администратор-Планы", "Администратор-Нагрузка" }))
            {
                XtraMessageBox.Show("Недостаточно прав! Сохранение доступно только администраторам", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (link_dt == null) { return; }

            // Goes backwards because Delete on an Added row removes it from the table, which would
            // shift the indices still to be visited.
            for (int i = link_dt.Count - 1; i >= 0; i--)
            {
                if (link_dt[i].RowState != DataRowState.Detached)
                {
                    // Added rows without a parent are placeholders made by InitEmptyRow or
                    // AddInRoot, so they are never written to the database.
                    if (link_dt[i].RowState == DataRowState.Deleted || (link_dt[i].RowState == DataRowState.Added && !link_dt[i].IsParentIDNull()))
                    {
                        SOLBEFEN.Global.SaveRow(link_dt[i]);
                    }
                    else if (link_dt[i].RowState == DataRowState.Modified)
                    {
                        // A stored link whose ParentID was cleared (see tsmiDelParent_Click) is
                        // removed from the database rather than saved with a null parent.
                        if (link_dt[i].IsParentIDNull()) { link_dt[i].Delete(); }
                        SOLBEFEN.Global.SaveRow(link_dt[i]);
                    }
                }
            }
            XtraMessageBox.Show("Информация успешно сохранена", "Результат", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        // Добавляет ноду в дерево
        private TreeListNode AddNode(dsSOLBEFEN.PreemInfoRow pir, TreeListNode ptn)
        {
            // Если планов нет, то связи нет
            if (ws == null) { return null; }

            // Получаем связанный план и если его нет, то выходим
            dsSOLBEFEN.ПланыRow plir = ws.plds.Планы.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(pir["PlanID"]));
            if (plir == null) { return null; }

            // Если связанный план уже есть в дереве, то прерываем построение
            if (tlPreem.FindNodeByFieldValue("PlanID", plir.Код) != null)
            {
                // Бывают случаи, когда новый план случайно связался с родительским, который как раз находится
                // в этом дереве. В этом случае алгоритм создает дубли ноды.

                // информируем пользователя об аномалии и предлагаем исправить ее
                ws.plds.Планы.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(pir["PlanID"]));
                if (MessageBox.Show("Построение дерева связей прервано! Обнаружена циклическая ссылка: попытка добавить план [" + plir.УчебныйГод + "] " + plir.ИмяФайла + ", который уже имеется в дереве." +
                                    "\r\nРекомендуется удалить некорректную связь. Хотите сделать это сейчас?", "Внимание", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == System.Windows.Forms.DialogResult.Yes)
                {
                    // Deleting the offending link only marks it in link_dt. It reaches the
                    // database on the next Save.
                    link_dt?.FindByID(pir.ID)?.Delete();
                }
                return null;
            }
            // Создание ноды           
            TreeListNode ctn = tlPreem.AppendNode(GetPlData(pir, plir), ptn);
            // Tag holds the plan row. The link, check and drag handlers all read the plan from
            // Tag.
            ctn.Tag = plir;
            return ctn;
        }

        // Создает пустую запись в таблице связей
        private void InitEmptyRow(dsSOLBEFEN.PreemInfoDataTable dt, DataRow dr)
        {
            // Предохранение autoId
            (dt.PrimaryKey[0]).AutoIncrementSeed = (long)SOLBEFEN.Global.GetValueIsDBNull(link_dt.Compute("MIN(ID)", "")) - 1;

            // Создаем запись
            dsSOLBEFEN.PreemInfoRow newdr = dt.NewPreemInfoRow();

            // Заполняем его данными
            newdr["PlanID"] = dr.GetType() == typeof(dsSOLBEFEN.ПланыRow) ? dr["Код"] : dr["ParentID"];
            newdr["PlanOOP"] = dr.GetType() == typeof(dsSOLBEFEN.ПланыRow) ? dr["КодАктивногоООП"] : dr["ParentOOP"];

            dt.AddPreemInfoRow(newdr);
        }

        // Проверяет iplan. Если есть связь с родительским планом, то подгружает и его и его связи
        private void GetParentData(dsSOLBEFEN.PreemInfoDataTable link_dt, dsSOLBEFEN.PreemInfoRow dr, TreeListNode chtn)
        {
            dsSOLBEFEN.PreemInfoDataTable par_dt = new dsSOLBEFEN.PreemInfoDataTable();

            // Если плана нет в общей таблице связей, то подтягиваем эту связь
            TreeListNode ptn = null;
            // The parent's links are read from the database only if it is not yet in link_dt.
            // Otherwise the existing parent node is reused.
            if (link_dt.Select("PlanID = " + SOLBEFEN.Global.GetValueIsDBNull(dr["ParentID"]).ToString()).Length == 0)
            {
                // Подтягиваем данные из БД
                SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM PreemInfo WHERE PlanID = @PlanID", Global.cnn);
                da.SelectCommand.Parameters.AddWithValue("@PlanID", (int)SOLBEFEN.Global.GetValueIsDBNull(dr["ParentID"]));
                da.Fill(par_dt);

                // Если нету записей в PreemInfo для плана, то создаем искусственно одну запись
                if (par_dt.Count == 0 && !dr.IsParentIDNull()) { InitEmptyRow(par_dt, dr); }

                // Мержим в общую таблицу связей
                link_dt.Merge(par_dt);

                // Пытаемся получить из каждой записи План
                foreach (var ppir in par_dt)
                {
                    // Добавляем ноду
                    ptn = AddNode(ppir, null);
                    if (ptn != null)
                    {
                        // Привязываем ноду к родительскому плану
                        tlPreem.MoveNode(chtn, ptn);

                        // Если план - корневой, то ищем его родительские планы и вставляем их
                        GetParentData(link_dt, ppir, ptn);
                    }
                }
            }
            // Если план есть, то просто привязываем ноду к уже имеющемуся родителю
            else
            {
                ptn = tlPreem.FindNodeByFieldValue("PlanID", (int)SOLBEFEN.Global.GetValueIsDBNull(dr["ParentID"]));
                // Keeps a node from being moved under itself when the parent lookup finds the same
                // node.
                if(ptn.Equals(chtn)) { return; }
                tlPreem.MoveNode(chtn, ptn);
            }
        }

        // Получает дочерние планы dr и добавляет их в дерево, 
        // также заполняя таблицу связей
        private void GetChildData(dsSOLBEFEN.PreemInfoDataTable link_dt, dsSOLBEFEN.PreemInfoRow dr, TreeListNode ptn)
        {
            dsSOLBEFEN.PreemInfoDataTable ch_dt = new dsSOLBEFEN.PreemInfoDataTable();
            TreeListNode ctn = null;

            // Подтягиваем данные из БД
            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM PreemInfo WHERE ParentID = @ParentID", Global.cnn);
            da.SelectCommand.Parameters.AddWithValue("@ParentID", (int)SOLBEFEN.Global.GetValueIsDBNull(dr["PlanID"]));
            da.Fill(ch_dt);

            // Мержим в общую таблицу связей
            link_dt.Merge(ch_dt);

            // Пытаемся получить из каждой записи План
            foreach (var cpir in ch_dt)
            {
                // Добавляем ноду
                ctn = AddNode(cpir, ptn);

                // и сразу ищем его дочерние планы и вставляем их
                if (ctn != null) { GetChildData(link_dt, cpir, ctn); }
            }
        }

        // Получает данные данные для плана
        private object[] GetPlData(dsSOLBEFEN.PreemInfoRow pir, dsSOLBEFEN.ПланыRow pl)
        {
            if (pir == null) { return new object[] { }; }
            List<object> o = new List<object>();
            foreach (TreeListColumn item in tlPreem.Columns)
            {
                // Values are produced in tree column order. Columns without a FieldName are
                // skipped. Plan columns take precedence over link columns with the same name, so
                // PlanID comes from the plan row.
                if (item.FieldName == "") { continue; }
                if (pl != null && pl.Table.Columns[item.FieldName] != null) { o.Add(pl[item.FieldName]); continue; }
                if (pir.Table.Columns[item.FieldName] != null) { o.Add(pir[item.FieldName]); continue; }
            }
            return o.ToArray();
        }

        #endregion

        #region обработчики

        // Указать родительский план
        private void tsbSetParent_Click(object sender, EventArgs e)
        {
            set_preem = 1;
            UpdateModeView();
            ucPlans1.Reset(false);
        }

        // Указать дочерние планы
        private void tsbSetChilds_Click(object sender, EventArgs e)
        {
            set_preem = 2;
            UpdateModeView();
            ucPlans1.Reset(true);
        }

        // Добавить в корень
        private void tsbAddInRoot_Click(object sender, EventArgs e)
        {
            set_preem = 3;
            UpdateModeView();
            ucPlans1.Reset(true);
        }

        // Обработчик события на нажатие клавиши в дереве, что передано контролу ucPlans!
        private void KeyDownHandle(Keys k)
        {
            if (set_preem != 0)
            {
                if (k == Keys.Return) { tsbOK_Click(null, null); return; }
                // Enter and Escape act as OK and Cancel only while a selection mode is active.
                if (k == Keys.Escape) { tsbCancel_Click(null, null); }
            }
        }

        // Обработчик события на нажатие клавиши в дереве, тут все описано
        private void ucPreem_KeyDown(object sender, KeyEventArgs e)
        {
            KeyDownHandle(e.KeyCode); 
        }

        // Кнопка ОК в режиме редактирования списка (добавление или удаление)
        private void tsbOK_Click(object sender, EventArgs e)
        {            
            tlPreem.BeginInit();

            // Получаем активную строку дерева
            TreeListNode ptn = tlPreem.FocusedNode;

            // Если режим обычный, то выходим
            if (set_preem == 0) { UpdateModeView(); return; }

            // Получаем выбранные строки выбранного плана
            DataRow[] dr = ucPlans1.GetPlans();
            string str = "";
            string s = "";
            foreach (DataRow pdr in dr)
            {
                // Проставляем в зависимости от текущего режима родителя или детей
                if (set_preem == 1) { s = AddParent(pdr as dsSOLBEFEN.ПланыRow, ptn); }
                else if (set_preem == 2) { s = AddChild(pdr as dsSOLBEFEN.ПланыRow, ptn); }
                else if (set_preem == 3) { s = AddInRoot(pdr as dsSOLBEFEN.ПланыRow); }
                // Messages from every skipped plan are gathered and shown in one dialog at the
                // end.
                if (s != "") { str += (str == "" ? "" : "\r\n") + s; }

                // Если добавлялся родитель, то выходим
                if (set_preem == 1) { break; }
            }
            // Если были ошибки, то проинформируем пользователя о них
            if (str != "")
            {
                XtraMessageBox.Show("Во время добавления связей были обнаружены проблемы:\r\n" + str, "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
            tlPreem.EndInit();

            // После обработки всех выделенных планов, возвращаем состояние элемента в обычное
            set_preem = 0;
            UpdateModeView();
        }

        // Добавляет в дерево родительский план pdr для плана chtn
        // Возвращает строку с ошибкой или "" если ошибок нет
        private string AddParent(dsSOLBEFEN.ПланыRow pdr, TreeListNode chtn)
        {
            // Проверка уже заполненного дерева и выбранных планов 
            if (link_dt == null || pdr == null || chtn == null || chtn.Tag == null || chtn.Tag.GetType() != typeof(dsSOLBEFEN.ПланыRow)) { return ""; }

            // Получаем выбранный план
            dsSOLBEFEN.ПланыRow schdr = chtn.Tag as dsSOLBEFEN.ПланыRow;

            dsSOLBEFEN.PreemInfoRow dr = null;

            // Если в таблице типа PreemInfoRow уже есть запись, где родитель выбранный план, 
            // то отказываемся от этой связи
            DataRow[] r = link_dt.Select("PlanID = " + pdr.Код.ToString() + " OR ParentID = " + pdr.Код.ToString());
            // A chosen parent already in the link table would close a loop, so it is refused with
            // a message instead of being linked.
            if (r.Length != 0) { return "План " + schdr["ИмяФайла"].ToString() + " уже есть в дереве. Во избежание образования петель план пропущен."; }

            // Вытаскиваем строку с записью PreemInfo для плана и его родителя
            r = link_dt.Select("PlanID = " + schdr.Код.ToString() + " AND ParentID is null");
            // The existing root placeholder of the child plan is reused, so the plan never gets a
            // second PreemInfo row.
            if (r.Length != 0) { dr = r[0] as dsSOLBEFEN.PreemInfoRow; }
            else { dr = link_dt.NewPreemInfoRow(); }

            // Устанавливаем связь
            dr["PlanID"] = schdr["Код"];
            dr["PlanOOP"] = schdr["КодАктивногоООП"];
            dr["ParentID"] = pdr["Код"];
            dr["ParentOOP"] = pdr["КодАктивногоООП"];
            // The link type is derived as follows. If the parent has form 1 and the child a
            // different form, the type is 3 when the child's form is 3 and 4 otherwise. An
            // individual child under a non-individual parent gives 2. A different academic year
            // gives 1. When none of these apply, Type keeps its previous value.
            if (!schdr.IsКодФормыОбученияNull() && !pdr.IsКодФормыОбученияNull() && pdr.КодФормыОбучения == 1 && schdr.КодФормыОбучения != pdr.КодФормыОбучения)
            {
                dr["Type"] = schdr.КодФормыОбучения == 3 ? 3 : 4;
            }
            else if ((!schdr.IsИндивидуальныйNull() && schdr.Индивидуальный == 1) && (pdr.IsИндивидуальныйNull() || pdr.Индивидуальный == 0))
            {
                dr["Type"] = 2;
            }
            else if (schdr["УчебныйГод"].ToString() != pdr["УчебныйГод"].ToString())
            {
                dr["Type"] = 1;
            }

            // Only a newly created row must be added. A reused placeholder is already in link_dt.
            if (dr.RowState == DataRowState.Detached) { link_dt.AddPreemInfoRow(dr); }

            // Mode 1 loads the new parent together with its own ancestors, then hangs the child
            // under it.
            TreeListNode ptn = FillTree(pdr, 1);
            tlPreem.MoveNode(chtn, ptn);
            tlPreem.ExpandAll();
            tlPreem.FocusedNode = chtn;
            return "";
        }

        // Добавляет в дерево дочерний план cdr для плана ptn
        private string AddChild(dsSOLBEFEN.ПланыRow chdr, TreeListNode ptn)
        {
            // Проверка уже заполненного дерева и выбранных планов 
            if (link_dt == null || chdr == null || ptn == null || ptn.Tag == null || ptn.Tag.GetType() != typeof(dsSOLBEFEN.ПланыRow)) { return ""; }

            // Получаем выбранный план
            dsSOLBEFEN.ПланыRow pdr = ptn.Tag as dsSOLBEFEN.ПланыRow;

            dsSOLBEFEN.PreemInfoRow dr = null;
            dsSOLBEFEN.PreemInfoDataTable r = new dsSOLBEFEN.PreemInfoDataTable();

            // Вытаскиваем строку с записью PreemInfo для плана и его родителя
            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM PreemInfo WHERE PlanID = @PlanID AND ParentID is not null", Global.cnn);
            da.SelectCommand.Parameters.AddWithValue("@PlanID", chdr.Код);
            da.Fill(r);

            // Если родитель для плана есть среди записей плана PreemInfo и выбранный план реально существует, то отказываемся от этой связи
            if (r.Count >0 && SOLBEFEN.Global.GetValueIsDBNull(SOLBEFEN.Global.ExecuteScalar("Select Код From Планы Where Код = " + r[0].ParentID.ToString()))>0) { return "У плана " + chdr["ИмяФайла"].ToString() + " уже есть родитель. План пропущен."; }
            r.Clear();

            // Если в таблице типа PreemInfoRow уже есть запись, где дочерний выбранный план, 
            // то отказываемся от этой связи, чтобы избежать петель
            DataRow[] rr = link_dt.Select("PlanID = " + chdr.Код.ToString() + " OR ParentID = " + chdr.Код.ToString());
            // A plan already in the tree, as child or parent, is refused in order to avoid loops.
            if (rr.Length != 0) { return "План " + chdr["ИмяФайла"].ToString() + " уже есть в дереве. Во избежание образования петель план пропущен."; }

            // Вытаскиваем строку с записью PreemInfo для дочернего плана
            da = new SqlDataAdapter("SELECT * FROM PreemInfo WHERE PlanID = @PlanID AND ParentID is null", Global.cnn);
            da.SelectCommand.Parameters.AddWithValue("@PlanID", chdr.Код);
            da.Fill(r);
            if (r.Count > 0) { dr = r[0]; }
            else { dr = link_dt.NewPreemInfoRow(); }

            // Устанавливаем связь
            dr["PlanID"] = chdr["Код"];
            dr["PlanOOP"] = chdr["КодАктивногоООП"];
            dr["ParentID"] = pdr["Код"];
            dr["ParentOOP"] = pdr["КодАктивногоООП"];
            if (!chdr.IsКодФормыОбученияNull() && !pdr.IsКодФормыОбученияNull() && pdr.КодФормыОбучения == 1 && chdr.КодФормыОбучения != pdr.КодФормыОбучения)
            {
                dr["Type"] = chdr.КодФормыОбучения == 3 ? 3 : 4;
            }
            else if ((!chdr.IsИндивидуальныйNull() && chdr.Индивидуальный == 1) && (pdr.IsИндивидуальныйNull() || pdr.Индивидуальный == 0))
            {
                dr["Type"] = 2;
            }
            else if (chdr["УчебныйГод"].ToString() != pdr["УчебныйГод"].ToString())
            {
                dr["Type"] = 1;
            }

            // A row read from the database belongs to the local table r, so that table is merged
            // into link_dt instead of adding the row.
            if (dr.RowState == DataRowState.Detached) { link_dt.AddPreemInfoRow(dr); } else { link_dt.Merge(r); }

            // Mode 2 builds the child's own descendants, then moves the subtree under the focused
            // plan.
            TreeListNode ctn = FillTree(chdr, 2);
            tlPreem.MoveNode(ctn, ptn);
            tlPreem.ExpandAll();
            tlPreem.FocusedNode = ctn;
            return "";
        }

        // Добавляет выбранный план let как корневой
        private string AddInRoot(dsSOLBEFEN.ПланыRow chdr)
        {
            // Проверка уже заполненного дерева и выбранных планов 
            if (chdr == null) { return ""; }

            if (link_dt == null) { link_dt = new dsSOLBEFEN.PreemInfoDataTable(); }

            dsSOLBEFEN.PreemInfoRow dr = null;
            dsSOLBEFEN.PreemInfoDataTable r = new dsSOLBEFEN.PreemInfoDataTable();

            // Если в таблице типа PreemInfoRow уже есть запись для плана, то отказываемся от этой связи, чтобы избежать дублирования
            DataRow[] rr = link_dt.Select("PlanID = " + chdr.Код.ToString() + " OR ParentID = " + chdr.Код.ToString());
            // A plan already in the tree is not added again as a root.
            if (rr.Length != 0) { return "План " + chdr["ИмяФайла"].ToString() + " уже есть в дереве. Во избежание образования петель план пропущен."; }

            // Вытаскиваем строку с записью PreemInfo для дочернего плана, если она вдруг есть уже
            SqlDataAdapter da = new SqlDataAdapter("SELECT * FROM PreemInfo WHERE PlanID = @PlanID", Global.cnn);
            da.SelectCommand.Parameters.AddWithValue("@PlanID", chdr.Код);
            da.Fill(r);
            if (r.Count > 0) { dr = r[0]; }
            else { dr = link_dt.NewPreemInfoRow(); }

            // A new plan gets a root placeholder row. A plan with stored links brings its stored
            // rows instead.
            if (dr.RowState == DataRowState.Detached)
            {
                dr["PlanID"] = chdr["Код"];
                dr["PlanOOP"] = chdr["КодАктивногоООП"];
                link_dt.AddPreemInfoRow(dr);
            }
            else
            {
                link_dt.Merge(r);
            }

            // Mode 3 builds both the ancestors and the descendants of the added plan.
            TreeListNode ctn = FillTree(chdr, 3);
            tlPreem.ExpandAll();
            tlPreem.FocusedNode = ctn;
            return "";
        }

        // Обработчик кнопки отмены
        private void tsbCancel_Click(object sender, EventArgs e)
        {
            set_preem = 0; // обычный режим
            UpdateModeView();
        }

        // Обновляет состояние контрола с учетом режима: добавление, редактирование
        private void UpdateModeView()
        {
            // Меняем состояние панели операций
            tsbOK.Visible = set_preem != 0;
            tsbCancel.Visible = set_preem != 0;
            tsbSetParent.Visible = set_preem == 0;
            tsbSetChilds.Visible = set_preem == 0;
            tsbAddInRoot.Visible = set_preem == 0;
            tsmSave.Visible = set_preem == 0;
            tsddbAdd.Visible = set_preem == 0;
            tsddbDelete.Visible = set_preem == 0;
            tsddbCheck.Visible = set_preem == 0;
            // A parent can be set only for a root node, because a node with a parent already has a
            // link.
            tsbSetParent.Enabled = tlPreem.FocusedNode != null && tlPreem.FocusedNode.ParentNode == null;
            tsmiSetParent.Enabled = tlPreem.FocusedNode != null && tlPreem.FocusedNode.ParentNode == null;
            tsbSetChilds.Enabled = tlPreem.FocusedNode != null;

            // Меняем состояние заголовка информационного окна
            lblInfo.Text = set_preem == 0 ? "Информация о взаимосвязи планов" : "Вы находитесь в режиме редактирования связей";
            lblInfo.ForeColor = set_preem == 0 ? System.Drawing.Color.SteelBlue : System.Drawing.Color.OrangeRed;
            tslInfo.Visible = set_preem != 0;
            // Every mode except 1 shows the prompt for child plans, including mode 3.
            tslInfo.Text = set_preem == 0 ? "" : "* В списке вверху выберите " + (set_preem == 1 ? "родительский план" : "дочерние планы") + " и нажмите ОК";
        }

        // Обработчик события в момент отпускания кнопки мыши при перетаскивании плана
        // в дереве с целью блокировать изменение порядка строк в пределах одного уровня
        private void tlPreem_DragDrop(object sender, DragEventArgs e)
        {
            TreeListNode dragNode = e.Data.GetData(typeof(TreeListNode)) as TreeListNode;
            TreeListHitInfo hitInfo = tlPreem.CalcHitInfo(tlPreem.PointToClient(Control.MousePosition));
            if (hitInfo.Node != null)

                if (hitInfo.Node.ParentNode == dragNode.ParentNode)  // если родительской ноды у обоих строк общая...
                    if (tlPreem.GetNodeIndex(hitInfo.Node) > tlPreem.GetNodeIndex(dragNode))   // ...но целевая строка ниже перетаскиваемой
                    {
                        e.Effect = DragDropEffects.None;
                        int posToInsert = tlPreem.GetNodeIndex(hitInfo.Node) - 1; 
                        // A result of -1 is clamped to 0.
                        posToInsert = (posToInsert >= 0) ? posToInsert : 0;
                        tlPreem.SetNodeIndex(dragNode, posToInsert);
                    }
        }

        // Обработчик события на момент окончания перетаскивания нода
        private void tlPreem_AfterDragNode(object sender, AfterDragNodeEventArgs e)
        {
            // After a drag, the link row follows the node's new parent. A node dropped at the root
            // gets its ParentID cleared.
            if (e.Node.Tag != null)
            {
                // Ставим связи
                SetLink(e.Node.ParentNode == null ? null : (e.Node.ParentNode.Tag as dsSOLBEFEN.ПланыRow),
                         (e.Node.Tag as dsSOLBEFEN.ПланыRow));
            }
        }

        // Устанавливает новое состояние связей между планами. Старые связи удаляются.
        private void SetLink(dsSOLBEFEN.ПланыRow parent, dsSOLBEFEN.ПланыRow child)
        {
            if (child == null || link_dt == null) { return; }
            // Получаем все связи у плана. У них должна быть только одна!
            DataRow[] r = link_dt.Select("PlanID = " + child["Код"].ToString());
            // Goes backwards so the extra rows can be deleted. Only the first row keeps the link,
            // so the plan is left with exactly one.
            for (int i = r.Length - 1; i >= 0; i--)
            {
                if (i == 0)
                {
                    ((r[i] as dsSOLBEFEN.PreemInfoRow))["ParentID"] = parent == null ? DBNull.Value : parent["Код"];
                    ((r[i] as dsSOLBEFEN.PreemInfoRow))["ParentOOP"] = parent == null ? DBNull.Value : parent["КодАктивногоООП"];
                }
                else
                {
                    r[i].Delete();
                }

            }
        }

        // Обработчик события сохранения изменений в базе
        private void tsmSave_Click(object sender, EventArgs e)
        {
            Save();
        }

        // удаление связи в дереве с родительским планом
        // работает только для связей в двух соседних уровнях дерева
        private void tsmiDelParent_Click(object sender, EventArgs e)
        {
            // получаем активную строку дерева
            TreeListNode ptn = tlPreem.FocusedNode;         

            if (link_dt == null || ptn == null || ptn.ParentNode == null || ptn.Tag == null || ptn.ParentNode.Tag == null) { return; }
            
            // Получаем выбранный и родительский планы
            dsSOLBEFEN.ПланыRow pdr = ptn.ParentNode.Tag as dsSOLBEFEN.ПланыRow;
            dsSOLBEFEN.ПланыRow chdr = ptn.Tag as dsSOLBEFEN.ПланыRow;

            if (pdr == null || chdr == null) { return; }       

            if (MessageBox.Show("Вы действительно хотите удалить связь между '" + chdr["ИмяФайла"].ToString() + "' и '" + pdr["ИмяФайла"].ToString() + "'?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No) { return; }

            tlPreem.BeginInit();

            DataRow[] r = link_dt.Select("PlanID = " + chdr.Код.ToString() + " AND ParentID = " + pdr.Код.ToString());
            // ParentID is cleared rather than the row deleted. Save then deletes Modified rows
            // without a parent from the database.
            foreach(dsSOLBEFEN.PreemInfoRow link_row in r) { link_row["ParentID"] = DBNull.Value; }

            // The child node moves to the root and stays in the tree without a link.
            tlPreem.MoveNode(ptn, null);           
            tlPreem.EndInit();
        }

        // удаление связей в дереве с дочерними планами
        private void tsmiDelChilds_Click(object sender, EventArgs e)
        {
            // получаем активную строку дерева
            TreeListNode ptn = tlPreem.FocusedNode;

            if (link_dt == null || ptn == null || ptn.Tag == null) { return; }

            // Получаем выбранный и родительский планы
            dsSOLBEFEN.ПланыRow cdr = ptn.Tag as dsSOLBEFEN.ПланыRow;

            if (cdr == null) { return; }

            if (MessageBox.Show("Вы действительно хотите удалить связь между '" + cdr["ИмяФайла"].ToString() + "' и всеми его дочерними планами?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No) { return; }

            tlPreem.BeginInit();

            DataRow[] r = link_dt.Select("ParentID = " + cdr.Код.ToString());
            foreach (dsSOLBEFEN.PreemInfoRow link_row in r) { link_row["ParentID"] = DBNull.Value; }
            // Goes backwards because moving a node removes it from ptn.Nodes.
            for (int i = ptn.Nodes.Count - 1; i >= 0; i--)
            {
                tlPreem.MoveNode(ptn.Nodes[i], null);
            }
            tlPreem.EndInit();
        }

        // убрать все планы в дереве
        private void tsmiClearTree_Click(object sender, EventArgs e)
        {
            // If CheckChange already showed its save prompt, the tree is cleared without asking
            // again.
            if (CheckChange() || MessageBox.Show("Вы действительно хотите очистить список?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                tlPreem.DataSource = null;
                tlPreem.ClearNodes();
                link_dt = null;
            }
        }

        // убрать из отображения в дереве выделенные в дереве узлы
        private void tsmiDeleteSelected_Click(object sender, EventArgs e)
        {
            // Pending changes are offered for saving first, because the rows removed below would
            // otherwise be lost from the change set.
            CheckChange();
            if (MessageBox.Show("Вы действительно хотите убрать из дерева выбранные планы? Планы убираются вместе с дочерними элементами. Связи между планами не затрагиваются.", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                // получаем выделенные строки дерева
                for (int i = tlPreem.Selection.Count - 1; i >= 0; i--)
                {
                   // Link rows are removed before the nodes are deleted, while Tag can still be
                   // read.
                   if(tlPreem.Selection[i].Tag != null) { RemovePlanWithChilds((int)SOLBEFEN.Global.GetValueIsDBNull((tlPreem.Selection[i].Tag as dsSOLBEFEN.ПланыRow)["Код"])); }
                }
                tlPreem.DeleteSelectedNodes();
            }
        }

        // Убирает план и его дочерние элементы из дерева
        private void RemovePlanWithChilds(int pl_code)
        {
            // Code 0 is treated as "no plan".
            if (link_dt == null || pl_code == 0) { return; }
            DataRow[] r = link_dt.Select("PlanID = " + pl_code.ToString());
            foreach (dsSOLBEFEN.PreemInfoRow link_row in r)
            {
                // Descendants are removed recursively, so a plan's whole subtree leaves link_dt
                // with it.
                DataRow[] rr = link_dt.Select("ParentID = " + pl_code.ToString());
                foreach (dsSOLBEFEN.PreemInfoRow chlink_row in rr)
                {
                    RemovePlanWithChilds((int)SOLBEFEN.Global.GetValueIsDBNull(chlink_row["PlanID"]));
                }
                // RemovePreemInfoRow drops the row without marking it Deleted, so Save does not
                // remove the link from the database.
                link_dt.RemovePreemInfoRow(link_row);
            }
        }

        // Обработчик кнопки проверки плана
        private void tsmiComparePlans_Click(object sender, EventArgs e)
        {
            if(tlPreem.Selection.Count < 2)
            {
                MessageBox.Show("Для выполнения данной операции необходимо выбрать 2 плана!", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (tlPreem.Selection.Count > 2)
            {
                MessageBox.Show("Выбрано более 2-х планов! Будут сравнены только первые два.", "Предупреждение", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Показываем односторочку с загрузкой и скрываем основную панель
            SetCheckView();

            // Показываем хендлер
            SetBusy(true);

            // Обнуляем предыдущий результат
            gcResults.DataSource = null;

            // Сортируем список выделенных планов согласно их очередности в дереве
            SortedList<int, TreeListNode> sl = new SortedList<int, TreeListNode>();
            foreach (TreeListNode tn in tlPreem.Selection)
            {
                // The selection is ordered by visible position, so the upper node becomes the base
                // plan (oldPl).
                sl.Add(tlPreem.GetVisibleIndexByNode(tn), tn);
            }
            // Запускаем проверку для выделенных планов
            clsPlanVerify p = new clsPlanVerify(null);
            Check(sl.Values[0], sl.Values[1], p);
            gcResults.DataSource = p.Log;

            // Прячем хендлер
            SetBusy(false);
        }

        // Проверка выделенных планов - каждый выбранный план проверяем со своим родителем
        private void tsmiCheckSelectedPlans_Click(object sender, EventArgs e)
        {
            if (tlPreem.Selection.Count == 0)
            {
                MessageBox.Show("Для выполнения данной операции необходимо выбрать хотя бы один план!", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Показываем односторочку с загрузкой и скрываем основную панель
            SetCheckView();

            // Показываем хендлер
            SetBusy(true);

            // Обнуляем предыдущий результат
            gcResults.DataSource = null;

            // Заполняем результат проверки
            clsPlanVerify p = new clsPlanVerify(null);

            // Выполняем проверку
            foreach (TreeListNode tn in tlPreem.Selection)
            {
                // Root nodes have no parent to compare with and are skipped without a message.
                if (tn.ParentNode != null) { Check(tn.ParentNode, tn, p); }
            }
            gcResults.DataSource = p.Log;

            // Прячем хендлер
            SetBusy(false);
        }

        // Проверка цепочки планов - каждый план цепочки проверяется со своим родителем согласно связям
        private void tsmiCheckChain_Click(object sender, EventArgs e)
        {
            if (tlPreem.Selection.Count < 2)
            {
                MessageBox.Show("Для выполнения данной операции необходимо выбрать 2 плана (начальный и конечный план цепочки зависимостей)!", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Показываем односторочку с загрузкой и скрываем основную панель
            SetCheckView();

            // Показываем хендлер
            SetBusy(true);

            // Обнуляем предыдущий результат
            gcResults.DataSource = null;

            // Сортируем список выделенных планов согласно их очередности в дереве
            SortedList<int, TreeListNode> sl = new SortedList<int, TreeListNode>();
            foreach (TreeListNode tn in tlPreem.Selection)
            {
                sl.Add(tlPreem.GetVisibleIndexByNode(tn), tn);
            }

            // Проверяем наличие цепочки согласно первому и последнему плану выделенных
            if (!HasChain(sl.Values[0], sl.Values[sl.Count - 1]))
            {
                SetBusy(false);
                MessageBox.Show("Выбранные планы не составляют цепочку зависимостей! Укажите начальный и конечный план цепочки зависимостей.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            // Результат проверки
            clsPlanVerify p = new clsPlanVerify(null);

            // Выполняем проверку
            Check(sl.Values[0], sl.Values[sl.Count - 1], p, true);
            gcResults.DataSource = p.Log;

            // Прячем хендлер
            SetBusy(false);
        }

        // Проверяет наличие предков в дереве планов для плана newPl
        // Признак наличия предка - oldPl
        private bool HasChain(TreeListNode oldPl, TreeListNode newPl)
        {
            // Returns true when oldPl is an ancestor of newPl at any depth. The same node, or two
            // nodes on different branches, give false.
            if (newPl != null && oldPl != null && newPl.ParentNode != null && newPl.ParentNode == oldPl) { return true; }
            if (newPl != null && newPl.ParentNode != null && HasChain(oldPl, newPl.ParentNode)) { return true; }
            return false;
        }

        // Устанавливает/убирает поведение хендлера для данного контрола
        private void SetBusy(bool vis)
        {
            // Centres the busy panel over the results grid. For example, a grid 1024 wide at X 0
            // and a panel 152 wide give X = 512 - 76 = 436.
            pLoading.Location = new Point(gcResults.Location.X + gcResults.Width/2-pLoading.Width/2, gcResults.Location.Y + gcResults.Height / 2 - pLoading.Height / 2);
            pLoading.Visible = vis;
            // Refresh paints the panel right away, because the checks that follow run on the UI
            // thread and block painting.
            pLoading.Refresh();
        }

        // Устанавливает/убирает вид главной панели для контрола
        private void SetCheckView()
        {
            // The layout switches only from the normal view. Repeated checks keep the split the
            // user has set.
            if (!splitContainer2.Panel1Collapsed)
            {
                splitContainer1.Panel2Collapsed = false;
                splitContainer2.Panel1Collapsed = true;
                // The tree and the results each get half of the height.
                splitContainer1.SplitterDistance = splitContainer1.Height / 2;
            }
            Refresh();
        }

        // Закрывает результаты проверки
        private void tsbClose_Click(object sender, EventArgs e)
        {
            splitContainer1.Panel2Collapsed = true;
            splitContainer2.Panel1Collapsed = false;
        }

        // Сохраняет результаты запроса 
        private void tsbExportReport_Click(object sender, EventArgs e)
        {
            Global.SaveLog(gvResults);
        }

        // Запускает проверку для планов в сторки дерева
        // newPl - что проверяем, oldPl - что за основу берем,
        // result - результат проверки
        private bool Check(TreeListNode oldPl, TreeListNode newPl, clsPlanVerify result, bool chain = false)
        {
            // Получаем планы из строк
            if (oldPl == null || oldPl.Tag == null || newPl == null || newPl.Tag == null)
            {
                MessageBox.Show("Непредвиденная ошибка при проверке, один из объектов отсутствует!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return false;
            }

            // In chain mode, each link from newPl up to oldPl is checked in turn. For a chain
            // A→B→C, this checks B against C and then A against B.
            if (chain && newPl.ParentNode != oldPl)
            {
                // Накладываем проверку родитель против ребенка если в цепочке не хватает ноды
                Check(newPl.ParentNode.Tag as dsSOLBEFEN.ПланыRow, newPl.Tag as dsSOLBEFEN.ПланыRow, result);

                // Проверяем согласно родительским связям
                Check(oldPl, newPl.ParentNode, result, chain);
            }
            else
            {
                // Накладываем проверку, согласно выделенной вручную связи
                Check(oldPl.Tag as dsSOLBEFEN.ПланыRow, newPl.Tag as dsSOLBEFEN.ПланыRow, result);
            }
            return true;

        }

        // Запускает проверку плана newPl на старом плане oldPl. 
        // Результаты запишет в результирующий набор result.
        private bool Check(dsSOLBEFEN.ПланыRow oldPl, dsSOLBEFEN.ПланыRow newPl, clsPlanVerify result)
        {
            // Создаем подстановку
            clsPodstanovka sb = new clsPodstanovka(oldPl, newPl);
           
            // Выполняем проверку
            return result.VerifyPlans(sb, ucCheckParam1.VerifyParam);
        }

        // Обработчик события перемещения фокуса в дереве
        private void tlPreem_FocusedNodeChanged(object sender, FocusedNodeChangedEventArgs e)
        {
            // Focus decides which add and delete buttons are enabled, so the toolbar is refreshed
            // on every move.
            UpdateModeView();
        }

        // Накладывает бордюр на фокусированую строку в дереве
        private void tlPreem_CustomDrawNodeCell(object sender, CustomDrawNodeCellEventArgs e)
        {
            // Накладываем только для фокусированной строки
            if (e.Node.Focused)
            {               
                e.Graphics.DrawLine(_PenBorder, e.Bounds.Left, e.Bounds.Top, e.Bounds.Right, e.Bounds.Top);
                e.Graphics.DrawLine(_PenBorder, e.Bounds.Left, e.Bounds.Bottom-1, e.Bounds.Right, e.Bounds.Bottom-1);

                // Side borders are drawn only on the first and last visible columns, so the
                // outline wraps the whole row.
                if(e.Column.VisibleIndex == 0)
                {
                    e.Graphics.DrawLine(_PenBorder, e.Bounds.Left, e.Bounds.Top, e.Bounds.Left, e.Bounds.Bottom);
                }

                if(e.Column.VisibleIndex == tlPreem.VisibleColumns.Count-1)
                {
                    e.Graphics.DrawLine(_PenBorder, e.Bounds.Right-1, e.Bounds.Top, e.Bounds.Right-1, e.Bounds.Bottom);
                }
            }
            // для колонки типа рисуем специальную картинку
            if(e.Column.FieldName == "Type" && typedt != null)
            {
                // The type icon is 16×16, right-aligned and vertically centred. For a cell 20
                // high, it is drawn 2 pixels below the top. Handled is set only when an icon was
                // found, which suppresses the default text. Unknown types are drawn normally.
                DataRow[] dr = typedt.Select("ID = " + SOLBEFEN.Global.GetValueIsDBNull(e.CellValue).ToString());
                if(dr.Length != 0)
                {
                    e.Graphics.DrawImage((dr[0]["Image"] as Image), new Rectangle(e.Bounds.X + e.Bounds.Width -16, e.Bounds.Y + e.Bounds.Height/2-8, 16, 16));
                    e.Handled = true;
                }
            }
        }

        // Показывает реальное имя плана, даже если он неактивный
        private void lookPlName_CustomDisplayText(object sender, CustomDisplayTextEventArgs e)
        {
            RepositoryItemLookUpEdit lk = sender as RepositoryItemLookUpEdit;
            // A key missing from the plan list shows the placeholder text. This covers plans
            // deleted or not loaded by loadAllPlans.
            if (e.Value == null) { return; }
            if (lk.GetDataSourceRowByKeyValue(e.Value) == null)
            {
                e.DisplayText = "[не доступен/удален]";
            }
        }

        private void tlPreem_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F4 && tlPreem.FocusedNode != null)
            {
                // F4 shows the visible index of the focused node, the same value used to order
                // selections for checks.
                MessageBox.Show(tlPreem.GetVisibleIndexByNode(tlPreem.FocusedNode).ToString());
            }
            KeyDownHandle(e.KeyCode);
        }

        private void gvResults_CustomColumnDisplayText(object sender, DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs e)
        {
            // Only the group rows of the error type column are rewritten. Type IDs not in
            // errtypedt show as blank.
            if (!e.IsForGroupRow) { return; }

            if(e.Column.FieldName == "Тип")
            {
                e.DisplayText = "";
                DataRow[] r = errtypedt.Select("ID = " + SOLBEFEN.Global.GetValueIsDBNull(e.Value).ToString());
                foreach(DataRow dr in r)
                {
                    e.DisplayText = dr["Type"].ToString();
                    break;
                }
            }
        }

        private void ucPreem_VisibleChanged(object sender, EventArgs e)
        {
            // Showing the control always closes the previous check results. Hiding it offers to
            // save any pending link changes.
            if (Visible) { tsbClose_Click(null, null); return; }
            CheckChange();
        }

        private void tsbSettings_Click(object sender, EventArgs e)
        {
            ucCheckParam1.Visible = !ucCheckParam1.Visible;
        }
        #endregion
    }
}
