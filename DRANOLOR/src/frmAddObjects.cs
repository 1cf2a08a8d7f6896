/*
 * Provides a dialog that edits, in a grid, one of three lists for a single ООП: its
 * ВидыДеятельности rows, its top-level Компетенции rows, or the indicator rows under one parent
 * competence. The constructor sets the mode in opt and calls CreateAndFill. CreateAndFill builds
 * the columns for that mode and binds a filtered DataView over the ws.plds tables, so grid edits
 * go straight into those tables. Grid events give new rows temporary negative keys and the next
 * Номер, and they reject duplicates. Toolbar buttons delete rows, move rows or groups by swapping
 * Номер values, or recompute Номер from the cipher. Номер drives both row order and group order,
 * so the numbering helpers run before grouping is set up.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using SOLBEFEN;
using System.Data;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraEditors;
using System.Linq;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace DRANOLOR
{
    /// <summary>
    /// Используется для редактирования компетенций и вида деятельности в справочнике ООП
    /// </summary>
    public class frmAddObjects : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Set once from Global.IsZENNORIO(). When true, the form is 400 wider, indicator captions
        /// speak of components, and indicator mode gets two extra text columns.
        /// </summary>
        bool isZENNORIO;
        clsWorkSpace ws;
        /// <summary>
        /// The ООП whose lists are edited. Every row filter and every new-row default uses its Код.
        /// </summary>
        dsSOLBEFEN.ООПRow oop;
        /// <summary>
        /// Parent competence in indicator mode. When set, the grid shows only its children and new
        /// rows are attached to its Код.
        /// </summary>
        dsSOLBEFEN.КомпетенцииRow parent_cmpt;

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Button bOK;
        private System.Windows.Forms.Button bCancel;
        private DevExpress.XtraGrid.GridControl gcDS;
        private DevExpress.XtraGrid.Views.Grid.GridView gvDS;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ToolStrip tsMenu;
        private System.Windows.Forms.ToolStripButton tsbUp;
        private System.Windows.Forms.ToolStripButton tsbDown;
        private System.Windows.Forms.Label lblParent;
        private System.Windows.Forms.ToolStripButton tsbDelCmpt;
        internal System.Windows.Forms.ToolStripButton tsbCmptAutoSort;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;

        /// <summary>
        /// May differ from the constructor argument, because a profile ООП turns 1 into 2.
        /// CreateAndFill, gvDS_InitNewRow and UpdateNumIndicators all branch on this field.
        /// </summary>
        int opt = 1;//1- ВидыДеятельности 2- Компетенции 3- Индикаторы

        /// <summary>
        /// Конструктор открытия справочника Видов деятельности или Компетенций (для выбранного направления)
        /// </summary>
        /// <param name="ws">Текущий рабочий пул</param>
        /// <param name="opt">Параматер, определяющий объект редактирования</param>
        /// <param name="parent_cmpt">При редактировании индикаторов в этот параметр передается компетенция-родитель (по умолчанию = null)</param>
        /// <param name="oop">ООП, для которого открывается справочник объектов (если закрыто-доступно редактирование)</param>
        public frmAddObjects(clsWorkSpace ws, dsSOLBEFEN.ООПRow oop, int opt = 1, dsSOLBEFEN.КомпетенцииRow parent_cmpt = null)
        {
            InitializeComponent();

            isZENNORIO = Global.IsZENNORIO();
            if (isZENNORIO) Width += 400;//добавка справочника

            this.ws = ws;
            this.oop = oop;

            this.opt = opt;
            this.parent_cmpt = parent_cmpt;

            // Without an ООП, the form gets no label text, no title and no columns, and
            // CreateAndFill never runs. The methods below dereference oop without checking it.
            if (oop == null) return;
            lblParent.Text = (oop.IsШифрNull() ? "" : oop.Шифр + " / ") + (oop.IsНазваниеNull() ? "" : oop.Название);

            if (parent_cmpt != null)
                lblParent.Text += " / " + (parent_cmpt.IsШифрКомпетенцииNull() ? "" : parent_cmpt.ШифрКомпетенции);

            if (oop.IsКодРодительскогоООПNull() != true && this.opt == 1) this.opt = 2;//если выбор ВД, но для профиля - назначит компетенции, без видов деятельности

            if (opt == 1)
            {
                Text = "Редактор списка видов деятельности" + (oop.IsКодРодительскогоООПNull() ? " для направления/специальности" : " для профиля/специализации");
                gvDS.NewItemRowText += " - вид деятельности";
            }
            else
            {
                if (parent_cmpt == null) opt = 2;//не определился с компетенцией-родителем, но компетенции выбирать можно
                // When this.opt is 3, the title names components when isZENNORIO is set and
                // indicators otherwise. Every other value is titled as a list of competences.
                Text = "Редактор списка " + (this.opt == 3 ? isZENNORIO ? "компонентов освоения компетенции" : "индикаторов" : "компетенций");
                gvDS.NewItemRowText += this.opt == 1 ? " - вид деятельности" : (opt == 2 ? " - компетенцию" : isZENNORIO ? " - компонент освоения компетенции" : " - индикатор");
            }

            label1.Visible = opt >= 2;
            // Indicator mode appends a second line to the hint, explaining that indicators are
            // entered without a cipher.
            if (opt == 3) label1.Text += $"\r\n**{(isZENNORIO ? "Компоненты" : "Индикаторы")} вводятся без шифра. Шифр будет присвоен автоматически в плане в соответствии с выбранным правилом";
            tsbUp.Visible = opt >= 2;
            tsbDown.Visible = opt >= 2;
            tsbCmptAutoSort.Visible = opt == 2;

            CreateAndFill();
        }

        #region Механизм - создание DataGridView и его дальнейшее заполнение/обработка

        /// <summary>
        /// Создает документ исходя из выбранного компонента - ВидыДятельности/Компетенции
        /// </summary>
        private void CreateAndFill()
        {
            // Unbinding and clearing first lets the grid be rebuilt from scratch. The DataSource
            // is assigned again only at the end, after every column exists.
            gcDS.DataSource = null;
            gvDS.Columns.Clear();
            DataView dv = null;
            GridColumn column = null;
            if (opt == 1)
            {
                column = gvDS.Columns.Add();
                column.FieldName = "Наименование";
                column.Caption = "Наименование";
                column.Visible = true;

                column = gvDS.Columns.Add();
                column.FieldName = "Код";
                column.Caption = "Код";
                column.Visible = false;

                //для ООП=СПО в виды деятельности можно записать признак вида профессионального дейтельности
                if (oop != null && oop.IsКвалификацияNull() == false && (oop?.Квалификация == 6 || oop?.Квалификация == 4))
                {
                    // Only for the two Квалификация values tested above does the activity list get
                    // a Тип column. Its lookup is a small table that maps 0 and 1 to their labels.
                    column = gvDS.Columns.Add();
                    column.FieldName = "Тип";
                    column.Caption = "Тип";
                    column.Visible = true;

                    DataTable dt = new DataTable();
                    dt.Columns.Add("id", typeof(int));
                    dt.Columns.Add("name", typeof(string));
                    dt.Rows.Add(0, "Вид деятельности");
                    dt.Rows.Add(1, "Профессия");

                    column.ColumnEdit = Global.GetBaseLookUp(dt, "id", "name");
                }

                dv = new DataView(ws.plds.ВидыДеятельности);

                // Only activities of this ООП are shown. gvDS_InitNewRow copies oop.Код into new
                // rows so they stay inside this filter.
                dv.RowFilter = "КодООП = " + oop.Код.ToString();
            }
            else if (opt >= 2)
            {
                column = gvDS.Columns.Add();
                column.Caption = "Шифр";
                column.FieldName = "ШифрКомпетенции";
                column.Width = 70;
                column.MaxWidth = 70;
                column.Visible = true;
                // The cipher can be typed only for competences. In indicator mode the column is
                // read-only.
                column.OptionsColumn.AllowEdit = opt == 2;

                column = gvDS.Columns.Add();
                column.FieldName = "Наименование";
                column.MinWidth = 150;
                column.Visible = true;

                if (opt == 2)
                {
                    column = gvDS.Columns.Add();
                    column.Caption = "Вид деятельности";
                    column.FieldName = "КодВидаДеятельности";
                    column.Width = 200;
                    column.MaxWidth = 250;
                    column.Visible = true;
                    RepositoryItemLookUpEdit rilue = Global.LookUpVD(ws, oop);
                    column.ColumnEdit = rilue;

                    // A second column bound to КодВидаДеятельности is grouped (GroupIndex 0). The
                    // column above therefore stays visible as an ordinary editable cell, while
                    // this one forms the groups.
                    column = gvDS.Columns.Add();//группы не добавлялись через NEW
                    column.Caption = "Вид деятельности";
                    column.FieldName = "КодВидаДеятельности";
                    column.Visible = true;
                    column.GroupIndex = 0;
                    column.ColumnEdit = rilue;

                    column = gvDS.Columns.Add();
                    column.Caption = "Категория";
                    column.FieldName = "Категория";
                    column.Width = 100;
                    column.MaxWidth = 250;
                    column.Visible = true;
                }

                column = gvDS.Columns.Add();
                column.Caption = "Источник";
                column.FieldName = "Источник";
                column.Width = 70;
                column.MaxWidth = 70;
                column.Visible = true;
                // Источник appears in both competence and indicator modes. Тип and Вид below are
                // added for competences only.
                column.ColumnEdit = Global.LookUpCmptSource();

                if (opt == 2)
                {
                    column = gvDS.Columns.Add();
                    column.Caption = "Тип";
                    column.FieldName = "Тип";
                    column.Width = 70;
                    column.MaxWidth = 70;
                    column.Visible = true;
                    column.ColumnEdit = Global.LookUpCmptType();

                    column = gvDS.Columns.Add();
                    column.Caption = "Вид";
                    column.FieldName = "Вид";
                    column.Width = 70;
                    column.MaxWidth = 70;
                    column.Visible = true;
                    column.ColumnEdit = Global.LookUpCmptVid();
                }

                column = gvDS.Columns.Add();
                // Номер is read-only and is the first sort column, so rows inside each group
                // follow Номер. It is visible only for indicators, where it becomes the second
                // column.
                column.FieldName = "Номер";
                column.OptionsColumn.AllowEdit = false;
                column.Width = 60;
                column.MaxWidth = 60;
                column.Visible = opt == 3;
                if (opt == 3) column.VisibleIndex = 1;
                column.SortIndex = 0;//установщик
                gvDS.Columns.Add(column);//добавляемый

                column = gvDS.Columns.Add();
                // The hidden key column. gvDS_InitNewRow fills it with a negative temporary value
                // for new rows.
                column.FieldName = "Код";
                column.OptionsColumn.AllowEdit = false;
                column.Width = 60;
                column.MaxWidth = 60;
                column.Visible = false;
                gvDS.Columns.Add(column);

                if (opt == 3 && isZENNORIO)//добавка колонок к справочнику индикаторов
                {
                    // The two extra text columns appear only when isZENNORIO is set and the
                    // indicators of a competence are edited.
                    column = gvDS.Columns.Add();
                    column.Caption = "Промежуточный индикатор";
                    column.FieldName = "ПромежуточныйИндикатор";
                    column.Width = 200;
                    column.MaxWidth = 300;
                    column.Visible = true;

                    column = gvDS.Columns.Add();
                    column.Caption = "Критерии оценивания";
                    column.FieldName = "КритерииОценивания";
                    column.Width = 200;
                    column.MaxWidth = 300;
                    column.Visible = true;
                }
                dv = new DataView(ws.plds.Компетенции);

                // Indicator mode with a parent shows that parent's children; every other case
                // shows the top-level rows of the ООП. Example: oop.Код 12 and parent Код 40 give
                // "КодООП = 12 AND КодРодителя = 40".
                dv.RowFilter = "КодООП = " + oop.Код.ToString() + (opt == 3 && parent_cmpt != null ? " AND КодРодителя = " + parent_cmpt.Код.ToString() : " AND КодРодителя is null");

                //...перед присоединением DATASOURSE проверим, проставлены ли предварительные номера для компетенций (новый алгоритм формирования структуры учебного плана)
                CheckNumCmpt();
            }
            // This runs after CheckNumCmpt, so sorting groups by their minimum Номер sees numbers
            // that are already filled.
            if (opt == 2) SetGroupSettings();// включает настройки группировки

            //...присоединение к DatGridControl
            gcDS.DataSource = dv;
            // Groups are expanded so every competence is visible right after binding.
            gvDS.ExpandAllGroups();
        }

        /// <summary>
        /// Подготовка к добавлению новой записи
        /// </summary>
        private void gvDS_InitNewRow(object sender, DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs e)
        {
            // The row's typed class shows which table the view is bound to, so one handler serves
            // both activity and competence modes.
            DataRow dr = gvDS.GetDataRow(e.RowHandle);

            if (dr.GetType() == typeof(dsSOLBEFEN.ВидыДеятельностиRow))
            {
                (dr as dsSOLBEFEN.ВидыДеятельностиRow).КодООП = oop.Код;

                // The new key is one below the smallest existing Код, capped at 0. Example: a
                // minimum of -3 gives -4, and a minimum of 15 gives -1. Keys created here are
                // therefore negative and distinct from each other.
                int newCod = 0;
                object o = ws.plds.ВидыДеятельности.Compute("MIN(Код)", "");//поиск минимального ID в таблице - чтобы не совпали
                if (o != null && o != DBNull.Value) newCod = Convert.ToInt32(o);
                if (newCod > 0) newCod = 0;
                (dr as dsSOLBEFEN.ВидыДеятельностиRow).Код = (newCod - 1);
            }
            else if (dr.GetType() == typeof(dsSOLBEFEN.КомпетенцииRow))
            {
                (dr as dsSOLBEFEN.КомпетенцииRow).КодООП = oop.Код;
                // Same negative-key rule as for activities, applied to the Компетенции table.
                int mincod = (int)Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("MIN(Код)", ""));//поиск минимального ID в таблице - чтобы не совпали
                if (mincod > 0) mincod = 0;
                (dr as dsSOLBEFEN.КомпетенцииRow).Код = (mincod - 1);
                // The next Номер is the largest Номер in the ООП plus one. In indicator mode with
                // a parent, only that parent's rows count. Example: indicators numbered 1 to 3
                // give 4.
                mincod = (int)Global.GetValueIsDBNull(ws.plds.Компетенции.Compute("MAX(Номер)", "КодООП = " + oop.Код.ToString() + (opt == 3 && parent_cmpt != null ? " AND КодРодителя = " + parent_cmpt.Код.ToString() : "")));
                (dr as dsSOLBEFEN.КомпетенцииRow).Номер = mincod + 1;
                // Linking to the parent keeps the new indicator inside the grid's КодРодителя
                // filter.
                if (parent_cmpt != null) (dr as dsSOLBEFEN.КомпетенцииRow).КодРодителя = parent_cmpt.Код;
            }
        }

        /// <summary>
        /// Удаление выбранных записей
        /// </summary>
        private void tsbDelCmpt_Click(object sender, EventArgs e)
        {
            // Deletion works on the grid's selection, and multi-select is enabled in the designer.
            if (gvDS.SelectedRowsCount == 0)
            {
                XtraMessageBox.Show("Выберите запись, которую необходимо удалить!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (XtraMessageBox.Show("Вы уверены, что хотите удалить выбранные записи? Не рекомендуется что-либо удалять, т.к. в базе могут быть ссылки на удаляемые строки! Продолжить?", "ВНИМАНИЕ!!!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) == DialogResult.No) return;

            // After deletion, indicator numbers are closed up. In the other modes
            // UpdateNumIndicators returns at once.
            gvDS.DeleteSelectedRows();
            UpdateNumIndicators();
        }

        /// <summary>
        /// Проверка уникальности вводимого вида деятельности у ООП
        /// </summary>
        /// <param name="vd">Проверяемый вид деятельности</param>
        /// <param name="message">Если false - операция проверки не влияет на элемент интерфейса (обязательно)</param>
        /// <returns></returns>
        private bool CheckUniqueVD(dsSOLBEFEN.ВидыДеятельностиRow vd, bool message)
        {
            // Looks for another row (different Код) of the same ООП with the same name.
            // Apostrophes are doubled so the name can sit inside the filter literal. The message
            // flag only controls whether a message box appears; the result is the same either way.
            if (ws.plds.ВидыДеятельности.Select("Код <> " + vd.Код.ToString() + " AND Наименование = '" + (vd.Наименование ?? "").Replace("'", "''") + "' AND КодООП = " + oop.Код.ToString()).Length > 0)
            {
                if (message)
                    XtraMessageBox.Show("Вид деятельности с указанным именем уже имеется у выбранного направления/специальности!", "ОШИБКА", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Проверка уникальности введеной компетенции или индикатора у ООП / его родителей
        /// </summary>
        /// <param name="c">Проверяемая компетенция</param>
        /// <param name="message">При проверки программа может сама вывести сообщение или вернуть засторку</param>
        /// <returns></returns>
        private bool CheckUniqueCmpt(dsSOLBEFEN.КомпетенцииRow c, ref string message)
        {
            string KodOOP = "";
            // The search scope depends on the ООП. For a direction it covers the direction and all
            // its profiles; for a profile it covers the profile and its parent direction.
            bool is_direction = oop.IsКодРодительскогоООПNull();
            if (is_direction)
            {
                // Example: direction 5 with profiles 8 and 9 gives " AND КодООП IN (5, 8, 9)".
                List<int> list = ws.plds.ООП.ToList().Where(it => it.Код == oop.Код || (!it.IsКодРодительскогоООПNull() && it.КодРодительскогоООП == oop.Код)).Select(it => it.Код).ToList();
                KodOOP = " AND КодООП IN (" + String.Join(", ", list) + ")";
            }
            else
                KodOOP = " AND КодООП IN (" + oop.Код.ToString() + ", " + oop.КодРодительскогоООП.ToString() + ")";

            // A top-level competence is matched by ШифрКомпетенции among top-level rows. An
            // indicator is matched by Наименование among the children of the same parent. The row
            // itself is excluded by Код.
            if (ws.plds.Компетенции.Select("Код <> " + c.Код + " AND " + (c.IsКодРодителяNull() ? "ШифрКомпетенции = '" + (c.ШифрКомпетенции ?? "").Replace("'", "''") : "Наименование = '" + (c.Наименование ?? "").Replace("'", "''")) + "'" + (c.IsКодРодителяNull() == false ? " AND КодРодителя = " + c.КодРодителя.ToString() : " AND КодРодителя is null") + KodOOP).Length > 0)
            {
                string msg = (c.IsКодРодителяNull() ? "Компетенция с указанным индексом" : "Индикатор с указанным наименованием") + (is_direction ? " уже имеется в текущем направлении/специальности или его профилях/специализациях!" : " уже имеется в текущем профиле/специализации или его родительском направлении/специальности!");
                // An empty message means the method shows the error itself. Any other value is
                // replaced with the error text for the caller.
                if (message == "") XtraMessageBox.Show(msg, "ОШИБКА", MessageBoxButtons.OK, MessageBoxIcon.Error);
                else message = msg;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Проверка элемента на дубли
        /// </summary>
        private void gvDS_ValidateRow(object sender, DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs e)
        {
            // Runs when the user leaves an edited or new row. Setting Valid to false keeps the row
            // in edit mode and shows ErrorText.
            DataRow dr = gvDS.GetDataRow(e.RowHandle);

            if (dr.GetType() == typeof(dsSOLBEFEN.ВидыДеятельностиRow))
            {
                if (!CheckUniqueVD(dr as dsSOLBEFEN.ВидыДеятельностиRow, false))
                {
                    e.Valid = false;
                    e.ErrorText = "Вид деятельности с указанным именем уже имеется у выбранного направления/специальности!";
                    return;
                }
            }
            else if (dr.GetType() == typeof(dsSOLBEFEN.КомпетенцииRow))
            {
                dsSOLBEFEN.КомпетенцииRow c = dr as dsSOLBEFEN.КомпетенцииRow;
                // Only top-level competences must have a non-blank cipher. Indicators get their
                // cipher later.
                if (c.IsКодРодителяNull())
                {
                    if (c.IsШифрКомпетенцииNull() || c.ШифрКомпетенции.Trim() == "")
                    {
                        e.Valid = false;
                        e.ErrorText = "Укажите шифр компетенции!";
                        return;
                    }
                }

                // A non-empty starting value makes CheckUniqueCmpt return its text instead of
                // showing a box, so the text can become the row's ErrorText.
                string msg = "-";
                if (!CheckUniqueCmpt(c, ref msg))
                {
                    e.Valid = false;
                    e.ErrorText = msg;
                    return;
                }
            }

            e.Valid = true;
        }

        /// <summary>
        /// Запускает процедуру автоматической установки номеров в соответствии с шифрорм
        /// </summary>
        private void tsbCmptAutoSort_Click(object sender, EventArgs e)
        {
            if (XtraMessageBox.Show("Вы действительно хотите запустить процедуру автоматической сортировки компетенций?", "Подтвердите операцию", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Cancel) return;

            // RefreshData makes the grid re-sort rows, and groups by their minimum Номер, after
            // the numbers change.
            CorrectNumForCmpt();
            gvDS.RefreshData();
        }

        private void tsbUp_Click(object sender, EventArgs e)
        {
            MoveRow(-1);
        }

        private void tsbDown_Click(object sender, EventArgs e)
        {
            MoveRow(+1);
        }

        /// <summary>
        ///Метод перемещает выбранную компетенцию/запись на указанное step количество элементов вниз/вверх
        /// </summary>
        private void MoveRow(int step)
        {
            // Numbers are filled first when any competence lacks one, so the swaps below always
            // have values to exchange.
            ResetNumCmpt();

            int currentRow = gvDS.FocusedRowHandle;
            int anotherRow = 0;

            int i_num1 = 0; int i_num2 = 0;//для компетенции
            int chngVD1 = 0; int chngVD2 = 0;//для группы

            if (gvDS.IsGroupRow(currentRow))
            {
                // Group row handles are negative, so the neighbouring group is found by
                // subtracting step rather than adding it.
                anotherRow = currentRow - step;
                if (gvDS.IsGroupRow(anotherRow))
                {
                    if (currentRow == -1 && step > 0 || anotherRow == -1 && step < 0)
                    {
                        XtraMessageBox.Show("Указанную группу нельзя переместить " + (step > 0 ? "вниз" : "вверх"), "Отмена операции", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                        return;
                    }

                    if (Int32.TryParse(gvDS.GetGroupRowValue(currentRow).ToString(), out int VD1) && Int32.TryParse(gvDS.GetGroupRowValue(anotherRow).ToString(), out int VD2))
                    {
                        // Both groups are read sorted by Номер, and their blocks of numbers are
                        // exchanged.
                        DataRow[] dr1 = ws.plds.Компетенции.Select("КодРодителя Is null AND КодООП = " + oop.Код.ToString() + " And КодВидаДеятельности = " + VD1.ToString(), "Номер ASC");
                        DataRow[] dr2 = ws.plds.Компетенции.Select("КодРодителя Is null AND КодООП = " + oop.Код.ToString() + " And КодВидаДеятельности = " + VD2.ToString(), "Номер ASC");

                        // Each group takes over the other's first number and counts up from it.
                        // Example: group A holds 1001 to 1003 and group B holds 2001 to 2002. A
                        // becomes 2001 to 2003 and B becomes 1001 to 1002, so the groups swap
                        // places when sorted by minimum Номер.
                        chngVD1 = (int)Global.GetValueIsDBNull(dr1[0]["Номер"]); chngVD2 = (int)Global.GetValueIsDBNull(dr2[0]["Номер"]);
                        for (int i = 0; i < dr1.Length; i++)
                            dr1[i]["Номер"] = chngVD2 + i;
                        for (int i = 0; i < dr2.Length; i++)
                            dr2[i]["Номер"] = chngVD1 + i;

                        gvDS.RefreshData();
                    }
                }
            }
            else if (gvDS.IsDataRow(currentRow))
            {
                // Data row handles are consecutive, so the neighbour is the row at currentRow +
                // step.
                anotherRow = currentRow + step;
                if (gvDS.IsDataRow(anotherRow))
                {
                    DataRow dr1 = gvDS.GetDataRow(currentRow);
                    DataRow dr2 = gvDS.GetDataRow(anotherRow);

                    // The swap happens only when both rows belong to the same activity group and
                    // both numbers parse. Moving a row across a group boundary does nothing.
                    if (dr1["КодВидаДеятельности"].ToString() == dr2["КодВидаДеятельности"].ToString() && Int32.TryParse(dr1["Номер"].ToString(), out i_num1) && Int32.TryParse(dr2["Номер"].ToString(), out i_num2))
                    {
                        dr1["Номер"] = i_num2;
                        dr2["Номер"] = i_num1;
                        gvDS.RefreshData();
                    }
                }
            }
        }

        /// <summary>
        /// Предназначен для формирования порядка компетенций при заполнении справочника ООП
        /// </summary>
        private void CorrectNumForCmpt()
        {
            // Guards against use before the workspace and ООП are assigned.
            if (ws == null || oop == null) return;

            // Prefixes not in the table get blocks that start at 6000 and rise by 1000 each, in
            // the order they are first met.
            int indx = 6;//начать отсчет словарика
            string shifr = "";
            string strNum = "";
            int iNum = 0;
            Dictionary<string, int> dict = new Dictionary<string, int>();
            dict.Add("ОC", 1000);
            dict.Add("ОСК", 1000);
            dict.Add("ОПК", 2000);
            dict.Add("ПК", 3000);
            dict.Add("ПСК", 4000);
            dict.Add("ПРМ", 5000);

            foreach (dsSOLBEFEN.КомпетенцииRow dr in ws.plds.Компетенции.Select("КодРодителя is null AND КодООП = " + oop.Код.ToString()))
            {
                // Rows without a cipher keep their current Номер.
                if (dr.RowState == DataRowState.Deleted || dr.RowState == DataRowState.Detached || dr.IsШифрКомпетенцииNull()) continue;

                // Removes digits and every character in the range from space to dot, such as
                // hyphen and dot, then upper-cases the rest. Example: "ОПК-3" gives "ОПК".
                shifr = Regex.Replace(dr.ШифрКомпетенции, @"[0-9 -.]", "").ToUpper();//выборка часть шифра, которая не меняется
                if (!dict.ContainsKey(shifr))
                {
                    dict.Add(shifr, indx * 1000);
                    indx++;
                }

                // All digits are joined into one number. Example: "ПК-1.2" gives "12". If parsing
                // fails, for instance on overflow, the number stays 0.
                strNum = Regex.Replace(dr.ШифрКомпетенции, @"[^0-9]", "");//цифровая часть шифра
                iNum = 0;
                if (strNum != "") Int32.TryParse(strNum, out iNum);

                // Example: "ПК-1.2" gets 3000 + 12 = 3012, and "ОПК-3" gets 2003. The prefix block
                // therefore decides the order first and the digits second.
                dr.Номер = dict[shifr] + iNum;
            }
        }

        /// <summary>
        /// Установка итогов и сортировки групп
        /// </summary>
        private void SetGroupSettings()
        {
            // Numbers must exist before the minimum-Номер summary is used to sort the groups.
            ResetNumCmpt();

            // A per-group minimum of Номер serves as the key for ordering the groups.
            GridGroupSummaryItem item2 = this.gvDS.GroupSummary.Add(DevExpress.Data.SummaryItemType.Min, "Номер", gvDS.Columns["Номер"], string.Empty);

            // Sorting by the summary is added only when the view is grouped and Номер is not
            // itself a group column. The first sort entry is then the grouping column.
            if (gvDS.Columns["Номер"].GroupIndex < 0 && gvDS.GroupCount > 0)
                gvDS.GroupSummarySortInfo.Add(item2, DevExpress.Data.ColumnSortOrder.Ascending, gvDS.SortInfo[0].Column);//будет выполнено если группировка по одному из столбцов, и УСТАНОВЛЕНА!

            gvDS.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.True;

            gvDS.RefreshData();
        }

        /// <summary>
        /// Присваивает каждой компетенции порядковый номер
        /// </summary>
        /// <param name="forcibly">Форсированное присваивание. В случае false - если все компетенции уже имеют номера, то процедура будет остановлена</param>
        private void ResetNumCmpt(bool forcibly = false)
        {
            // Runs only when some top-level competence of the ООП has no Номер, unless forcibly is
            // passed.
            if (ws.plds.Компетенции.Select("КодООП = " + oop.Код.ToString() + " AND КодРодителя Is null And Номер Is null").Length > 0 || forcibly)
            {
                int iNum = 1; int numCode36 = 0;
                int countCode36 = 0;//счетчик для изменения шага нумерации
                Dictionary<int, int> dict = new Dictionary<int, int>();
                // Rows come ordered by activity, so each activity's competences are numbered
                // consecutively.
                foreach (dsSOLBEFEN.КомпетенцииRow c in ws.plds.Компетенции.Select("КодРодителя Is null AND КодООП = " + oop.Код.ToString(), "КодВидаДеятельности ASC"))
                {
                    numCode36 = (int)Global.GetValueIsDBNull(c["КодВидаДеятельности"]);
                    if (!dict.ContainsKey(numCode36))
                    {
                        // Each activity met gets an offset of 1000 times its position among those
                        // met, while iNum keeps counting across all rows. Example: two competences
                        // of activity 5 and one of activity 7 get 1, 2 and 1003.
                        dict.Add(numCode36, countCode36 * 1000);
                        countCode36++;
                    }
                    c.Номер = iNum++ + dict[numCode36];
                }
            }
        }

        /// <summary>
        /// Проверяет, если у всех компетенций нет присвоенного номера - запускает процедуру его заполнения
        /// </summary>
        private void CheckNumCmpt()
        {
            // Triggers only when more than one row of the ООП, at any level, has a null or zero
            // Номер.
            if (ws.plds.Компетенции.Select("КодООП = " + oop.Код.ToString() + " AND (Номер is null OR Номер = 0)").Length > 1)
            {
                int i = 0; int j = 0;
                // Every top-level competence is then numbered 1001, 1002 and so on, in the order
                // Select returns them.
                foreach (dsSOLBEFEN.КомпетенцииRow c in ws.plds.Компетенции.Select("КодРодителя is null AND КодООП = " + oop.Код.ToString()))//компетенции
                {
                    i++;
                    c.Номер = 1000 + i;
                    j = 0;
                    // The children of each competence are numbered from 1, ordered by their
                    // cipher.
                    foreach (DataRow dr in ws.plds.Компетенции.Select("КодРодителя = " + c.Код.ToString(), "ШифрКомпетенции ASC"))//индикатор
                        ((dsSOLBEFEN.КомпетенцииRow)dr).Номер = ++j;
                }
            }
        }

        /// <summary>
        /// Присвоение номеров вчеред после введения и удаления индикаторов (для компетенций это не нужно, т.к их больше и им присваиваются номера-шифры)
        /// </summary>
        private void UpdateNumIndicators()
        {
            if (opt != 3 || parent_cmpt == null) return;//не с индикаторами работаем
            int iN = 0;
            // Keeps the current order but closes gaps. Example: indicators numbered 1, 2 and 4
            // after a deletion become 1, 2 and 3. Deleted rows are not returned by Select, so they
            // take no number.
            foreach (DataRow dr in ws.plds.Компетенции.Select("КодРодителя = " + parent_cmpt.Код.ToString(), "Номер"))
                ((dsSOLBEFEN.КомпетенцииRow)dr).Номер = ++iN;
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the fixed layout: a header label, the grid, the toolbar and a bottom panel with
        /// the hint and the OK and Cancel buttons. It also hooks gvDS_InitNewRow, gvDS_ValidateRow
        /// and the toolbar click handlers. OK and Cancel only set DialogResult; row edits have
        /// already gone into the bound tables.
        /// </summary>
        private void InitializeComponent()
        {
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition1 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition2 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition3 = new DevExpress.XtraGrid.StyleFormatCondition();
            DevExpress.XtraGrid.StyleFormatCondition styleFormatCondition4 = new DevExpress.XtraGrid.StyleFormatCondition();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAddObjects));
            this.bOK = new System.Windows.Forms.Button();
            this.bCancel = new System.Windows.Forms.Button();
            this.gcDS = new DevExpress.XtraGrid.GridControl();
            this.gvDS = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblParent = new System.Windows.Forms.Label();
            this.tsMenu = new System.Windows.Forms.ToolStrip();
            this.tsbCmptAutoSort = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.tsbUp = new System.Windows.Forms.ToolStripButton();
            this.tsbDown = new System.Windows.Forms.ToolStripButton();
            this.tsbDelCmpt = new System.Windows.Forms.ToolStripButton();
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).BeginInit();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.tsMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // bOK
            // 
            this.bOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.bOK.Location = new System.Drawing.Point(565, 3);
            this.bOK.Name = "bOK";
            this.bOK.Size = new System.Drawing.Size(75, 23);
            this.bOK.TabIndex = 35;
            this.bOK.Text = "ОК";
            this.bOK.UseVisualStyleBackColor = true;
            // 
            // bCancel
            // 
            this.bCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.bCancel.Location = new System.Drawing.Point(646, 3);
            this.bCancel.Name = "bCancel";
            this.bCancel.Size = new System.Drawing.Size(75, 23);
            this.bCancel.TabIndex = 34;
            this.bCancel.Text = "Отмена";
            this.bCancel.UseVisualStyleBackColor = true;
            // 
            // gcDS
            // 
            this.gcDS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gcDS.Location = new System.Drawing.Point(0, 40);
            this.gcDS.MainView = this.gvDS;
            this.gcDS.Name = "gcDS";
            this.gcDS.Size = new System.Drawing.Size(724, 346);
            this.gcDS.TabIndex = 36;
            this.gcDS.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gvDS});
            // 
            // gvDS
            // 
            this.gvDS.Appearance.TopNewRow.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.gvDS.Appearance.TopNewRow.Options.UseBackColor = true;
            this.gvDS.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus;
            styleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            styleFormatCondition1.Appearance.Options.UseBackColor = true;
            styleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition1.Expression = "1==0";
            styleFormatCondition1.Tag = true;
            styleFormatCondition1.Value1 = true;
            styleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Yellow;
            styleFormatCondition2.Appearance.Options.UseBackColor = true;
            styleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition2.Expression = "1==0";
            styleFormatCondition2.Tag = true;
            styleFormatCondition2.Value1 = true;
            styleFormatCondition3.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            styleFormatCondition3.Appearance.Options.UseBackColor = true;
            styleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition3.Expression = "1==0";
            styleFormatCondition3.Tag = true;
            styleFormatCondition3.Value1 = true;
            styleFormatCondition4.Appearance.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold);
            styleFormatCondition4.Appearance.Options.UseFont = true;
            styleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression;
            styleFormatCondition4.Expression = "1==0";
            styleFormatCondition4.Tag = true;
            styleFormatCondition4.Value1 = true;
            this.gvDS.FormatConditions.AddRange(new DevExpress.XtraGrid.StyleFormatCondition[] {
            styleFormatCondition1,
            styleFormatCondition2,
            styleFormatCondition3,
            styleFormatCondition4});
            this.gvDS.GridControl = this.gcDS;
            this.gvDS.Name = "gvDS";
            this.gvDS.NewItemRowText = "Нажмите здесь, чтобы добавить новую запись";
            this.gvDS.OptionsBehavior.SummariesIgnoreNullValues = true;
            this.gvDS.OptionsNavigation.AutoFocusNewRow = true;
            this.gvDS.OptionsSelection.MultiSelect = true;
            this.gvDS.OptionsView.EnableAppearanceEvenRow = true;
            this.gvDS.OptionsView.EnableAppearanceOddRow = true;
            this.gvDS.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Top;
            this.gvDS.OptionsView.RowAutoHeight = true;
            this.gvDS.OptionsView.ShowAutoFilterRow = true;
            this.gvDS.OptionsView.ShowDetailButtons = false;
            this.gvDS.OptionsView.ShowGroupPanel = false;
            this.gvDS.InitNewRow += new DevExpress.XtraGrid.Views.Grid.InitNewRowEventHandler(this.gvDS_InitNewRow);
            this.gvDS.ValidateRow += new DevExpress.XtraGrid.Views.Base.ValidateRowEventHandler(this.gvDS_ValidateRow);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.bCancel);
            this.panel1.Controls.Add(this.bOK);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 411);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(724, 30);
            this.panel1.TabIndex = 37;
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Tahoma", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.label1.Location = new System.Drawing.Point(4, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(555, 23);
            this.label1.TabIndex = 36;
            this.label1.Text = "*Для очистки полей со списками используйте Ctrl + Delete";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lblParent);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(724, 40);
            this.panel2.TabIndex = 38;
            // 
            // lblParent
            // 
            this.lblParent.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblParent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblParent.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold);
            this.lblParent.ForeColor = System.Drawing.SystemColors.HotTrack;
            this.lblParent.Location = new System.Drawing.Point(4, 4);
            this.lblParent.Name = "lblParent";
            this.lblParent.Size = new System.Drawing.Size(717, 33);
            this.lblParent.TabIndex = 0;
            this.lblParent.Text = "Наименование родительского объекта";
            // 
            // tsMenu
            // 
            this.tsMenu.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.tsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsbCmptAutoSort,
            this.toolStripSeparator1,
            this.tsbUp,
            this.tsbDown,
            this.tsbDelCmpt});
            this.tsMenu.Location = new System.Drawing.Point(0, 386);
            this.tsMenu.Name = "tsMenu";
            this.tsMenu.Size = new System.Drawing.Size(724, 25);
            this.tsMenu.TabIndex = 39;
            // 
            // tsbCmptAutoSort
            // 
            this.tsbCmptAutoSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.tsbCmptAutoSort.Image = global::DRANOLOR.Properties.Resources.auto_sort;
            this.tsbCmptAutoSort.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbCmptAutoSort.Name = "tsbCmptAutoSort";
            this.tsbCmptAutoSort.Size = new System.Drawing.Size(23, 22);
            this.tsbCmptAutoSort.Text = "Автосортировка";
            this.tsbCmptAutoSort.ToolTipText = "Программа попытается отсортировать компетенции в следующем порядке: \r\nОК, УК, ОПК, ПК, ПСК, далее прочие в последовательности добавления.";
            this.tsbCmptAutoSort.Click += new System.EventHandler(this.tsbCmptAutoSort_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // tsbUp
            // 
            this.tsbUp.Image = global::DRANOLOR.Properties.Resources._44;
            this.tsbUp.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbUp.Name = "tsbUp";
            this.tsbUp.Size = new System.Drawing.Size(73, 22);
            this.tsbUp.Text = "Поднять";
            this.tsbUp.Click += new System.EventHandler(this.tsbUp_Click);
            // 
            // tsbDown
            // 
            this.tsbDown.Image = global::DRANOLOR.Properties.Resources._43;
            this.tsbDown.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDown.Name = "tsbDown";
            this.tsbDown.Size = new System.Drawing.Size(78, 22);
            this.tsbDown.Text = "Опустить";
            this.tsbDown.Click += new System.EventHandler(this.tsbDown_Click);
            // 
            // tsbDelCmpt
            // 
            this.tsbDelCmpt.Image = global::DRANOLOR.Properties.Resources.delete;
            this.tsbDelCmpt.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.tsbDelCmpt.Name = "tsbDelCmpt";
            this.tsbDelCmpt.Size = new System.Drawing.Size(71, 22);
            this.tsbDelCmpt.Text = "Удалить";
            this.tsbDelCmpt.Click += new System.EventHandler(this.tsbDelCmpt_Click);
            // 
            // frmAddObjects
            // 
            this.AcceptButton = this.bOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.bCancel;
            this.ClientSize = new System.Drawing.Size(724, 441);
            this.Controls.Add(this.gcDS);
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.tsMenu);
            this.Controls.Add(this.panel1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(740, 480);
            this.Name = "frmAddObjects";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Редактор компетенций";
            ((System.ComponentModel.ISupportInitialize)(this.gcDS)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gvDS)).EndInit();
            this.panel1.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.tsMenu.ResumeLayout(false);
            this.tsMenu.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
