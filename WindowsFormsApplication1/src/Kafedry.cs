/*
 * Lets the user choose which table columns stay visible, and prepares data for checking
 * departments. The EditColumns dialog reads the shared Data.ToHide list to pre-check its items and
 * then empties it. OK refills the list with the names left unchecked, while "show all" returns
 * Retry and leaves the list empty. ForKafs loads the department table and a fixed table of check
 * criteria. CheckKafsOp runs a query, tags each row with a parameter text and merges the rows into
 * the static dtTestedKafs, which keeps growing across calls.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace WindowsFormsApplication1
{
    /// <summary>
    /// окно настройки видимости колонок таблицы
    /// </summary>
    public class EditColumns : Form
    {
        private System.ComponentModel.IContainer components;
        CheckedListBox checkedListFields;
        private Button buttonOK;
        private Button buttonShowAll;

        public EditColumns()
        {
            InitializeComponent();
            // Matching is by item text, so an entry that appears twice in the list (СамРабота)
            // gets the same checked state for both copies.
            for(int i =0; i < checkedListFields.Items.Count;i++)
            {
                // Items not listed in Data.ToHide start checked, and the list is then cleared so OK
                // can rebuild it from scratch.
                if (Data.ToHide.IndexOf(checkedListFields.Items[i].ToString()) == -1)
                {
                    checkedListFields.SetItemChecked(i, true);
                }
            }
            Data.ToHide.Clear();
        }

        private void buttonOK_Click(object sender, EventArgs e)
        {
            for(int i = 0; i<checkedListFields.Items.Count; i++)
            {
                // Every item that is not checked is added, so after OK the list holds exactly the
                // hidden column names.
                if (checkedListFields.CheckedItems.IndexOf(checkedListFields.Items[i])==-1)
                {
                    Data.ToHide.Add(checkedListFields.Items[i].ToString());
                }
            }
            // Setting DialogResult on a modal form closes it and hands OK back to the caller of
            // ShowDialog.
            this.DialogResult = DialogResult.OK;
        }

        private void buttonShowAll_Click(object sender, EventArgs e)
        {
            // Data.ToHide is not refilled here, so it stays as the constructor left it: empty.
            this.DialogResult = DialogResult.Retry;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The item strings are the column names that are compared against and stored in
        /// Data.ToHide.
        /// </summary>
        private void InitializeComponent()
        {
            this.buttonOK = new System.Windows.Forms.Button();
            this.checkedListFields = new System.Windows.Forms.CheckedListBox();
            this.buttonShowAll = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // buttonOK
            // 
            this.buttonOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonOK.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonOK.Location = new System.Drawing.Point(300, 337);
            this.buttonOK.Name = "buttonOK";
            this.buttonOK.Size = new System.Drawing.Size(61, 24);
            this.buttonOK.TabIndex = 37;
            this.buttonOK.Text = "ОК";
            this.buttonOK.UseVisualStyleBackColor = true;
            this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
            // 
            // checkedListFields
            // 
            this.checkedListFields.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.checkedListFields.FormattingEnabled = true;
            this.checkedListFields.Items.AddRange(new object[] {
            "НомерСтроки",
            "УчебныйПлан",
            "Факультет",
            "Блок",
            "Дисциплина",
            "КодКафедры",
            "Курс",
            "Семестр",
            "Сессия",
            "Группа",
            "Студентов",
            "Недель",
            "ВидЗанятий",
            "Часов",
            "ВидКонтроля",
            "КСР",
            "Реферат",
            "Эссе",
            "РГР",
            "КонтрольныхРабот",
            "КонсультацииСПО",
            "НагрузкаАуд",
            "НагрузкаДр",
            "ОписаниеЧасов",
            "Итого",
            "Преподаватель",
            "НомерПотока",
            "ИндикаторПотока",
            "Аудитории",
            "Бюджет",
            "Внебюджет",
            "Иностранцы",
            "ДоляВнебюдж",
            "ДоляИностр",
            "КодУровняОбразования",
            "КодФормыОбучения",
            "ЧасовНаЭкзамены",
            "СамРабота",
            "ЭлектронныеЧасы",
            "НормирующийКоэффициент",
            "Примечание",
            "ТрудоёмкостьЗЕТ",
            "ЧислоВопросов",
            "ООСНИН",
            "ИДСтроки",
            "НомерПодстроки",
            "ВНеделю",
            "СамРабота",
            "ДополнительноЧасовНаСтудента",
            "ДополнительноЧасовНаГруппу"});
            this.checkedListFields.Location = new System.Drawing.Point(12, 12);
            this.checkedListFields.Name = "checkedListFields";
            this.checkedListFields.Size = new System.Drawing.Size(349, 319);
            this.checkedListFields.TabIndex = 40;
            // 
            // buttonShowAll
            // 
            this.buttonShowAll.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonShowAll.Font = new System.Drawing.Font("Microsoft Sans Serif", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(204)));
            this.buttonShowAll.Location = new System.Drawing.Point(144, 337);
            this.buttonShowAll.Name = "buttonShowAll";
            this.buttonShowAll.Size = new System.Drawing.Size(150, 24);
            this.buttonShowAll.TabIndex = 41;
            this.buttonShowAll.Text = "Показать все колонки";
            this.buttonShowAll.UseVisualStyleBackColor = true;
            this.buttonShowAll.Click += new System.EventHandler(this.buttonShowAll_Click);
            // 
            // EditColumns
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(373, 368);
            this.Controls.Add(this.buttonShowAll);
            this.Controls.Add(this.checkedListFields);
            this.Controls.Add(this.buttonOK);
            this.Name = "EditColumns";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Настройка видимости колонок таблицы";
            this.ResumeLayout(false);

        }
    }

    #region Подготовка данных для контекстной проверки кафедры
    public static class ForKafs
    {
        /// <summary>
        /// таблица названий кафедр с кодами (неудалённые кафедры)
        /// на загрузку формы
        /// </summary>
        public static DataTable LoadKafs()
        {
                // ISNULL counts a missing Удалена flag as 0, so those departments are kept as not
                // deleted.
                return NagrCompare.LoadTable(@"SELECT DISTINCT Код AS КодКафедры, Название AS Кафедра FROM dbo.Кафедры WHERE(ISNULL(Удалена,0) = 0)");
        }

        /// <summary>
        /// репозиторий со статическими данными (перечень возможных параметров)
        /// на загрузку формы
        /// </summary>
        public static DataTable LoadOptions()
        {
            DataTable Options = new DataTable();

            // A DataColumn with no DataType given holds strings, so the 5 set below is stored as
            // "5".
            DataColumn column = new DataColumn();
            column.ColumnName = "Критерии проверки";
            Options.Columns.Add(column);
            DataColumn column2 = new DataColumn();
            column2.ColumnName = "Данные";
            Options.Columns.Add(column2);

            DataRow op = Options.NewRow();
            op["Критерии проверки"] = "Преподаватели-ассистенты (наличие лекционных занятий)";
            Options.Rows.Add(op);
            DataRow op2 = Options.NewRow();
            op2["Критерии проверки"] = "Руководство ВКР. Студентов более, чем ==>";
            op2["Данные"] = 5;
            Options.Rows.Add(op2);
            DataRow op3 = Options.NewRow();
            op3["Критерии проверки"] = "Преподаватели-ассистенты (проведение экзамена)";
            Options.Rows.Add(op3);
            DataRow op4 = Options.NewRow();
            op4["Критерии проверки"] = "Без первой группы в потоке";
            Options.Rows.Add(op4);
            DataRow op5 = Options.NewRow();
            op5["Критерии проверки"] = "Первая группа в потоке без распределённой нагрузки";
            Options.Rows.Add(op5);
            DataRow op6 = Options.NewRow();
            op6["Критерии проверки"] = "Закрепление преподавателей за разными подгруппами";
            Options.Rows.Add(op6);
            DataRow op7 = Options.NewRow();
            op7["Критерии проверки"] = "Условия работы";
            Options.Rows.Add(op7);
            DataRow op8 = Options.NewRow();
            op8["Критерии проверки"] = "Проверить превышение 1,5 ставок";
            Options.Rows.Add(op8);
            DataRow op9 = Options.NewRow();
            op9["Критерии проверки"] = "Проверить превышение нормы часов (норма = 900 * ставка)";
            Options.Rows.Add(op9);
            DataRow op10 = Options.NewRow();
            op10["Критерии проверки"] = "Проверить превышение 300 часов у почасовиков";
            Options.Rows.Add(op10);
            DataRow op11 = Options.NewRow();
            op11["Критерии проверки"] = "Группы без аудиторной нагрузки";
            Options.Rows.Add(op11);

            return Options;
        }

        public static DataTable dtTestedKafs { get; set; } = new DataTable();

        /// <summary>
        /// Проверка кафедры в совпадениях
        /// </summary>
        public static DataTable CheckKafsOp (string sQuery, string sParam)
        {
            // The query must not return its own Параметр column, because adding a second column
            // with that name fails.
            DataTable dtData = NagrCompare.LoadTable(sQuery);
            DataColumn parm = new DataColumn();
            parm.ColumnName = "Параметр";
            dtData.Columns.Add(parm) ;
            foreach (DataRow dr in dtData.Rows)
            {
                // The column has just been added, so each value is DBNull, its text is empty, and
                // every row from this query gets sParam.
                if (dr["Параметр"].ToString() == null || dr["Параметр"].ToString() == "")
                {
                    dr["Параметр"] = sParam;
                }
            }
            // bIfEmpty reflects only this query's rows, not the merged table.
            if (dtData.Rows.Count == 0)
            {
                Data.bIfEmpty = true;
            }
            else 
            {
                Data.bIfEmpty = false;
            }

            // dtTestedKafs is static and never cleared here, so each call's rows are added after
            // earlier results. The returned table therefore holds every check run so far.
            dtTestedKafs.Merge(dtData);

            return dtTestedKafs;
        }

        /// <summary>
        /// коды кафедр выборочно (для запросов, где больше/меньше/distinct)
        /// </summary>
        public static int[] OpGetDistinct(string sQuery)
        {
            // The query must return a КодКафедры column whose values convert to int. For example,
            // rows 12 and 15 give {12, 15}, and no rows give an empty array.
            DataTable dtData = NagrCompare.LoadTable(sQuery);
            
            int[] arK = new int[dtData.Rows.Count];
            for (int i = 0; i < dtData.Rows.Count; i++)
            {
                arK[i] = Convert.ToInt32(dtData.Rows[i]["КодКафедры"]);
            }
            return arK;
        }


    }
    #endregion
}
