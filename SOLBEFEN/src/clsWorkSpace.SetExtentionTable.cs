/*
 * Adds derived columns to the plan dataset and answers calendar, hours and final-attestation
 * questions about the current plan held in PRow and plds. SetExtentionTable must run before any
 * code that reads the added columns: they exist only after it has been called, and later calls
 * leave existing columns alone. The date methods read ПланыГрафикиЯчейки, where a week can be
 * split into numbered parts. They turn week and part numbers into day offsets from 1 September of
 * BeginYear. LastCourseGIA and LastSemGIA find where ТипОбъекта 6 lines and certain schedule
 * activities end, and CorrectionPeriodGIA and StudOnLastCDiplom build on those results. Members
 * that read PRow return 0, an empty result or do nothing when it is null.
 */
namespace SOLBEFEN
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;

    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Each column is added only when absent, so repeated calls are harmless and never add a
        /// duplicate name. Most columns copy a value from the parent row through the named relation
        /// and are marked MappingType.Hidden. Order matters: the ПланыРазбиения expressions below
        /// read КодРодителя, Название and ВидПрактики from ПланыНовыеЧасы, which are themselves
        /// expression columns added first, so they must exist before those expressions are set.
        /// </summary>
        public void SetExtentionTable()
        {
            // Takes the parent part's КодРодителя so hours rows can be grouped without walking the
            // relation in code.
            if (this.plds.ПланыНовыеЧасы.Columns["КодРодителя"] == null)
            {
                this.plds.ПланыНовыеЧасы.Columns.Add("КодРодителя", typeof(int));
                this.plds.ПланыНовыеЧасы.Columns["КодРодителя"].Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).КодРодителя";
                this.plds.ПланыНовыеЧасы.Columns["КодРодителя"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыНовыеЧасы.Columns["ДисциплинаКод"] == null)
            {
                this.plds.ПланыНовыеЧасы.Columns.Add("ДисциплинаКод", typeof(string));
                this.plds.ПланыНовыеЧасы.Columns["ДисциплинаКод"].Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).ДисциплинаКод";
                this.plds.ПланыНовыеЧасы.Columns["ДисциплинаКод"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыНовыеЧасы.Columns["Название"] == null)
            {
                this.plds.ПланыНовыеЧасы.Columns.Add("Название", typeof(string));
                // The column is named Название here but reads the parent's Дисциплина field;
                // ПланыРазбиения.Название below then reads this column, so the value is carried
                // two levels down.
                this.plds.ПланыНовыеЧасы.Columns["Название"].Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).Дисциплина";
                this.plds.ПланыНовыеЧасы.Columns["Название"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыНовыеЧасы.Columns["КодООП"] == null)
            {
                this.plds.ПланыНовыеЧасы.Columns.Add("КодООП", typeof(string));
                this.plds.ПланыНовыеЧасы.Columns["КодООП"].Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).КодООП";
                this.plds.ПланыНовыеЧасы.Columns["КодООП"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыНовыеЧасы.Columns["ВидПрактики"] == null)
            {
                this.plds.ПланыНовыеЧасы.Columns.Add("ВидПрактики", typeof(string));
                this.plds.ПланыНовыеЧасы.Columns["ВидПрактики"].Expression = "Parent(FK_ПланыНовыеЧасы_ПланыЧасти).ВидПрактики";
                this.plds.ПланыНовыеЧасы.Columns["ВидПрактики"].ColumnMapping = MappingType.Hidden;
            }
            // No expression: Трудоемкость is plain storage that other code fills; it stays DBNull
            // until then.
            if (this.plds.ПланыНовыеЧасы.Columns["Трудоемкость"] == null)
            {
                this.plds.ПланыНовыеЧасы.Columns.Add("Трудоемкость", typeof(decimal));
                this.plds.ПланыНовыеЧасы.Columns["Трудоемкость"].ColumnMapping = MappingType.Hidden;
            }
            // These columns repeat parent hours-row values on each split row, which lets filters
            // and sorts on ПланыРазбиения use them directly.
            if (this.plds.ПланыРазбиения.Columns["ВидПрактики"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("ВидПрактики", typeof(string));
                this.plds.ПланыРазбиения.Columns["ВидПрактики"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).ВидПрактики";
                this.plds.ПланыРазбиения.Columns["ВидПрактики"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["КодОбъекта"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("КодОбъекта", typeof(int));
                this.plds.ПланыРазбиения.Columns["КодОбъекта"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).КодОбъекта";
                this.plds.ПланыРазбиения.Columns["КодОбъекта"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["КодРодителя"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("КодРодителя", typeof(int));
                this.plds.ПланыРазбиения.Columns["КодРодителя"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).КодРодителя";
                this.plds.ПланыРазбиения.Columns["КодРодителя"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["Название"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Название", typeof(string));
                this.plds.ПланыРазбиения.Columns["Название"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).Название";
                this.plds.ПланыРазбиения.Columns["Название"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["КодВидаРаботы"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("КодВидаРаботы", typeof(int));
                this.plds.ПланыРазбиения.Columns["КодВидаРаботы"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).КодВидаРаботы";
                this.plds.ПланыРазбиения.Columns["КодВидаРаботы"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["Курс"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Курс", typeof(int));
                this.plds.ПланыРазбиения.Columns["Курс"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).Курс";
                this.plds.ПланыРазбиения.Columns["Курс"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["Семестр"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Семестр", typeof(int));
                this.plds.ПланыРазбиения.Columns["Семестр"].Expression = "Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).Семестр";
                this.plds.ПланыРазбиения.Columns["Семестр"].ColumnMapping = MappingType.Hidden;
            }
            // Plain storage column like Трудоемкость above, with no expression and no default.
            if (this.plds.ПланыРазбиения.Columns["КоличествоГрупп"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("КоличествоГрупп", typeof(int));
                this.plds.ПланыРазбиения.Columns["КоличествоГрупп"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["Трудоемкость"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Трудоемкость", typeof(decimal));
                this.plds.ПланыРазбиения.Columns["Трудоемкость"].ColumnMapping = MappingType.Hidden;
            }
            // New split rows start with IsNotEmpty false because of DefaultValue; rows that
            // already exist when the column is added also receive the default.
            if (this.plds.ПланыРазбиения.Columns["IsNotEmpty"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("IsNotEmpty", typeof(bool));
                this.plds.ПланыРазбиения.Columns["IsNotEmpty"].DefaultValue = false;
                this.plds.ПланыРазбиения.Columns["IsNotEmpty"].ColumnMapping = MappingType.Hidden;
            }
            // Строки_КомплексныеФК rows take order, index and name from their parent ПланыСтроки
            // row. Индекс reads ДисциплинаКод and Наименование reads Дисциплина.
            if (this.plds.Строки_КомплексныеФК.Columns["Порядок"] == null)
            {
                this.plds.Строки_КомплексныеФК.Columns.Add("Порядок", typeof(int));
                this.plds.Строки_КомплексныеФК.Columns["Порядок"].Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).Порядок";
                this.plds.Строки_КомплексныеФК.Columns["Порядок"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.Строки_КомплексныеФК.Columns["Индекс"] == null)
            {
                this.plds.Строки_КомплексныеФК.Columns.Add("Индекс", typeof(string));
                this.plds.Строки_КомплексныеФК.Columns["Индекс"].Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).ДисциплинаКод";
                this.plds.Строки_КомплексныеФК.Columns["Индекс"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.Строки_КомплексныеФК.Columns["Наименование"] == null)
            {
                this.plds.Строки_КомплексныеФК.Columns.Add("Наименование", typeof(string));
                this.plds.Строки_КомплексныеФК.Columns["Наименование"].Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).Дисциплина";
                this.plds.Строки_КомплексныеФК.Columns["Наименование"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.Строки_КомплексныеФК.Columns["КодООП"] == null)
            {
                this.plds.Строки_КомплексныеФК.Columns.Add("КодООП", typeof(int));
                this.plds.Строки_КомплексныеФК.Columns["КодООП"].Expression = "Parent(FK_ПланыСтроки_Строки_КомплексныеФК).КодООП";
                this.plds.Строки_КомплексныеФК.Columns["КодООП"].ColumnMapping = MappingType.Hidden;
            }
            // КодВидаРабот is a separate plain column, distinct from the КодВидаРаботы expression
            // above; the Группа expression reads this plain one, so Группа depends on whatever
            // code fills it.
            if (this.plds.ПланыРазбиения.Columns["КодВидаРабот"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("КодВидаРабот", typeof(int));
                this.plds.ПланыРазбиения.Columns["КодВидаРабот"].ColumnMapping = MappingType.Hidden;
            }
            // ISNULL turns a null ТипКомиссии, or a row with no parent, into 0 rather than DBNull.
            if (this.plds.ПланыРазбиения.Columns["Тип"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Тип", typeof(int));
                this.plds.ПланыРазбиения.Columns["Тип"].Expression = "ISNULL(Parent(FK_ПланыРазбиения_ПланыНовыеЧасы).ТипКомиссии, 0)";
                this.plds.ПланыРазбиения.Columns["Тип"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["Часов"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Часов", typeof(decimal));
                this.plds.ПланыРазбиения.Columns["Часов"].ColumnMapping = MappingType.Hidden;
            }
            if (this.plds.ПланыРазбиения.Columns["Норматив"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Норматив", typeof(int));
                this.plds.ПланыРазбиения.Columns["Норматив"].ColumnMapping = MappingType.Hidden;
            }
            // Группа is an empty string when КодВидаРабот (null counted as 0) is 52, 53, 54, 55 or
            // 60, and otherwise 'Комиссия ' followed by НомерКомиссии with null as 0. For example,
            // КодВидаРабот 10 with НомерКомиссии 2 gives 'Комиссия 2', and a null КодВидаРабот
            // gives 'Комиссия 0' when the number is also null. НомерКомиссии must already exist in
            // ПланыРазбиения when the expression is set.
            if (this.plds.ПланыРазбиения.Columns["Группа"] == null)
            {
                this.plds.ПланыРазбиения.Columns.Add("Группа", typeof(string));
                this.plds.ПланыРазбиения.Columns["Группа"].Expression = "IIF(ISNULL(КодВидаРабот, 0) = " + 52.ToString() + " OR ISNULL(КодВидаРабот, 0) = " + 53.ToString() + " OR ISNULL(КодВидаРабот, 0) = " + 54.ToString() + " OR ISNULL(КодВидаРабот, 0) = " + 55.ToString() + " OR ISNULL(КодВидаРабот, 0) = " + 60.ToString() + ", '', 'Комиссия ' + ISNULL(НомерКомиссии, 0))";
                this.plds.ПланыРазбиения.Columns["Группа"].ColumnMapping = MappingType.Hidden;
            }
        }
        /// <summary>
        /// Number of courses from the plan row; LastDateIm uses it to tell whether a following
        /// course exists.
        /// </summary>
        public int CountC
        {
            get
            {
                dsSOLBEFEN.ПланыRow pRow = this.PRow;
                if (pRow == null)
                {
                    return 0;
                }
                return Convert.ToInt32(pRow["ЧислоКурсов"]);
            }
        }
        public int CountI()
        {
            dsSOLBEFEN.ПланыRow pRow = this.PRow;
            if (pRow == null)
            {
                return 0;
            }
            return Convert.ToInt32(pRow["СеместровНаКурсе"]);
        }
        /// <summary>
        /// Session count from the plan row, or 0 without a plan.
        /// </summary>
        public int CountS
        {
            get
            {
                dsSOLBEFEN.ПланыRow pRow = this.PRow;
                if (pRow == null)
                {
                    return 0;
                }
                return Convert.ToInt32(pRow["ЧислоСессий"]);
            }
        }
        public DateTime FirstDateIm(int C, int I, int BeginYear)
        {
            DataRow[] rows = this.plds.ПланыГрафикиЯчейки.Select("Курс=" + C.ToString() + " and Семестр=" + I.ToString() + " and НомерНедели=1");
            // Min over an empty selection returns DBNull, which is read as part 0. A course or
            // semester with no week-1 cells then reaches the rows.Length check below and keeps
            // the default date.
            object minFirstPart = this.plds.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", "Курс=" + C.ToString() + " and Семестр=" + I.ToString() + " and НомерНедели=1");
            int firstPart = (minFirstPart != DBNull.Value) ? Convert.ToInt32(minFirstPart) : 0;
            int partDays = 0;
            DateTime time = new DateTime(BeginYear, 9, 1);
            if (rows.Length != 0)
            {
                if (Convert.ToInt32(rows[0]["КоличествоЧастейВНеделе"]) > 0)
                {
                    // Only rows[0] supplies the part count and first week; other week-1 rows are
                    // assumed to carry the same values.
                    partDays = 6 / Convert.ToInt32(rows[0]["КоличествоЧастейВНеделе"]);
                }
                time = time.AddDays((double)(((Convert.ToInt32(rows[0]["НомерПервойНедели"]) - 1) * 7) + ((firstPart - 1) * partDays)));
            }
            return time;
        }
        public DateTime LastDateIm(int C, int I, int BeginYear)
        {
            DateTime time = new DateTime(BeginYear + 1, 8, 0x1f);
            if (I < this.CountI())
            {
                // The early return stops the course-boundary branch from overriding a date found
                // inside the course.
                time = this.FirstDateIm(C, I + 1, BeginYear).AddDays(-1.0);
                return time;
            }
            if (C < this.CountC)
            {
                time = this.FirstDateIm(C + 1, 1, BeginYear + 1).AddDays(-1.0);
            }
            return time;
        }
        public DateTime FirstDateTO(int C, int I, int BeginYear)
        {
            return this.GetDateTO(C, I, BeginYear, true);
        }
        /// <summary>
        /// Counterpart of FirstDateTO for the latest such part; see GetDateTO for how the end
        /// offset differs.
        /// </summary>
        public DateTime LastDateTO(int C, int I, int BeginYear)
        {
            return this.GetDateTO(C, I, BeginYear, false);
        }
        /// <summary>
        /// Finds the lowest week (first) or highest week (last) with КодВидаДеятельности 1, then
        /// the lowest or highest part in that week. A week of 0 means no such cells and returns
        /// DateTime.MinValue as a sentinel, which callers must check. Part count and first week
        /// come from any row of that week, whatever its activity.
        /// </summary>
        private DateTime GetDateTO(int C, int I, int BeginYear, bool first)
        {
            int week = 0;
            int part = 0;
            if (first)
            {
                object minWeek = this.plds.ПланыГрафикиЯчейки.Compute("Min(НомерНедели)", string.Concat(new object[] { "Курс=", C, " and Семестр=", I, " and КодВидаДеятельности=", 1 }));
                if (minWeek != DBNull.Value)
                {
                    week = Convert.ToInt32(minWeek);
                }
            }
            else
            {
                object maxWeek = this.plds.ПланыГрафикиЯчейки.Compute("Max(НомерНедели)", string.Concat(new object[] { "Курс=", C, " and Семестр=", I, " and КодВидаДеятельности=", 1 }));
                if (maxWeek != DBNull.Value)
                {
                    week = Convert.ToInt32(maxWeek);
                }
            }
            if (week == 0)
            {
                return DateTime.MinValue;
            }
            if (first)
            {
                object minPart = this.plds.ПланыГрафикиЯчейки.Compute("Min(НомерЧастиНедели)", string.Concat(new object[] { "Курс=", C, " and Семестр=", I, " and НомерНедели=", week, " and КодВидаДеятельности=", 1 }));
                if (minPart != DBNull.Value)
                {
                    part = Convert.ToInt32(minPart);
                }
            }
            else
            {
                object maxPart = this.plds.ПланыГрафикиЯчейки.Compute("Max(НомерЧастиНедели)", string.Concat(new object[] { "Курс=", C, " and Семестр=", I, " and НомерНедели=", week, " and КодВидаДеятельности=", 1 }));
                if (maxPart != DBNull.Value)
                {
                    part = Convert.ToInt32(maxPart);
                }
            }
            // This select has no activity filter, so rows[0] may be a cell of a different activity
            // in the same week; only its part count and first-week fields are used.
            DataRow[] rows = this.plds.ПланыГрафикиЯчейки.Select("Курс=" + C.ToString() + " and Семестр=" + I.ToString() + " and НомерНедели=" + week.ToString());
            int partDays = 0;
            DateTime time = new DateTime(BeginYear, 9, 1);
            if (rows.Length != 0)
            {
                if (Convert.ToInt32(rows[0]["КоличествоЧастейВНеделе"]) > 0)
                {
                    partDays = 6 / Convert.ToInt32(rows[0]["КоличествоЧастейВНеделе"]);
                }
                // Weeks are counted from НомерПервойНедели, so week w lies (first + w - 2) weeks
                // after 1 September. For first, the part is reduced by 1 to reach its start. For
                // last, it is not reduced, which points past the part's last day. Example: first
                // week 1, week 5, part 3 of 3: first gives 28 + 4 = 32 days and last gives 28 + 6
                // = 34 days.
                time = time.AddDays((double)(((((Convert.ToInt32(rows[0]["НомерПервойНедели"]) + week) - 2) * 7) + ((part - (first ? 1 : 0)) * partDays))));
            }
            return time;
        }
        /// <summary>
        /// Instance shortcut that runs the static overload on this plan's schedule cells.
        /// </summary>
        public float GetCountW(int c, int i, int type)
        {
            return GetCountW(this.plds.ПланыГрафикиЯчейки, c, i, type);
        }
        /// <summary>
        /// Counts weeks of one activity type in a course and semester. Each cell adds 6 divided by
        /// its week's part count as whole days, so a full week adds up to 6 and the total divided
        /// by 6 is in weeks. Example: three cells from 2-part weeks add 3 each, 9 / 6 = 1.5. Cells
        /// with a part count of 0 or less add nothing. A null table gives 0.
        /// </summary>
        public static float GetCountW(DataTable dt, int c, int i, int type)
        {
            if (dt == null)
            {
                return 0f;
            }
            DataRow[] rows = dt.Select("Курс=" + c.ToString() + " and Семестр=" + i.ToString() + " and КодВидаДеятельности=" + type.ToString());
            float days = 0f;
            if (rows.Length != 0)
            {
                foreach (DataRow row in rows)
                {
                    if (Convert.ToInt32(row["КоличествоЧастейВНеделе"]) > 0)
                    {
                        // The division is integer division before the result is added to the float
                        // total, so 6 / 4 adds 1, not 1.5.
                        days += 6 / Convert.ToInt32(row["КоличествоЧастейВНеделе"]);
                    }
                }
            }
            return Convert.ToSingle(Math.Round((double)(days / 6f), 2));
        }
        /// <summary>
        /// Builds one symbol per week from the part-1 cells, sorted by week number; GetSymbolsStr
        /// maps the activity code and eduf to the text appended. A null activity counts as 1.
        /// </summary>
        public string GetOldGrafString(int c, int i, int eduf, bool max_cnt_el)
        {
            string sort = "НомерНедели ASC";
            string oldGrafString = "";
            int key = 0;
            int maxCount = 0;
            SortedList<int, int> list = null;
            foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow row in this.plds.ПланыГрафикиЯчейки.Select("Курс=" + c.ToString() + " and Семестр=" + i.ToString() + " and НомерЧастиНедели = 1", sort))
            {
                if (!row.IsКодВидаДеятельностиNull())
                {
                    key = row.КодВидаДеятельности;
                }
                else
                {
                    key = 1;
                }
                // With max_cnt_el set and a week split into more than one part, the week's symbol
                // comes from the most frequent activity among all its parts instead of part 1.
                if ((max_cnt_el && !row.IsКоличествоЧастейВНеделеNull()) && (row.КоличествоЧастейВНеделе > 1))
                {
                    list = new SortedList<int, int>();
                    foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow partRow in this.plds.ПланыГрафикиЯчейки.Select("Курс=" + c.ToString() + " and Семестр=" + i.ToString() + " and НомерНедели = " + row.НомерНедели.ToString(), sort))
                    {
                        if (partRow.IsКодВидаДеятельностиNull())
                        {
                            // This assignment writes 1 into the dataset row itself, so the call
                            // changes plds and leaves those rows marked modified.
                            partRow.КодВидаДеятельности = 1;
                        }
                        if (!list.ContainsKey(partRow.КодВидаДеятельности))
                        {
                            list.Add(partRow.КодВидаДеятельности, 1);
                        }
                        else
                        {
                            list[partRow.КодВидаДеятельности] = list[partRow.КодВидаДеятельности] + 1;
                        }
                    }
                    maxCount = 0;
                    // SortedList enumerates codes in ascending order and the comparison is strict,
                    // so on a tie the lowest code wins. For example, parts {3, 5} give 3, and {1,
                    // 1, 3} give 1.
                    for (int j = 0; j < list.Count; j++)
                    {
                        if (list.Values[j] > maxCount)
                        {
                            maxCount = list.Values[j];
                            key = list.Keys[j];
                        }
                    }
                }
                oldGrafString = oldGrafString + SOLBEFEN.Global.GetSymbolsStr(key, eduf);
            }
            return oldGrafString;
        }
        public string GetOldGrafString(int c, int i, int eduf)
        {
            return this.GetOldGrafString(c, i, eduf, false);
        }
        /// <summary>
        /// Joins the ШифрКомпетенции codes of all competences linked to the given line code,
        /// separated by commas, in the order Select returns the links. Links whose competence is
        /// not found, and competences with an empty code, are skipped; with no links the result is
        /// an empty string.
        /// </summary>
        public string GetCmpt(int code_disc)
        {
            string str = "";
            foreach (DataRow row in this.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки=" + code_disc.ToString()))
            {
                dsSOLBEFEN.ПланыКомпетенцииRow competenceRow = this.plds.ПланыКомпетенции.FindByКод(Convert.ToInt32(row["КодКомпетенции"]));
                if ((competenceRow != null) && (competenceRow.ШифрКомпетенции != ""))
                {
                    str = str + ((str == "") ? "" : ",") + competenceRow.ШифрКомпетенции;
                }
            }
            return str;
        }
        /// <summary>
        /// Student count in ПланыКонтингент for this plan, its active OOP and the course from
        /// LastCourseGIA. Any exception, including no matching row at index 0, yields 0.
        /// </summary>
        public int StudOnLastCDiplom
        {
            get
            {
                if (this.PRow == null)
                {
                    return 0;
                }
                int item = this.LastCourseGIA();
                try
                {
                    return (int)SOLBEFEN.Global.GetValueIsDBNull(this.plds.ПланыКонтингент.Select("КодПлана=" + this.PRow.Код + " AND IsNull(КодООП,0)=" + SOLBEFEN.Global.GetValueIsDBNull(this.PRow.КодАктивногоООП) + " AND Курс=" + item)[0]["ЧислоОбучающихся"]);
                }
                catch
                {
                    return 0;
                }
            }
        }
        /// <summary>
        /// Moves hours rows of ТипОбъекта 6 lines onto the last attestation course and semester.
        /// Only rows whose КодВидаРаботы is in GetSpecWorksId and whose course or semester is null
        /// or different are changed. Nothing changes when either target is 0. Course and semester
        /// are computed once before the loop, so the rows being moved do not change the target
        /// partway through.
        /// </summary>
        public void CorrectionPeriodGIA()
        {
            if (this.PRow != null)
            {
                dsSOLBEFEN.ПланыСтрокиDataTable plans = this.plds.ПланыСтроки;
                string filterExpression = "ТипОбъекта = " + 6;
                DataRow[] rows = plans.Select(filterExpression);
                // The casts match the short Курс and byte Семестр column types that the
                // assignments below write.
                short course = (short)this.LastCourseGIA();
                byte semester = (byte)this.LastSemGIA(true);
                if ((course != 0) && (semester != 0))
                {
                    int[] swIds = this.GetSpecWorksId();
                    // ToList fills the list before ForEach assigns, so the rows are edited after
                    // the query has finished reading them.
                    foreach (DataRow row in rows)
                    {
                        (from r in ((dsSOLBEFEN.ПланыСтрокиRow) row).GetПланыНовыеЧасыRows()
                         where ((r.IsКурсNull() || (r.Курс != course)) || (r.IsСеместрNull() || (r.Семестр != semester))) && ((r.IsКодВидаРаботыNull() == false) && swIds.Contains(r.КодВидаРаботы))
                         select r).ToList<dsSOLBEFEN.ПланыНовыеЧасыRow>().ForEach(delegate (dsSOLBEFEN.ПланыНовыеЧасыRow r) {
                             r.Курс = course;
                             r.Семестр = semester;
                         });
                    }
                }
            }
        }

        /// <summary>
        /// Codes of work-kind reference rows with КодТипРабот 8. Deleted rows are skipped first
        /// because reading fields of a deleted DataRow throws. Without a plan the result is an
        /// empty array, so no hours row matches in CorrectionPeriodGIA.
        /// </summary>
        private int[] GetSpecWorksId()
        {
            if (this.PRow == null)
            {
                return new int[0];
            }
            return plds.СправочникВидыРабот.Where(it => (it.RowState != DataRowState.Deleted) && (it.IsКодТипРаботNull() == false) && (it.КодТипРабот == 8)).Select(it => it.Код).ToArray();
        }

        /// <summary>
        /// Last semester of the last attestation course. It is the larger of the highest semester
        /// among qualifying hours rows of ТипОбъекта 6 lines in that course and the highest
        /// semester of schedule cells with activity 7, 11, 50, 46 or 8 in that course. With
        /// incourse false it becomes an absolute semester, e.g. course 4, 2 semesters per course
        /// and semester 2 give 3*2 + 2 = 8.
        /// </summary>
        public int LastSemGIA(bool incourse = true)
        {
            dsSOLBEFEN.ПланыRow row = this.PRow;
            if (row == null)
            {
                return 0;
            }
            int course = this.LastCourseGIA();
            if (course <= 0)
            {
                return 0;
            }
            int semester = 0;
            foreach (DataRow lineRow in this.plds.ПланыСтроки.Select("ТипОбъекта = " + 6.ToString() + " AND " + this.DefFilterOOPCode("КодООП", 0)))
            {
                dsSOLBEFEN.ПланыНовыеЧасыRow[] hours = (from r in ((dsSOLBEFEN.ПланыСтрокиRow) lineRow).GetПланыНовыеЧасыRows()
                                                      where !r.IsКурсNull() && ((r.Курс == course) && (!r.IsСеместрNull() && ((((r.КодВидаРаботы <= 0x33) || (r.КодВидаРаботы >= 0x64)) && !r.IsКоличествоNull()) && (r.Количество > 0f))))
                                                      select r).ToArray<dsSOLBEFEN.ПланыНовыеЧасыRow>();
                if (hours.Length != 0)
                {
                    semester = Math.Max(semester, hours.Max<dsSOLBEFEN.ПланыНовыеЧасыRow, byte>(r => r.Семестр));
                }
            }
            object maxSemester = this.plds.ПланыГрафикиЯчейки.Compute("MAX(Семестр)", "(КодВидаДеятельности IN (" + 7.ToString() + ", " + 11.ToString() + ", " + 50.ToString() + ", " + 46.ToString() + ", " + 8.ToString() + ")) AND Курс = " + course.ToString());
            if (maxSemester != DBNull.Value)
            {
                semester = Math.Max(semester, Convert.ToInt32(maxSemester));
            }
            if (incourse)
            {
                return semester;
            }
            return (((course - 1) * ((int)SOLBEFEN.Global.GetValueIsDBNull(row["СеместровНаКурсе"]))) + semester);
        }
        /// <summary>
        /// Highest course that holds qualifying hours of ТипОбъекта 6 lines for the current OOP
        /// filter, or schedule cells with activity 7, 11, 50, 46 or 8; the larger of the two wins.
        /// It returns 0 when neither source has data, which LastSemGIA and CorrectionPeriodGIA
        /// treat as nothing to do.
        /// </summary>
        public int LastCourseGIA()
        {
            if (this.PRow == null)
            {
                return 0;
            }
            int course = 0;
            foreach (DataRow lineRow in this.plds.ПланыСтроки.Select("ТипОбъекта = " + 6.ToString() + " AND " + this.DefFilterOOPCode("КодООП", 0)))
            {
                dsSOLBEFEN.ПланыНовыеЧасыRow[] hours = (from r in ((dsSOLBEFEN.ПланыСтрокиRow) lineRow).GetПланыНовыеЧасыRows()
                                                      where !r.IsКурсNull() && ((((r.КодВидаРаботы <= 0x33) || (r.КодВидаРаботы >= 0x64)) && !r.IsКоличествоNull()) && (r.Количество > 0f))
                                                      select r).ToArray<dsSOLBEFEN.ПланыНовыеЧасыRow>();
                if (hours.Length != 0)
                {
                    course = Math.Max(course, hours.Max<dsSOLBEFEN.ПланыНовыеЧасыRow, short>(r => r.Курс));
                }
            }
            object maxCourse = this.plds.ПланыГрафикиЯчейки.Compute("MAX(Курс)", "(КодВидаДеятельности IN (" + 7.ToString() + ", " + 11.ToString() + ", " + 50.ToString() + ", " + 46.ToString() + ", " + 8.ToString() + "))");
            if (maxCourse != DBNull.Value)
            {
                course = Math.Max(course, Convert.ToInt32(maxCourse));
            }
            return course;
        }
        /// <summary>
        /// Returns a display title for attestation type 1, 2 or 3. Types 1 and 2 vary with EduForm.
        /// Any other type, and the final fallbacks inside types 1 and 2, return a general title.
        /// </summary>
        public string GAK_Name(int type)
        {
            switch (type)
            {
                case 1:
                    if (this.EduForm == 1)
                    {
                        return "Диплом";
                    }
                    if (this.EduForm == 3)
                    {
                        return "Магистерская диссертация";
                    }
                    return "Выпускная квалификационная работа";

                case 2:
                    if (this.EduForm == 1)
                    {
                        return "Итоговый междисц. экзамен по специальности";
                    }
                    if ((this.EduForm == 2) || (this.EduForm == 3))
                    {
                        return "Государственный экзамен по направлению";
                    }
                    return "Государственный экзамен";

                case 3:
                    return "Выпускные экзамены";
            }
            return "ГАК";
        }
        /// <summary>
        /// Appends a PreemInfo row that links the current plan and its active OOP to a parent plan.
        /// ParentOOP and ptype are objects so DBNull can be stored. Nothing is added without a
        /// plan.
        /// </summary>
        public void AddPreemInfo(int ParentID, object ParentOOP, object ptype)
        {
            if (this.PRow != null)
            {
                dsSOLBEFEN.PreemInfoRow row = this.plds.PreemInfo.NewPreemInfoRow();
                row.PlanID = this.PRow.Код;
                row.ParentID = ParentID;
                row["PlanOOP"] = this.PRow["КодАктивногоООП"];
                row["ParentOOP"] = ParentOOP;
                row["Type"] = ptype;
                this.plds.PreemInfo.AddPreemInfoRow(row);
            }
        }
        /// <summary>
        /// Keeps at most one ПланыРазбиения row without a department per hours row. A new row with
        /// no department is deleted if another such row exists; the Код comparison stops it from
        /// matching itself. A row with a department instead makes sure a department-less row
        /// exists. IsNull(КодКафедры,0)=0 treats a department of 0 the same as null.
        /// </summary>
        public void AddNewRazbRow(DataRow vRow)
        {
            if (Convert.IsDBNull(vRow["КодКафедры"]))
            {
                if (this.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + vRow["КодПланыНовыеЧасы"].ToString() + " and IsNull(КодКафедры,0)=0 and Код<>" + vRow["Код"].ToString()).Length != 0)
                {
                    vRow.Delete();
                }
            }
            else
            {
                this.AddNullKafRow((int)vRow["КодПланыНовыеЧасы"]);
            }
        }
        /// <summary>
        /// Calls AddDistr with zero values and an empty string only when no department-less split
        /// row exists for the hours row, so repeated calls add at most one.
        /// </summary>
        public void AddNullKafRow(int IDpnh)
        {
            if (this.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + IDpnh.ToString() + " and IsNull(КодКафедры,0)=0").Length == 0)
            {
                this.AddDistr(IDpnh, 0, 0, 0f, 0f, 0f, 0f, 0, 0, false, 0, "");
            }
        }
        /// <summary>
        /// Calls CalculateStudCount with IDProf for every hours row of course c whose КодВидаРаботы
        /// is 4 or 5 and whose Сессия is null or 0.
        /// </summary>
        public void UpdateContKP(int c, int IDProf)
        {
            DataRow[] rows = this.plds.ПланыНовыеЧасы.Select("(КодВидаРаботы=" + 4.ToString() + " or КодВидаРаботы=" + 5.ToString() + ") and Курс=" + c.ToString() + " and IsNull(Сессия,0)=0");
            foreach (DataRow row in rows)
            {
                this.CalculateStudCount((int)row["Код"], IDProf);
            }
        }
    }
}
