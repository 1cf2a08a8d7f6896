/*
 * Fills the shared data set plds with fixed reference rows for work kinds, hour types, study
 * forms, entry bases, education levels, programmes and unit types. It also loads a department list
 * from a file of 100-byte records and folds the branch, faculty and department tables into one
 * tree in СтруктурныеЕдиницы. FillDirectoryViewWorks finds parent work types by Код, so
 * СправочникТипаРабот must already hold those rows when it runs. FillKaf reads and may rewrite the
 * fields dnlfile and dngfile, and reports errors through the optional MsgBox callback. The import
 * methods only choose a target table and pass their values on to ImportDataFromMDB, and
 * UseLocalDB_SPO sets the field dbfile.
 */
using System;
using System.Data;
using System.IO;
using System.Text;
using System.Windows.Forms;
using System.Linq;

using System.Data.OleDb;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        #region прочее кэширование

        /// <summary>
        /// Adds the work-kind rows to СправочникВидыРабот, each linked to the work type found by
        /// Код in СправочникТипаРабот. Rows 1000, 1004, 50 and 51 are added with no parent.
        /// FindByКод returns null when a type is missing, so the rows of that group would then also
        /// have no parent.
        /// </summary>
        void FillDirectoryViewWorks()
        {
            // dr is reused: each group reassigns it before its rows, so every row takes the type
            // of the nearest lookup above it.
            dsSOLBEFEN.СправочникТипаРаботRow dr = null;
            //ЗК
            dr = plds.СправочникТипаРабот.FindByКод(7);
            // Type 7 group. Only these twelve rows (codes 1 to 11 and 49) take a prefix from
            // Global.ControlPref; every other row passes an empty string in that position.
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(1, "Экзамен", dr, "Эк", false, false, false, false, false, Global.ControlPref(1), 0, false, Global.DefVZCaption(1));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(2, "Зачет", dr, "За", false, false, false, false, false, Global.ControlPref(2), 0, false, Global.DefVZCaption(2));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(3, "Зачет с оценкой", dr, "ЗаО", false, false, false, false, false, Global.ControlPref(3), 0, false, Global.DefVZCaption(3));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(4, "Курсовой проект", dr, "КП", false, false, false, false, false, Global.ControlPref(4), 0, false, Global.DefVZCaption(4));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(5, "Курсовая работа", dr, "КР", false, false, false, false, false, Global.ControlPref(5), 0, false, Global.DefVZCaption(5));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(6, "Контрольная работа", dr, "К", false, false, false, false, false, Global.ControlPref(6), 0, false, Global.DefVZCaption(6));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(7, "Домашняя контрольная работа", dr, "ДКР", false, false, false, false, false, Global.ControlPref(7), 0, false, Global.DefVZCaption(7));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(8, "Оценка", dr, "Оц", false, false, false, false, false, Global.ControlPref(8), 0, false, Global.DefVZCaption(8));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(9, "Эссе", dr, "Эс", false, false, false, false, false, Global.ControlPref(9), 0, false, Global.DefVZCaption(9));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(10, "Реферат", dr, "Реф", false, false, false, false, false, Global.ControlPref(10), 0, false, Global.DefVZCaption(10));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(11, "Расчетно-графическая работа", dr, "РГР", false, false, false, false, false, Global.ControlPref(11), 0, false, Global.DefVZCaption(11));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(49, "Другие формы контроля", dr, "Др", false, false, false, false, false, Global.ControlPref(49), 0, false, Global.DefVZCaption(49));
            //ЛЗ
            dr = plds.СправочникТипаРабот.FindByКод(1);
            // From here the class-hour kinds pass true in all five flags and in the flag after the
            // 0. The self-study rows 107 and 108 and the control row 106 differ from this pattern.
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(101, "Лекционные занятия", dr, "Лек", true, true, true, true, true, "", 0, true, Global.DefVZCaption(101));
            //ПЗ
            dr = plds.СправочникТипаРабот.FindByКод(2);
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(102, "Лабораторные занятия", dr, "Лаб", true, true, true, true, true, "", 0, true, Global.DefVZCaption(102));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(103, "Практические занятия", dr, "Пр", true, true, true, true, true, "", 0, true, Global.DefVZCaption(103));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(104, "Семинарские занятия", dr, "Сем", true, true, true, true, true, "", 0, true, Global.DefVZCaption(104));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(111, "Тактические (тактико-специальные) занятия, учения", dr, "ТЗ", true, true, true, true, true, "", 0, true, Global.DefVZCaption(111));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(112, "Командно-штабные учения, военные (военно-специальные) игры", dr, "КШУ", true, true, true, true, true, "", 0, true, Global.DefVZCaption(112));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(117, "Методические занятия", dr, "Мет", true, true, true, true, true, "", 0, true, Global.DefVZCaption(117));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(119, "Теоретические (научно-практические) конференции", dr, "Конф", true, true, true, true, true, "", 0, true, Global.DefVZCaption(119));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(142, "Аудиторные часы", dr, "Ауд", true, true, true, true, true, "", 0, true, Global.DefVZCaption(142));
            //ЛабЗ
            dr = plds.СправочникТипаРабот.FindByКод(3);
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(109, "Групповые упражнения", dr, "ГУ", true, true, true, true, true, "", 0, true, Global.DefVZCaption(109));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(110, "Групповые занятия", dr, "ГЗ", true, true, true, true, true, "", 0, true, Global.DefVZCaption(110));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(116, "Клинические практические занятия", dr, "Кл", true, true, true, true, true, "", 0, true, Global.DefVZCaption(116));
            // Called after the type-3 rows are in place. Code 139 is not among the rows added in
            // this method; the same holds for 140 and 141 further down.
            Global.SetDefaultWork(plds, 139);
            //И3
            dr = plds.СправочникТипаРабот.FindByКод(4);
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(105, "Индивидуальные занятия", dr, "ИЗ", true, true, true, true, true, "", 0, true, Global.DefVZCaption(105));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(118, "Ведение истории болезни", dr, "ВИБ", true, true, true, true, true, "", 0, true, Global.DefVZCaption(118));
            //СРС
            dr = plds.СправочникТипаРабот.FindByКод(5);
            // Self-study row: the first three flags are false, unlike the class-hour rows, while
            // the next two stay true. Row 108 below uses the same pattern.
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(107, "Самостоятельная работа", dr, "СР", false, false, false, true, true, "", 0, true, Global.DefVZCaption(107));
            Global.SetDefaultWork(plds, 140);
            //Кнтрл
            dr = plds.СправочникТипаРабот.FindByКод(6);
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(108, "Часы на контроль", dr, "Контроль", false, false, false, true, true, "", 0, true, Global.DefVZCaption(108));
            //контроль в СРС
            dr = plds.СправочникТипаРабот.FindByКод(9);
            // Type 9 rows. Row 106 differs from its neighbours only in the second flag, which is
            // false.
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(106, "Контроль самостоятельной работы", dr, "КСР", true, false, true, true, true, "", 0, true, Global.DefVZCaption(106));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(115, "Самостоятельная работа под руководством преподавателя", dr, "СРП", true, true, true, true, true, "", 0, true, Global.DefVZCaption(115));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(113, "Часы на контрольные работы", dr, "КоР", true, true, true, true, true, "", 0, true, Global.DefVZCaption(113));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(114, "Курсовое проектирование", dr, "КРП", true, true, true, true, true, "", 0, true, Global.DefVZCaption(114));
            Global.SetDefaultWork(plds, 141);
            //Итого часов
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(1000, "Итого часов", null, "Итого", false, false, false, false, false, "", 0, false, Global.DefVZCaption(1000));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(1004, "Часов переаттестовано", null, "Переатт", false, false, false, false, false, "", 0, false, Global.DefVZCaption(1004));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(50, "ЗЕТ", null, "ЗЕТ", false, false, false, false, false, "", 0, false, Global.DefVZCaption(50));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(51, "Недели", null, "Нед", false, false, false, false, false, "", 0, false, Global.DefVZCaption(51));
            //ГИА
            dr = plds.СправочникТипаРабот.FindByКод(8);
            // Type 8 rows have all flags false and no prefix. The short name repeats the full name
            // except for 55 and 59.
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(52, "Руководство", dr, "Руководство", false, false, false, false, false, "", 0, false, Global.DefVZCaption(52));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(53, "Рецензирование", dr, "Рецензирование", false, false, false, false, false, "", 0, false, Global.DefVZCaption(53));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(54, "Внешнее рецензирование", dr, "Внешнее рецензирование", false, false, false, false, false, "", 0, false, Global.DefVZCaption(54));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(55, "Консультации по", dr, "Консультации", false, false, false, false, false, "", 0, false, Global.DefVZCaption(55));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(56, "Председатель", dr, "Председатель", false, false, false, false, false, "", 0, false, Global.DefVZCaption(56));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(57, "Член комиссии", dr, "Член комиссии", false, false, false, false, false, "", 0, false, Global.DefVZCaption(57));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(58, "Секретарь", dr, "Секретарь", false, false, false, false, false, "", 0, false, Global.DefVZCaption(58));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(59, "Обзорные лекции", dr, "Лекции", false, false, false, false, false, "", 0, false, Global.DefVZCaption(59));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(60, "Нормоконтроль", dr, "Нормоконтроль", false, false, false, false, false, "", 0, false, Global.DefVZCaption(60));
            plds.СправочникВидыРабот.AddСправочникВидыРаботRow(61, "Дежурство", dr, "Дежурство", false, false, false, false, false, "", 0, false, Global.DefVZCaption(61));
            // Marks all the added rows Unchanged, so they do not count as pending additions and a
            // later RejectChanges on this table keeps them.
            plds.СправочникВидыРабот.AcceptChanges();
        }

        /// <summary>
        /// Adds the six hour types with codes 1 to 6. This method does not call AcceptChanges, so
        /// these rows keep RowState Added.
        /// </summary>
        void FillDirectoryTypeHours()
        {
            dsSOLBEFEN.СправочникТипаЧасовRow dr = null;
            // Each line builds a row, sets Код and Наименование and appends it; columns that are
            // not set keep their defaults.
            dr = plds.СправочникТипаЧасов.NewСправочникТипаЧасовRow(); dr.Код = 1; dr.Наименование = "Часы в объемных показателях"; plds.СправочникТипаЧасов.AddСправочникТипаЧасовRow(dr);
            dr = plds.СправочникТипаЧасов.NewСправочникТипаЧасовRow(); dr.Код = 2; dr.Наименование = "Часы в интерактивной форме"; plds.СправочникТипаЧасов.AddСправочникТипаЧасовRow(dr);
            dr = plds.СправочникТипаЧасов.NewСправочникТипаЧасовRow(); dr.Код = 3; dr.Наименование = "Часы в неделю"; plds.СправочникТипаЧасов.AddСправочникТипаЧасовRow(dr);
            dr = plds.СправочникТипаЧасов.NewСправочникТипаЧасовRow(); dr.Код = 4; dr.Наименование = "Часы в электронной форме"; plds.СправочникТипаЧасов.AddСправочникТипаЧасовRow(dr);
            dr = plds.СправочникТипаЧасов.NewСправочникТипаЧасовRow(); dr.Код = 5; dr.Наименование = "Часы практической подготовки"; plds.СправочникТипаЧасов.AddСправочникТипаЧасовRow(dr);
            dr = plds.СправочникТипаЧасов.NewСправочникТипаЧасовRow(); dr.Код = 6; dr.Наименование = "Единицы трудоемкости"; plds.СправочникТипаЧасов.AddСправочникТипаЧасовRow(dr);
        }

        public void FillDirectoryPlanType()
        {
            // The level table is filled by Global, not in this class.
            Global.FillDirectoryPlanType(plds.Уровень_образования);
        }

        void FillDirectoryPlanFormO()
        {
            dsSOLBEFEN.ФормаОбученияRow dr = null;
            // Adds the three study forms, each with a one- or two-letter abbreviation, Вывод false
            // and an empty Префикс; AcceptChanges follows.
            dr = plds.ФормаОбучения.NewФормаОбученияRow(); dr.Код = 1; dr.ФормаОбучения = "Очная"; dr.Сокращение = "О"; dr.Вывод = false; dr.Префикс = ""; plds.ФормаОбучения.AddФормаОбученияRow(dr);
            dr = plds.ФормаОбучения.NewФормаОбученияRow(); dr.Код = 2; dr.ФормаОбучения = "Заочная"; dr.Сокращение = "З"; dr.Вывод = false; dr.Префикс = ""; plds.ФормаОбучения.AddФормаОбученияRow(dr);
            dr = plds.ФормаОбучения.NewФормаОбученияRow(); dr.Код = 3; dr.ФормаОбучения = "Очно-заочная"; dr.Сокращение = "ОЗ"; dr.Вывод = false; dr.Префикс = ""; plds.ФормаОбучения.AddФормаОбученияRow(dr);
            plds.ФормаОбучения.AcceptChanges();
        }

        /// <summary>
        /// Adds entry bases grouped by Уровень 1 to 3. Уровень matches Код in УровеньОбразования,
        /// and each Префикс begins with that level's prefix. Example: Код 4 has Уровень 2, whose
        /// level row (СПО) has prefix "s", so its own prefix is "sso". Codes 11, 12 and 13 sit next
        /// to the rows of their level, not in numeric order.
        /// </summary>
        void FillDirectoryBase()
        {
            dsSOLBEFEN.СправочникБазыRow dr = null;
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 1; dr.Наименование = "основное общее образование"; dr.Префикс = "noo"; dr.Уровень = 1; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 2; dr.Наименование = "среднее общее образование"; dr.Префикс = "nso"; dr.Уровень = 1; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 3; dr.Наименование = "основное общее образование"; dr.Префикс = "soo"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 4; dr.Наименование = "среднее общее образование"; dr.Префикс = "sso"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 11; dr.Наименование = "начальное общее образование"; dr.Префикс = "sno"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 5; dr.Наименование = "приём осуществляется в 1 класс"; dr.Префикс = "s1"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 6; dr.Наименование = "СПО"; dr.Префикс = "ss"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 7; dr.Наименование = "ВПО"; dr.Префикс = "sv"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 12; dr.Наименование = "ВО"; dr.Префикс = "svo"; dr.Уровень = 2; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 8; dr.Наименование = ""; dr.Префикс = "vn"; dr.Уровень = 3; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 9; dr.Наименование = "СПО"; dr.Префикс = "vs"; dr.Уровень = 3; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 10; dr.Наименование = "ВПО"; dr.Префикс = "vv"; dr.Уровень = 3; plds.СправочникБазы.AddСправочникБазыRow(dr);
            dr = plds.СправочникБазы.NewСправочникБазыRow(); dr.Код = 13; dr.Наименование = "ВО"; dr.Префикс = "vvo"; dr.Уровень = 3; plds.СправочникБазы.AddСправочникБазыRow(dr);
            plds.СправочникБазы.AcceptChanges();
        }

        /// <summary>
        /// Adds the three levels. Their one-letter prefixes open the Префикс of the base rows added
        /// by FillDirectoryBase.
        /// </summary>
        void FillDirectoryEduLevel()
        {
            dsSOLBEFEN.УровеньОбразованияRow dr = null;
            dr = plds.УровеньОбразования.NewУровеньОбразованияRow(); dr.Код = 1; dr.Уровень = "НПО"; dr.Префикс = "n"; plds.УровеньОбразования.AddУровеньОбразованияRow(dr);
            dr = plds.УровеньОбразования.NewУровеньОбразованияRow(); dr.Код = 2; dr.Уровень = "СПО"; dr.Префикс = "s"; plds.УровеньОбразования.AddУровеньОбразованияRow(dr);
            dr = plds.УровеньОбразования.NewУровеньОбразованияRow(); dr.Код = 3; dr.Уровень = "ВПО"; dr.Префикс = "v"; plds.УровеньОбразования.AddУровеньОбразованияRow(dr);
            plds.УровеньОбразования.AcceptChanges();
        }

        /// <summary>
        /// Adds four programmes: codes 1 and 2 for level 2 and codes 3 and 4 for level 3, all with
        /// an empty prefix.
        /// </summary>
        void FillDirectoryEduProgramm()
        {
            dsSOLBEFEN.ПрограммаПодготовкиRow dr = null;
            dr = plds.ПрограммаПодготовки.NewПрограммаПодготовкиRow(); dr.Код = 1; dr.Наименование = "базовая"; dr.Префикс = ""; dr.Уровень = 2; plds.ПрограммаПодготовки.AddПрограммаПодготовкиRow(dr);
            dr = plds.ПрограммаПодготовки.NewПрограммаПодготовкиRow(); dr.Код = 2; dr.Наименование = "углубленная"; dr.Префикс = ""; dr.Уровень = 2; plds.ПрограммаПодготовки.AddПрограммаПодготовкиRow(dr);
            plds.СправочникБазы.AcceptChanges();
            dr = plds.ПрограммаПодготовки.NewПрограммаПодготовкиRow(); dr.Код = 3; dr.Наименование = "академ."; dr.Префикс = ""; dr.Уровень = 3; plds.ПрограммаПодготовки.AddПрограммаПодготовкиRow(dr);
            dr = plds.ПрограммаПодготовки.NewПрограммаПодготовкиRow(); dr.Код = 4; dr.Наименование = "приклад."; dr.Префикс = ""; dr.Уровень = 3; plds.ПрограммаПодготовки.AddПрограммаПодготовкиRow(dr);
        }

        /// <summary>
        /// Builds the department list from the fixed-record file named by dnlfile, first refreshing
        /// that file from the shared copy at dngfile. With local false the rows go into
        /// plds.Кафедры; with local true they go into a new table outside plds. Every early exit
        /// returns the table as it stands, so the caller always gets a table, possibly holding only
        /// the rows read before an error.
        /// </summary>
        DataTable FillKaf(bool local = false)
        {
            dsSOLBEFEN.КафедрыDataTable dt = null;
            if (!local)
            {
                dt = plds.Кафедры;
            }
            else
            {
                dt = new dsSOLBEFEN.КафедрыDataTable();
            }
            // With no local path set there is nothing to read, and neither field changes.
            if (dnlfile == "")
            {
                return dt;
            }
            // An empty shared path falls back to the local one. This writes the field, so later
            // calls see it too. The copy step below then does nothing, because the times are equal
            // or the file is absent.
            if (dngfile == "")
            {
                dngfile = dnlfile;
            }
            bool newFile = false;
            // MinValue is only a starting value. When the local file is missing, newFile forces
            // the copy instead.
            DateTime dtCreLocFile = DateTime.MinValue;
            if (!File.Exists(dnlfile))
            {
                newFile = true;
            }
            else
            {
                dtCreLocFile = File.GetLastWriteTime(dnlfile);
            }

            if (File.Exists(dngfile))
            {
                DateTime dtCreCommonFile = File.GetLastWriteTime(dngfile);
                // Copies when the shared file was written later than the local one, or when the
                // local one does not exist. The non-short-circuit | evaluates both sides.
                if ((dtCreLocFile < dtCreCommonFile) | newFile)
                {

                    try
                    {
                        // Overwrites the local file. A failed copy, for example of a locked or
                        // unreachable file, is ignored, and any older local file is used.
                        File.Copy(dngfile, dnlfile, true);
                    }
                    catch
                    {

                    }
                }
            }
            // Neither file could be provided, so no departments are read.
            if (!File.Exists(dnlfile))
            {
                return dt;
            }

            FileInfo finf = new FileInfo(dnlfile);
            long filesize = finf.Length;
            // The upper bound of 1,000,000 bytes allows at most 10,000 records of 100 bytes.
            if (filesize > 1000000)
            {
                // Both format errors go through MsgBox?.Invoke, so with no handler attached the
                // method returns without any message.
                MsgBox?.Invoke("Ошибка", "Длина файла '" + filesize + " байт' превышает допустимую!", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                return dt;
            }
            // Each record is exactly 100 bytes with no separator. A 2,550-byte file, for example,
            // fails here because 2,550 % 100 = 50.
            if (filesize % 100 != 0)
            {
                MsgBox?.Invoke("Ошибка", "Файл списка кафедр имеет неверный формат, т.к. длина файла не кратна 100!", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                return dt;
            }
            // Zero passes the modulo check (0 % 100 is 0), so an empty file is caught here and
            // returns before the reader is opened.
            if (filesize == 0)
            {
                return dt;
            }
            // Example: a 2,500-byte file gives 25 records.
            int strsCnt = (int)(filesize / 100);

            System.IO.BinaryReader br = new BinaryReader(finf.OpenRead());
            // Any exception while reading ends the loop with no message. Rows already added stay,
            // and the reader is still closed after the catch.
            try
            {
                byte[] buf = new byte[0];
                // Reads exactly strsCnt records; the length checks above make the file end on a
                // record boundary.
                for (int i = 0; i < strsCnt; i++)
                {
                    buf = br.ReadBytes(100); //строка файла длиной 100 байт.
                    dsSOLBEFEN.КафедрыRow curRow = dt.NewКафедрыRow();
                    // The new Код is one more than the largest Код already in the table, so
                    // appending to plds.Кафедры continues after the existing codes. Example: with
                    // Max(Код) 40 the next records get 41, 42 and so on, since each added row
                    // raises the maximum.
                    curRow.Код = ((int)Global.GetValueIsDBNull(dt.Compute("Max(Код)", ""))) + 1; ;
                    // Decoded as cp1251, the file's ANSI code page (not the system default, which is
                    // UTF-8 on Mono). TrimEnd strips the space padding that fills each record to 100 bytes.
                    curRow.Название = Encoding.GetEncoding(1251).GetString(buf).TrimEnd();
                    // Номер is the 1-based position of the record in the file, independent of Код.
                    curRow.Номер = i + 1;
                    // A name containing this marker sets Удалена; the name itself keeps the
                    // marker.
                    if (curRow.Название.Contains("(реорганизована)"))
                    {
                        curRow.Удалена = true;
                    }
                    // Rows are added one at a time, so a failure in a later record leaves the
                    // earlier rows in the table.
                    dt.AddКафедрыRow(curRow);
                }
            }
            catch
            {

            }
            br.Close();
            return dt;
        }

        public void ReplaceKafOfLocal()
        {
            // Reads the department file into a separate table (local: true), so plds.Кафедры is
            // not touched during the read, and then hands both tables to Global.UseHandbookLocal.
            Global.UseHandbookLocal(plds.Кафедры, FillKaf(local: true));
        }

        /// <summary>
        /// Adds the seven unit types. The converters below write codes 1, 2, 4, 6 and 7 directly
        /// into КодТипаСтрЕд, so these codes must stay in step with them; codes 3 and 5 are not
        /// used in this file.
        /// </summary>
        void FillSUType()
        {
            dsSOLBEFEN.ТипыСтрЕдRow dr = null;
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 1; dr.Наименование = "Головной вуз"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 2; dr.Наименование = "Филиал"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 3; dr.Наименование = "Институт"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 4; dr.Наименование = "Факультет"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 5; dr.Наименование = "Отдел"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 6; dr.Наименование = "Кафедра"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
            dr = plds.ТипыСтрЕд.NewТипыСтрЕдRow(); dr.Код = 7; dr.Наименование = "ЦМК"; plds.ТипыСтрЕд.AddТипыСтрЕдRow(dr);
        }

        /// <summary>
        /// Converts the old branch, faculty and department tables into rows of СтруктурныеЕдиницы,
        /// then restores the old tables. Branches go first so that their faculties and departments
        /// get a parent through recursion. The later top-level passes take the rows that no branch
        /// or faculty claimed and add them with no parent.
        /// </summary>
        void FillSUnits()
        {
            OverloadFil();
            OverloadFak();
            OverloadKaf();
            // Each converter marks its source rows Deleted so that no row is converted twice.
            // RejectChanges undoes those marks for rows that had been accepted, and it also drops
            // any other pending edits in these three tables.
            plds.Филиалы.RejectChanges();
            plds.Факультеты.RejectChanges();
            plds.Кафедры.RejectChanges();
        }

        /// <summary>
        /// With fil_dr null it converts every branch still present. With a parent row it converts
        /// only branches whose КодРодителя equals that parent's СтарыйКод. Each new row then
        /// becomes the parent for nested passes over branches and faculties, giving a depth-first
        /// copy. Example: a branch with old code 1 and a branch with КодРодителя 1 become two rows,
        /// the second with КодРодителя set to the first row's new Код.
        /// </summary>
        void OverloadFil(dsSOLBEFEN.СтруктурныеЕдиницыRow fil_dr = null)
        {
            //перекачка филиалов
            foreach (dsSOLBEFEN.ФилиалыRow rws in plds.Филиалы)
            {
                // Nested calls walk the same table as this loop. Rows converted deeper down are
                // Deleted by then and are skipped here.
                if (rws.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                // In a nested pass, branches with no parent code never match. At the top level
                // every branch is taken, so a child branch listed before its parent is converted
                // there with no parent and later skipped by its parent's pass.
                if ((fil_dr != null) && (rws.IsКодРодителяNull() || (Global.GetValueIsDBNull(fil_dr.СтарыйКод) != rws.КодРодителя)))
                {
                    continue;
                }
                dsSOLBEFEN.СтруктурныеЕдиницыRow newRow = plds.СтруктурныеЕдиницы.NewСтруктурныеЕдиницыRow();
                newRow.Номер = rws.Код_филиала;
                if (!rws.IsNull("Полное_название"))
                {
                    newRow.Наименование = rws.Полное_название;
                }
                if (!rws.IsNull("Краткое_Название"))
                {
                    newRow.Сокращение = rws.Краткое_Название;
                }
                if (fil_dr != null)
                {
                    newRow.КодРодителя = fil_dr.Код;
                }
                // A null or false Головное_учреждение gives type 2; only true gives 1.
                if (rws.IsГоловное_учреждениеNull())
                {
                    newRow.КодТипаСтрЕд = 2;
                }
                else
                {
                    newRow.КодТипаСтрЕд = rws.Головное_учреждение ? 1 : 2;
                }
                newRow.РуководительДолжность = "Директор";
                if (!rws.IsДиректорNull())
                {
                    newRow.РуководительФИО = rws.Директор;
                }
                newRow.Удалена = false;
                newRow.Создано = Convert.ToDateTime("01.01.2000");
                // СтарыйКод keeps the old branch code. The nested passes compare it with
                // КодРодителя of branches and Код_филиала of faculties.
                newRow.СтарыйКод = rws.Код_филиала;
                plds.СтруктурныеЕдиницы.AddСтруктурныеЕдиницыRow(newRow);
                // Marks the source row Deleted before recursing, so the nested passes, which
                // iterate the same table, cannot pick it up again.
                rws.Delete();
                // Converts nested branches first, then the faculties of this branch.
                OverloadFil(newRow);
                OverloadFak(newRow);
            }
        }
        /// <summary>
        /// Uses the same scheme for faculties. At the top level it takes every remaining faculty;
        /// in a nested pass it takes only those whose Код_филиала equals the branch's СтарыйКод.
        /// Optional columns are copied only when they are not null, so otherwise the target keeps
        /// its column defaults. Each faculty then becomes the parent for its departments.
        /// </summary>
        void OverloadFak(dsSOLBEFEN.СтруктурныеЕдиницыRow fil_dr = null)
        {
            //перекачка факультетов
            foreach (dsSOLBEFEN.ФакультетыRow rws in plds.Факультеты)
            {
                if (rws.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                // In a nested pass, faculties with no Код_филиала never match; at the top level
                // they are converted with no parent.
                if ((fil_dr != null) && (rws.IsКод_филиалаNull() || (Global.GetValueIsDBNull(fil_dr.СтарыйКод) != rws.Код_филиала)))
                {
                    continue;
                }
                dsSOLBEFEN.СтруктурныеЕдиницыRow newRow = plds.СтруктурныеЕдиницы.NewСтруктурныеЕдиницыRow();
                if (!rws.IsНомерNull())
                {
                    newRow.Номер = rws.Номер;
                }
                if (!rws.IsФакультетNull())
                {
                    newRow.Наименование = rws.Факультет;
                }
                if (!rws.IsРодПадежNull())
                {
                    newRow.РодПадеж = rws.РодПадеж;
                }
                if (!rws.IsСокращениеNull())
                {
                    newRow.Сокращение = rws.Сокращение;
                }
                if (!rws.IsПсевдонимNull())
                {
                    newRow.Псевдоним = rws.Псевдоним;
                }
                if (!rws.IsШифрNull())
                {
                    newRow.Шифр = rws.Шифр;
                }
                if (!rws.IsОписаниеNull())
                {
                    newRow.Описание = rws.Описание;
                }
                if (fil_dr != null)
                {
                    newRow.КодРодителя = fil_dr.Код;
                }
                // Type 4 is the faculty row added by FillSUType. The position titles are fixed
                // text, while the names come from the source row.
                newRow.КодТипаСтрЕд = 4;
                newRow.РуководительДолжность = "Декан";
                if (!rws.IsДеканNull())
                {
                    newRow.РуководительФИО = rws.Декан;
                }
                newRow.ЗамДолжность = "Заместитель декана";
                if (!rws.IsЗамДеканаNull())
                {
                    newRow.ЗамФИО = rws.ЗамДекана;
                }
                newRow.СекретарьДолжность = "Секретарь";
                if (!rws.IsСекретарьNull())
                {
                    newRow.СекретарьФИО = rws.Секретарь;
                }
                if (!rws.IsТип_ОбученияNull())
                {
                    newRow.Тип_Обучения = rws.Тип_Обучения;
                }
                if (!rws.IsАудиторияNull())
                {
                    newRow.Аудитория = rws.Аудитория;
                }
                if (!rws.IsТелефонNull())
                {
                    newRow.Телефон = rws.Телефон;
                }
                if (!rws.IsВнутрТелефонNull())
                {
                    newRow.ВнутрТелефон = rws.ВнутрТелефон;
                }
                if (!rws.IsURLNull())
                {
                    newRow.URL = rws.URL;
                }
                if (!rws.IsEMailNull())
                {
                    newRow.EMail = rws.EMail;
                }
                // Faculties are always copied as not deleted.
                newRow.Удалена = false;
                if (!rws.IsПКNull())
                {
                    newRow.ПК = rws.ПК;
                }
                if (!rws.IsФайлСтиляNull())
                {
                    newRow.ФайлСтиля = rws.ФайлСтиля;
                }
                newRow.Создано = Convert.ToDateTime("01.01.2000");
                // Stores the old faculty Код, which OverloadKaf matches against Код_Факультета.
                newRow.СтарыйКод = rws.Код;
                plds.СтруктурныеЕдиницы.AddСтруктурныеЕдиницыRow(newRow);
                // Deleting before OverloadKaf follows the same order as for branches.
                rws.Delete();
                OverloadKaf(newRow);
            }
        }
        /// <summary>
        /// Copies departments and ends the conversion, since it does not recurse. At the top level
        /// it takes all remaining departments; in a nested pass it takes only those whose
        /// Код_Факультета equals the faculty's СтарыйКод.
        /// </summary>
        void OverloadKaf(dsSOLBEFEN.СтруктурныеЕдиницыRow fak_dr = null)
        {
            //перекачка кафедр
            foreach (dsSOLBEFEN.КафедрыRow rws in plds.Кафедры)
            {
                if (rws.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                if ((fak_dr != null) && (rws.IsКод_ФакультетаNull() || (Global.GetValueIsDBNull(fak_dr.СтарыйКод) != rws.Код_Факультета)))
                {
                    continue;
                }
                dsSOLBEFEN.СтруктурныеЕдиницыRow newRow = plds.СтруктурныеЕдиницы.NewСтруктурныеЕдиницыRow();
                if (!rws.IsNull("Номер"))
                {
                    newRow.Номер = rws.Номер;
                }
                if (!rws.IsНазваниеNull())
                {
                    newRow.Наименование = rws.Название;
                }
                if (!rws.IsСокращениеNull())
                {
                    newRow.Сокращение = rws.Сокращение;
                }
                if (!rws.IsПрефиксКафедрыNull())
                {
                    newRow.Префикс = rws.ПрефиксКафедры;
                }
                if (fak_dr != null)
                {
                    newRow.КодРодителя = fak_dr.Код;
                }
                // A missing ЦМК flag gives type 6. The value 7 is set only when the flag is true.
                if (rws.IsЦМКNull())
                {
                    newRow.КодТипаСтрЕд = 6;
                }
                else
                {
                    newRow.КодТипаСтрЕд = rws.ЦМК ? 7 : 6;
                }
                newRow.РуководительДолжность = "Заведующий кафедрой";
                if (!rws.IsЗавКафедройNull())
                {
                    newRow.РуководительФИО = rws.ЗавКафедрой;
                }
                if (!rws.IsАудиторияNull())
                {
                    newRow.Аудитория = rws.Аудитория;
                }
                if (!rws.IsТелефонNull())
                {
                    newRow.Телефон = rws.Телефон;
                }
                if (!rws.IsВнутрТелефонNull())
                {
                    newRow.ВнутрТелефон = rws.ВнутрТелефон;
                }
                if (!rws.IsURLNull())
                {
                    newRow.URL = rws.URL;
                }
                if (!rws.IsEMailNull())
                {
                    newRow.EMail = rws.EMail;
                }
                // Unlike branches and faculties, departments carry their own Удалена flag, such as
                // the one FillKaf sets for names marked "(реорганизована)".
                if (!rws.IsУдаленаNull())
                {
                    newRow.Удалена = rws.Удалена;
                }
                newRow.Создано = Convert.ToDateTime("01.01.2000");
                // Departments have no children here, so nothing in this file reads this value
                // back.
                newRow.СтарыйКод = rws.Код;
                plds.СтруктурныеЕдиницы.AddСтруктурныеЕдиницыRow(newRow);
                rws.Delete();
            }
        }

        #endregion

        /// <summary>
        /// Uses plds.ООП unless another ООП table is given. It passes the form, ost, programme and
        /// mil values, with 0 in the position where the other two wrappers pass the oop code.
        /// </summary>
        public void ImportOOPFromMDB(int eduform, float ost, int eduprog, bool mil, dsSOLBEFEN.ООПDataTable oopdt = null, bool sync = false)
        {
            if (oopdt == null)
            {
                oopdt = plds.ООП;
            }
            // All three wrappers share one call; only the table argument and these leading values
            // differ.
            ImportDataFromMDB(eduform, ost, eduprog, mil, oopdt, 0, sync);
        }

        /// <summary>
        /// Defaults to plds.ВидыДеятельности and passes oop in the position after the table, with
        /// the first four arguments zero or false.
        /// </summary>
        public void ImportVDFromMDB(int oop = 0, dsSOLBEFEN.ВидыДеятельностиDataTable vdt = null, bool sync = false)
        {
            if (vdt == null)
            {
                vdt = plds.ВидыДеятельности;
            }
            ImportDataFromMDB(0, 0, 0, false, vdt, oop, sync);
        }

        /// <summary>
        /// Works like ImportVDFromMDB, but targets the competence table, defaulting to
        /// plds.Компетенции.
        /// </summary>
        public void ImportCmptFromMDB(int oop = 0, dsSOLBEFEN.КомпетенцииDataTable cmdt = null, bool sync = false)
        {
            if (cmdt == null)
            {
                cmdt = plds.Компетенции;
            }
            ImportDataFromMDB(0, 0, 0, false, cmdt, oop, sync);
        }


        /// <summary>
        /// A write-only property that sets dbfile. The path is built one directory above
        /// Global.GetMyLocation with a backslash separator: true selects CompetenceSPO.mdb and
        /// false selects CompetenceTbl.mdb.
        /// </summary>
        public bool UseLocalDB_SPO
        {
            set
            {
                if (value)
                {
                    dbfile = Global.GetMyLocation + @"\..\CompetenceSPO.mdb";
                }
                else
                {
                    dbfile = Global.GetMyLocation + @"\..\CompetenceTbl.mdb";
                }
            }
        }
    }
}
