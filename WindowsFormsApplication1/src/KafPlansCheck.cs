/*
 * Lets a user tick departments and check criteria, runs SQL checks on the workload data for one
 * academic year, and lists the departments that failed each check. The constructor fills the
 * department and criteria grids from ForKafs and sets the year controls. buttonGo_Click then
 * builds the shared Data.year and Data.ToQuery strings, runs each ticked criterion, and adds rows
 * to the errors grid. It also hands detail queries to ForKafs.CheckKafsOp under a label, and the
 * same label is kept in lsParams. buttonShowErrors_Click passes the focused department to
 * KafErrors through Data.checkedKaf, and buttonExpDX_Click builds one report section per label, so
 * both depend on an earlier run of buttonGo_Click.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using Microsoft.Win32;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraReports.UI;


namespace WindowsFormsApplication1
{
    public partial class KafPlansCheck : Form
    {
        /// <summary>
        /// Loads both grids before touching the year controls. The row order of the criteria grid
        /// matters, because buttonGo_Click picks each check by row position 0 to 10.
        /// </summary>
        public KafPlansCheck()
        {            
            InitializeComponent();

            // buttonGo_Click reads the КодКафедры cell of each ticked row, so the source returned
            // by LoadKafs must carry that field under that name.
            gridControlKafs.DataSource = ForKafs.LoadKafs();
            // Rows from LoadOptions are addressed by position in buttonGo_Click, and row 1 also
            // supplies the student limit from its Данные cell. Reordering them changes which SQL
            // each checkbox triggers.
            gridControlOptions.DataSource = ForKafs.LoadOptions();

            // Data.sYearToFix is expected as a start year, a dash and an end year, at least five
            // characters long. For "2019-2020" the label gets "2019-" and the spinner gets 2020.
            if (!string.IsNullOrEmpty(Data.sYearToFix))
            {
                labelYear.Text = Data.sYearToFix.Substring(0, 5);
                // Setting Value away from its designer default of 0 raises ValueChanged. Its
                // handler replaces the label set above with Value minus one plus a dash, which
                // gives the same text when the stored year string is consistent.
                numericUpDownYear.Value = System.Convert.ToInt32(Data.sYearToFix.Substring(5));
            }
            else
            {
                // Fallback when no year is configured. Assigning 2020 on the next line fires
                // ValueChanged, which sets the label to "2019-" again.
                labelYear.Text = "2019-";
                numericUpDownYear.Value = 2020;
            }

            // The connection named in the title is read from Data.server and Data.dataBase once,
            // at construction only.
            this.Text = "Проверка планов кафедр. Подключение: " + Data.server + " " + Data.dataBase;
        }

        /// <summary>
        /// Holds the labels of the checks that reported something in the last run, in run order.
        /// buttonExpDX_Click uses each one as a [Параметр] filter, so every entry must equal the
        /// label passed to ForKafs.CheckKafsOp for that check.
        /// </summary>
        public List<string> lsParams = new List<string>();

        /// <summary>
        /// Any exception from SQL or from a conversion ends the run at that point and is shown by
        /// the catch below. Rows added to dtKafs before the failure stay visible.
        /// </summary>
        private void buttonGo_Click(object sender, EventArgs e)
        {
            try
            {
                // Reset so that the export reflects only this run.
                lsParams.Clear();

                // Drops the previous run's table from the grid and empties ForKafs.dtTestedKafs,
                // so neither the grid nor the export mixes in results from an earlier run.
                gridControlErrors.DataSource = null;                
                ForKafs.dtTestedKafs.Clear();

                // dtKafs is local to this run. Each check that finds something adds a header row
                // that carries only Статус, then one row per failing department. Both columns use
                // the default string type, so department codes are stored as text.
                DataTable dtKafs = new DataTable();
                DataColumn dcKafCode = new DataColumn("КодКафедры");
                DataColumn dcStatus = new DataColumn("Статус");

                dtKafs.Columns.Add(dcKafCode);
                dtKafs.Columns.Add(dcStatus);

                // Bound before any check runs, so a failure midway still leaves the partial
                // results attached to the grid.
                gridControlErrors.DataSource = dtKafs;

                // Every query below embeds this shared year string. For example, the label "2019-"
                // plus the spinner value 2020 gives "2019-2020".
                Data.year = labelYear.Text + numericUpDownYear.Value.ToString();

                // In checkbox selection mode, GetSelectedRows returns the row handles of the
                // ticked departments. The codes are read back through those handles.
                int[] selRows = gridViewKafs.GetSelectedRows();
                String sRws;

                int[] selectedKafs = new int[selRows.Length];
                for (int i = 0; i < selRows.Length; i++)
                {
                    // Each code is converted to int, so a non-numeric КодКафедры throws and aborts
                    // the run.
                    selectedKafs[i] = Convert.ToInt32(gridViewKafs.GetRowCellValue(selRows[i], "КодКафедры"));
                }

                // With no department ticked, selectedKafs is empty and this index throws
                // IndexOutOfRangeException, which the catch reports. For codes 12 and 15 the loop
                // below builds "(КодКафедры = '12' OR КодКафедры = '15')".
                sRws = "(КодКафедры = '" + selectedKafs[0].ToString() + "'";

                for (int i = 1; i < selectedKafs.Length; i++)
                {
                    sRws = sRws + " OR КодКафедры = '" + selectedKafs[i].ToString() + "'";
                }

                sRws += ")";

                // Data.ToQuery is spliced as-is into every department-filtered query. Where a join
                // makes КодКафедры ambiguous, the text is requalified with Replace.
                Data.ToQuery = sRws;

                #region Проверяем ассистенты с лекционными группами

                //если отмечено
                if (gridViewOptions.IsRowSelected(0))
                {
                    // Finds departments with load rows whose ВидЗанятий is 'Лек' and whose
                    // КодДолжности is a ПреподавателиКафедры Код for the year. That Код must
                    // belong to the position with the highest Код named 'Ассистент' in
                    // СправочникДолжности. The second IN keeps only departments that have such a
                    // position in any year.
                    string query = @"SELECT DISTINCT КодКафедры
                                    FROM dbo.Нагрузка
                                    WHERE (ВидЗанятий LIKE 'Лек') 
                                        AND (КодДолжности IN
                                            (SELECT DISTINCT Код
                                            FROM            dbo.ПреподавателиКафедры
                                            WHERE        (КодДолжности =
                                                                    (SELECT        MAX(Код) AS Код
                                                                    FROM            dbo.СправочникДолжности
                                                                    WHERE        (НазваниеДолжности = 'Ассистент')) AND УчебныйГод = '" + Data.year + @"'))) 
                                        AND (КодКафедры IN
                                                                    (SELECT DISTINCT КодКафедры
                                                                        FROM            dbo.ПреподавателиКафедры AS ПреподавателиКафедры_1
                                                                        WHERE        (КодДолжности =
                                                                                                    (SELECT        MAX(Код) AS Код
                                                                                                        FROM            dbo.СправочникДолжности AS СправочникДолжности_1
                                                                                                        WHERE        (НазваниеДолжности = 'Ассистент')))))
                                         AND " + Data.ToQuery + @"
                                         AND (УчебныйГод = '" + Data.year + @"')
                                    ORDER BY КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(query).Length != 0)
                    {
                        // Codes of the failing departments in КодКафедры order. One error row per
                        // code is added below.
                        int[] kafsId = ForKafs.OpGetDistinct(query);

                        // Uses the same conditions as the department query but returns the
                        // individual load rows, joined to Преподаватели for ФИО and sorted by
                        // teacher, as the detail for this check.
                        query = @"SELECT        TOP (100) PERCENT КодПреподавателя, Пр.ФИО, КодДолжности, УчебныйГод, Дисциплина, Группа, НомерСтроки, КодКафедры
                                FROM dbo.Нагрузка join Преподаватели as Пр on КодПреподавателя = Пр.Код
                                WHERE(ВидЗанятий LIKE 'Лек') 
                                        AND (КодДолжности IN
                                            (SELECT DISTINCT Код
                                            FROM            dbo.ПреподавателиКафедры
                                            WHERE(КодДолжности =
                                                                    (SELECT        MAX(Код) AS Код
                                                                    FROM            dbo.СправочникДолжности
                                                                    WHERE        (НазваниеДолжности = 'Ассистент')) AND УчебныйГод = '" + Data.year + @"'))) 
                                        AND (КодКафедры IN
                                                                    (SELECT DISTINCT КодКафедры
                                                                        FROM            dbo.ПреподавателиКафедры AS ПреподавателиКафедры_1
                                                                        WHERE(КодДолжности =
                                                                                                    (SELECT        MAX(Код) AS Код
                                                                                                        FROM            dbo.СправочникДолжности AS СправочникДолжности_1
                                                                                                        WHERE(НазваниеДолжности = 'Ассистент')))))
                                         AND " + Data.ToQuery + @"
                                         AND (УчебныйГод = '" + Data.year + @"')
                                ORDER BY КодПреподавателя";

                        // The label passed here is the key the export later matches against
                        // [Параметр], and it is repeated in lsParams below. It differs from the
                        // short header text written to Статус.
                        ForKafs.CheckKafsOp(query, "Преподаватели-ассистенты (наличие лекционных занятий)");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        // Header row: only Статус is set, so КодКафедры stays empty.
                        // buttonShowErrors_Click maps a click on such a row to Data.checkedKaf =
                        // -1.
                        newCheckRow["Статус"] = "Ассистенты(Лек)";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            // The IfErrors format rule on gridViewErrors compares [Статус] with
                            // this exact text to paint the cell red with white text. Changing the
                            // text here drops the highlight.
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        // The label is added only when departments failed, so a clean check gets
                        // no section in the export.
                        lsParams.Add("Преподаватели-ассистенты (наличие лекционных занятий)");

                    }
                }

                #endregion

                #region Проверяем руководство ВКР. Количество студентов

                //если отмечено
                if (gridViewOptions.IsRowSelected(1))
                {

                    // The limit comes from the Данные cell of options row 1 and is also published
                    // as Data.studCount. A non-numeric value there throws and ends the run.
                    int studCount =  Convert.ToInt32(gridViewOptions.GetRowCellValue(1, "Данные"));     
                    Data.studCount = studCount;

                    // Groups rows with 'ВКР' in ВидЗанятий and 'Руководство' in Дисциплина by
                    // teacher, position, department and year. A department is flagged when a
                    // group's Студентов total exceeds the limit; with a limit of 8, one teacher's
                    // rows of 5 and 4 students (9 in total) are flagged.
                    string query = @"SELECT DISTINCT КодКафедры
                                        FROM dbo.Нагрузка 
                                        WHERE (ВидЗанятий LIKE '%ВКР%') AND (Дисциплина like '%Руководство%')
                                         AND (УчебныйГод = '" + Data.year + @"') AND " + Data.ToQuery + @"                                         
                                        GROUP BY КодПреподавателя, КодДолжности, КодКафедры, УчебныйГод
                                        HAVING(SUM(Студентов) > " + studCount.ToString() + @") ORDER BY КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(query).Length != 0)
                    {
                        int[] kafsId = ForKafs.OpGetDistinct(query);

                        // The detail returns one row per teacher, position, department and year
                        // over the limit, joined for ФИО. It does not return the student sum
                        // itself.
                        query = @"SELECT        КодПреподавателя, Пр.ФИО, КодДолжности, КодКафедры, УчебныйГод
                                    FROM dbo.Нагрузка join Преподаватели as Пр on КодПреподавателя = Пр.Код
                                    WHERE (ВидЗанятий LIKE '%ВКР%') AND (Дисциплина like '%Руководство%')
                                         AND (УчебныйГод = '" + Data.year + @"') AND " + Data.ToQuery + @"                                         
                                        GROUP BY КодПреподавателя, Пр.ФИО, КодДолжности, КодКафедры, УчебныйГод
                                        HAVING(SUM(Студентов) > " + studCount.ToString() + @") ORDER BY КодКафедры";

                        // The label embeds the limit, so the lsParams entry below must be built
                        // from the same studCount to match in the export.
                        ForKafs.CheckKafsOp(query, "Руководство ВКР. Студентов более, чем " + studCount.ToString());

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "ВКР";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Руководство ВКР. Студентов более, чем " + studCount.ToString());

                    }
                }

                #endregion

                #region Проверяем ассистенты экзамен

                //если отмечено
                if (gridViewOptions.IsRowSelected(2))
                {
                    // Same shape as the lecture check, but it matches any ВидЗанятий containing
                    // 'ЭК' or 'Атт' anywhere in the text, rather than an exact value.
                    string query = @"SELECT DISTINCT КодКафедры
                                    FROM dbo.Нагрузка
                                    WHERE ((ВидЗанятий LIKE '%ЭК%') OR (ВидЗанятий LIKE '%Атт%')) 
                                        AND (КодДолжности IN
                                            (SELECT DISTINCT Код
                                            FROM            dbo.ПреподавателиКафедры
                                            WHERE        (КодДолжности =
                                                                    (SELECT        MAX(Код) AS Код
                                                                    FROM            dbo.СправочникДолжности
                                                                    WHERE        (НазваниеДолжности = 'Ассистент')) AND УчебныйГод = '" + Data.year + @"'))) 
                                        AND (КодКафедры IN
                                                                    (SELECT DISTINCT КодКафедры
                                                                        FROM            dbo.ПреподавателиКафедры AS ПреподавателиКафедры_1
                                                                        WHERE        (КодДолжности =
                                                                                                    (SELECT        MAX(Код) AS Код
                                                                                                        FROM            dbo.СправочникДолжности AS СправочникДолжности_1
                                                                                                        WHERE        (НазваниеДолжности = 'Ассистент')))))
                                         AND " + Data.ToQuery + @"
                                         AND (УчебныйГод = '" + Data.year + @"')
                                    ORDER BY КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(query).Length != 0)
                    {
                        int[] kafsId = ForKafs.OpGetDistinct(query);

                        // The detail rows for the exam check use the same position and department
                        // conditions and are sorted by teacher.
                        query = @"SELECT        TOP (100) PERCENT КодПреподавателя, Пр.ФИО, КодДолжности, УчебныйГод, Дисциплина, Группа, НомерСтроки, КодКафедры
                                FROM dbo.Нагрузка join Преподаватели as Пр on КодПреподавателя = Пр.Код
                                WHERE((ВидЗанятий LIKE '%ЭК%') OR (ВидЗанятий LIKE '%Атт%')) 
                                        AND (КодДолжности IN
                                            (SELECT DISTINCT Код
                                            FROM            dbo.ПреподавателиКафедры
                                            WHERE(КодДолжности =
                                                                    (SELECT        MAX(Код) AS Код
                                                                    FROM            dbo.СправочникДолжности
                                                                    WHERE        (НазваниеДолжности = 'Ассистент')) AND УчебныйГод = '" + Data.year + @"'))) 
                                        AND (КодКафедры IN
                                                                    (SELECT DISTINCT КодКафедры
                                                                        FROM            dbo.ПреподавателиКафедры AS ПреподавателиКафедры_1
                                                                        WHERE(КодДолжности =
                                                                                                    (SELECT        MAX(Код) AS Код
                                                                                                        FROM            dbo.СправочникДолжности AS СправочникДолжности_1
                                                                                                        WHERE(НазваниеДолжности = 'Ассистент')))))
                                         AND " + Data.ToQuery + @"
                                         AND (УчебныйГод = '" + Data.year + @"')
                                ORDER BY КодПреподавателя";

                        // This label, with its own spacing, is the export key. The lsParams entry
                        // below repeats it character for character.
                        ForKafs.CheckKafsOp(query, "Преподаватели - ассистенты(проведение экзамена)");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        // Header row with an empty КодКафедры, as in the other checks.
                        newCheckRow["Статус"] = "Ассистенты(Экз)";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Преподаватели - ассистенты(проведение экзамена)");
                    }
                }

                #endregion

                #region Проверка первой группы в потоке

                //если отмечено
                if (gridViewOptions.IsRowSelected(3))
                {
                    // Flags departments with a row that has a group, a stream number, Студентов
                    // above 0 and a non-zero НагрузкаАуд plus НагрузкаДр, where no row with
                    // ИндикаторПотока = 1 exists for that НомерПотока in the same year. The inner
                    // lookup is not restricted to the row's own department.
                    string query = @"SELECT DISTINCT КодКафедры
                                    FROM dbo.Нагрузка AS Н 
                                    WHERE(Группа IS NOT NULL) AND (НомерПотока IS NOT NULL) 
                                        AND (УчебныйГод = '" + Data.year + @"') AND " + Data.ToQuery + @" 
                                        AND Студентов > 0 AND ISNULL(НагрузкаАуд, 0) + ISNULL(НагрузкаДр, 0) <> 0
                                        AND (NOT EXISTS
                                                            (SELECT        НомерПотока
                                                            FROM            dbo.Нагрузка
                                                            WHERE (НомерПотока = Н.НомерПотока) /*AND(КодКафедры = Н.КодКафедры)*/ AND(ИндикаторПотока = 1) AND (УчебныйГод = Н.УчебныйГод)))
                                    ORDER BY КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(query).Length != 0)
                    {
                        int[] kafsId = ForKafs.OpGetDistinct(query);

                        // The detail carries the stream fields and both load columns. It is sorted
                        // by department, stream and indicator, so the rows of one stream sit
                        // together.
                        query = @"SELECT        TOP (100) PERCENT Группа, УчебныйГод, Дисциплина, НомерСтроки, КодКафедры, НомерПотока, ИндикаторПотока, Студентов, НагрузкаАуд, НагрузкаДр
                                FROM dbo.Нагрузка AS Н 
                                WHERE(Группа IS NOT NULL) AND (НомерПотока IS NOT NULL) 
                                        AND (УчебныйГод = '" + Data.year + @"') AND " + Data.ToQuery + @"
                                         AND Студентов > 0 AND ISNULL(НагрузкаАуд, 0) + ISNULL(НагрузкаДр, 0) <> 0
                                        AND (NOT EXISTS
                                                            (SELECT        НомерПотока
                                                            FROM            dbo.Нагрузка
                                                            WHERE (НомерПотока = Н.НомерПотока) /*AND(КодКафедры = Н.КодКафедры)*/ AND(ИндикаторПотока = 1) AND (УчебныйГод = Н.УчебныйГод)))
                                ORDER BY КодКафедры, НомерПотока, ИндикаторПотока";

                        // Label used as the export key and repeated in lsParams below.
                        ForKafs.CheckKafsOp(query, "Без первой группы в потоке");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Без первой группы в потоке";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Без первой группы в потоке");

                    }
                }

                #endregion

                #region Проверка первой группы в потоке без распределённой нагрузки

                //если отмечено
                if (gridViewOptions.IsRowSelected(4))
                {
                    // Flags rows with ИндикаторПотока = 1 that have students but a combined load
                    // of zero (nulls count as 0), when a row with a higher indicator exists for
                    // the same discipline, department, stream and year with students. For example,
                    // indicator 1 with 0 hours and indicator 2 with 25 students is flagged.
                    string query = @"SELECT DISTINCT КодКафедры
                                    FROM dbo.Нагрузка AS Н 
                                        WHERE (Группа IS NOT NULL) AND (НомерПотока IS NOT NULL) 
                                            AND (ИндикаторПотока = 1) AND (Студентов <> 0)
                                            AND (ISNULL(НагрузкаАуд, 0) + ISNULL(НагрузкаДр, 0) = 0)
                                            AND (УчебныйГод = '" + Data.year + @"') AND " + Data.ToQuery + @"
                                            AND EXISTS
                                                        (SELECT НомерПотока
                                                        FROM dbo.Нагрузка
                                                        WHERE        (Дисциплина = Н.Дисциплина) AND 
                                                                        (КодКафедры = Н.КодКафедры) AND 
                                                                        (НомерПотока = Н.НомерПотока) AND 
                                                                        (ИндикаторПотока > Н.ИндикаторПотока) AND 
                                                                        (Студентов <> 0) AND (УчебныйГод = Н.УчебныйГод))
                                    ORDER BY КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(query).Length != 0)
                    {
                        int[] kafsId = ForKafs.OpGetDistinct(query);

                        // The detail has the same conditions and sort order as the previous stream
                        // check, so both reports lay out the same way.
                        query = @"SELECT TOP(100) PERCENT Группа, УчебныйГод, Дисциплина, НомерСтроки, КодКафедры, НомерПотока, ИндикаторПотока, Студентов, НагрузкаАуд, НагрузкаДр
                                FROM dbo.Нагрузка AS Н 
                                WHERE (Группа IS NOT NULL) AND (НомерПотока IS NOT NULL) 
                                    AND (ИндикаторПотока = 1) AND (Студентов <> 0)
                                    AND (ISNULL(НагрузкаАуд, 0) + ISNULL(НагрузкаДр, 0) = 0)
                                    AND (УчебныйГод = '" + Data.year + @"') AND " + Data.ToQuery + @"
                                    AND EXISTS
                                                (SELECT НомерПотока
                                                FROM dbo.Нагрузка
                                                WHERE        (Дисциплина = Н.Дисциплина) AND 
                                                                (КодКафедры = Н.КодКафедры) AND 
                                                                (НомерПотока = Н.НомерПотока) AND 
                                                                (ИндикаторПотока > Н.ИндикаторПотока) AND 
                                                                (Студентов <> 0) AND (УчебныйГод = Н.УчебныйГод))                                
                                    ORDER BY КодКафедры, НомерПотока, ИндикаторПотока";

                        // Label used as the export key. The header below uses the same text.
                        ForKafs.CheckKafsOp(query, "Первая группа в потоке без распределённой нагрузки");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Первая группа в потоке без распределённой нагрузки";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Первая группа в потоке без распределённой нагрузки");

                    }
                }

                #endregion

                #region Проверка один преподаватель на несколько подгрупп

                //если отмечено
                if (gridViewOptions.IsRowSelected(5))
                {
                    // Pairs rows Н1 and Н2 of type Лаб, Пр or Сем, where Н1's Дисциплина contains
                    // 'п/г' and not 'КСР' or 'конт'. After the five characters from 'п/г' onward
                    // are removed, the pair must match on the rest, plus teacher, group, course,
                    // semester, session, type and year, with different Код. "Физика п/г 1" and
                    // "Физика п/г 2" both reduce to "Физика ", so with the same teacher they are
                    // flagged.
                    string query = @"SELECT DISTINCT КодКафедры FROM Нагрузка AS Н1
                                    WHERE (УчебныйГод = '" + Data.year + @"') AND (Дисциплина LIKE '%п/г%') 
                                    AND ((ВидЗанятий = 'Лаб') 
                                    OR (ВидЗанятий = 'Пр') 
                                    OR (ВидЗанятий = 'Сем')) 
                                    AND (Дисциплина NOT LIKE '%КСР%') AND (Дисциплина NOT LIKE '%конт%')
                                    AND " + Data.ToQuery + @"
                                    AND EXISTS
                                        (SELECT Дисциплина, Преподаватель, Группа, Курс, Семестр
                                            FROM dbo.Нагрузка AS Н2
                                            WHERE ( REPLACE(Н1.Дисциплина, SUBSTRING(Н1.Дисциплина, CHARINDEX('п/г', Н1.Дисциплина), 5), '') = 
                                            REPLACE(Н2.Дисциплина, SUBSTRING(Н2.Дисциплина, CHARINDEX('п/г', Н2.Дисциплина), 5), '') ) 
                                            AND (Н1.Преподаватель = Н2.Преподаватель) AND (Н1.Группа = Н2.Группа) AND 
                                            (Н1.Курс = Н2.Курс) AND (Н1.Семестр = Н2.Семестр)
                                            AND (Н1.Сессия = Н2.Сессия) AND (Н1.Код <> Н2.Код) AND Н1.ВидЗанятий = Н2.ВидЗанятий
                                            AND Н1.УчебныйГод = Н2.УчебныйГод ) 
                                     ORDER BY КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(query).Length != 0)
                    {
                        int[] kafsId = ForKafs.OpGetDistinct(query);

                        // The detail adds Факультет, УчебныйПлан and teacher ФИО. It is ordered by
                        // group, session and discipline, so the matching subgroup rows appear
                        // together.
                        query = @"SELECT TOP (100) PERCENT КодКафедры, УчебныйГод, Факультет, УчебныйПлан, Дисциплина, КодПреподавателя, Пр.ФИО, Группа, Курс, Семестр, ВидЗанятий, Сессия 
                                    FROM Нагрузка AS Н1 join Преподаватели as Пр on КодПреподавателя = Пр.Код
                                    WHERE (УчебныйГод = '" + Data.year + @"') AND 
                                        (Дисциплина LIKE '%п/г%') AND ((ВидЗанятий = 'Лаб') OR 
                                        (ВидЗанятий = 'Пр') OR 
                                        (ВидЗанятий = 'Сем')) AND (Дисциплина NOT LIKE '%КСР%') AND 
                                        (Дисциплина NOT LIKE '%конт%')
                                        AND " + Data.ToQuery + @"
                                        AND EXISTS
                                        (SELECT Дисциплина, Преподаватель, Группа, Курс, Семестр
                                        FROM dbo.Нагрузка AS Н2 
                                        WHERE ( REPLACE(Н1.Дисциплина, SUBSTRING(Н1.Дисциплина, CHARINDEX('п/г',Н1.Дисциплина),5),'') = 
                                        REPLACE(Н2.Дисциплина, SUBSTRING(Н2.Дисциплина, CHARINDEX('п/г', Н2.Дисциплина), 5), '') ) 
                                        AND 
                                        (Н1.Преподаватель = Н2.Преподаватель) AND (Н1.Группа = Н2.Группа) AND 
                                        (Н1.Курс = Н2.Курс) AND (Н1.Семестр = Н2.Семестр) AND (Н1.Сессия = Н2.Сессия) AND 
                                        (Н1.Код <> Н2.Код) AND Н1.ВидЗанятий = Н2.ВидЗанятий
                                        AND Н1.УчебныйГод = Н2.УчебныйГод ) 
                                        ORDER BY Группа, Сессия, Дисциплина, Преподаватель, Курс, УчебныйПлан, Семестр";


                        // Label used as the export key and repeated in lsParams below.
                        ForKafs.CheckKafsOp(query, "Один преподаватель на несколько подгрупп");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Один преподаватель на несколько подгрупп";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Один преподаватель на несколько подгрупп");

                    }
                }
                #endregion

                #region Проверка Штатные + совместительства

                //если отмечено
                if (gridViewOptions.IsRowSelected(6))
                {

                    // The three staffing checks under this option read only ПреподавателиКафедры
                    // and Преподаватели for Data.year. None of them uses Data.ToQuery, so they
                    // cover all departments whatever is ticked. This first one lists teachers with
                    // two or more 'ш - штатный преподаватель' rows.
                    ForKafs.CheckKafsOp(
                        @"SELECT        ПК.КодПреподавателя, П.ФИО, ПК.Совместительство, ПК.УчебныйГод, COUNT(*) AS Количество
                            FROM dbo.ПреподавателиКафедры AS ПК INNER JOIN dbo.Преподаватели AS П ON П.Код = ПК.КодПреподавателя
                            WHERE(ПК.Совместительство = 'ш - штатный преподаватель') AND
                                                     (ПК.УчебныйГод = '" + Data.year + @"')
                            GROUP BY ПК.КодПреподавателя, П.ФИО, ПК.Совместительство, ПК.УчебныйГод
                            HAVING(COUNT(*) >= 2)", "Штатных совместительств >= 2");

                    // Data.bIfEmpty is read right after the call to decide whether to add rows.
                    // These rows never carry a КодКафедры, so opening errors from them sets
                    // Data.checkedKaf to -1.
                    if (!Data.bIfEmpty)
                    {
                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Штатных совместительств >= 2";
                        dtKafs.Rows.Add(newCheckRow);

                        DataRow newRow = dtKafs.NewRow();
                        newRow["Статус"] = "Обнаружены ошибки";
                        dtKafs.Rows.Add(newRow);
                    }

                    // Unlike the department-based checks, the label is added even when nothing was
                    // found, so the export gets a section for it either way.
                    lsParams.Add("Штатных совместительств >= 2");

                    // Lists teachers who have a 'ш - штатный преподаватель' row and also an 'e -
                    // внешний совместитель' row in the same year.
                    ForKafs.CheckKafsOp(
                        @" SELECT        КодПреподавателя, Пр.ФИО, Совместительство, УчебныйГод
                    FROM dbo.ПреподавателиКафедры AS ПК join Преподаватели as Пр on КодПреподавателя = Пр.Код
                    WHERE(Совместительство = 'ш - штатный преподаватель') AND(УчебныйГод = '" + Data.year + @"') AND EXISTS
                             (SELECT *
                                 FROM            dbo.ПреподавателиКафедры AS ПКаф
                                 WHERE        (Совместительство = 'e - внешний совместитель') AND (КодПреподавателя = ПК.КодПреподавателя) AND (УчебныйГод = '" + Data.year + @"'))", "Штатное + внешнее совместительства");

                    if (!Data.bIfEmpty)
                    {
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Штатное + внешнее совместительства";
                        dtKafs.Rows.Add(newCheckRow);

                        DataRow newRow = dtKafs.NewRow();
                        newRow["Статус"] = "Обнаружены ошибки";
                        dtKafs.Rows.Add(newRow);
                    }

                    lsParams.Add("Штатное + внешнее совместительства");

                    // Lists teachers who have an 'i - внутренний совместитель' row but no 'ш -
                    // штатный преподаватель' row in the same year.
                    ForKafs.CheckKafsOp(
                        @"SELECT        КодПреподавателя, Пр.ФИО, Совместительство, УчебныйГод
                        FROM dbo.ПреподавателиКафедры AS ПК join Преподаватели as Пр on КодПреподавателя = Пр.Код
                        WHERE(Совместительство = 'i - внутренний совместитель') AND (УчебныйГод = '" + Data.year + @"') AND (NOT EXISTS
                                    (SELECT *
                                    FROM            dbo.ПреподавателиКафедры AS ПКаф
                                    WHERE        (Совместительство = 'ш - штатный преподаватель') AND (КодПреподавателя = ПК.КодПреподавателя) AND (УчебныйГод = '" + Data.year + @"')))", "Внутреннее совместительство без штатного");

                    if (!Data.bIfEmpty)
                    {
                        DataRow newCheckRow = dtKafs.NewRow();
                        // This header is shorter than the label. Only the full label in lsParams
                        // is used for the export filter.
                        newCheckRow["Статус"] = "Внутреннее без штатного";
                        dtKafs.Rows.Add(newCheckRow);

                        DataRow newRow = dtKafs.NewRow();
                        newRow["Статус"] = "Обнаружены ошибки";
                        dtKafs.Rows.Add(newRow);
                    }

                    lsParams.Add("Внутреннее совместительство без штатного");

                }

                #endregion


                #region Проверка превышения ставок

                //если отмечено
                if (gridViewOptions.IsRowSelected(7))
                {
                    // Sums Ставок per teacher over all rows for the year and flags totals above
                    // 1.5. For example, rows of 1.0 and 0.75 give 1.75 and are listed. No
                    // department filter applies.
                    ForKafs.CheckKafsOp(
                        @"SELECT        TOP (100) PERCENT КодПреподавателя, Пр.ФИО, УчебныйГод, CAST(SUM(Ставок) AS real) AS Ставок
                                                FROM dbo.ПреподавателиКафедры join Преподаватели as Пр on КодПреподавателя = Пр.Код
                                                WHERE УчебныйГод = '" + Data.year + @"'
                                                GROUP BY КодПреподавателя, Пр.ФИО, УчебныйГод
                                                HAVING SUM(Ставок) > 1.5
                                                ORDER BY КодПреподавателя", "Превышение 1,5 ставок");
                    // As in the staffing checks, Data.bIfEmpty decides whether the header and
                    // error rows are added.
                    if (!Data.bIfEmpty)
                    {
                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Превышение 1,5 ставок";
                        dtKafs.Rows.Add(newCheckRow);

                        DataRow newRow = dtKafs.NewRow();
                        newRow["Статус"] = "Обнаружены ошибки";
                        dtKafs.Rows.Add(newRow);
                    }

                    lsParams.Add("Превышение 1,5 ставок");

                }


                #endregion


                #region Проверка превышения часов

                //если отмечено
                if (gridViewOptions.IsRowSelected(8))
                {
                    //выборка кафедр
                    string queryKaf =
                    @"SELECT        DISTINCT
                                                         ПК.КодКафедры
                                        FROM            dbo.ПреподавателиКафедры AS ПК INNER JOIN
                                                         dbo.Нагрузка AS Н ON ПК.Код = Н.КодДолжности join
                                                     Преподаватели as Пр on ПК.КодПреподавателя = Пр.Код
                                        WHERE Н.УчебныйГод = '" + Data.year + @"' AND Н.УчебныйГод = ПК.УчебныйГод AND Пр.ФИО not like '%Вакансия%' AND " + Data.ToQuery.Replace("КодКафедры", "Н.КодКафедры") + @"
                                        GROUP BY ПК.КодПреподавателя, ПК.КодКафедры, ПК.Совместительство, Н.УчебныйГод,  ПК.Ставок, Н.НормирующийКоэффициент
                                        HAVING(IIF((SELECT        ЗначениеЛагическое
                                            FROM            НагрузкаПараметрыСистемы
                                            WHERE Код = 27) = 0, SUM(ISNULL(Н.НагрузкаАуд, 0) + ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1), SUM(ISNULL(Н.НагрузкаАуд, 0)) +
                                            SUM(ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1) ) > ПК.Ставок * 900 )  
                                            ORDER BY ПК.КодКафедры";

                    //если есть кафедры с ошибками
                    if (ForKafs.OpGetDistinct(queryKaf).Length != 0)
                    {
                        // Department codes from queryKaf. It joins ПреподавателиКафедры to
                        // Нагрузка on ПК.Код = Н.КодДолжности, skips any ФИО containing
                        // 'Вакансия', and applies the same hours test as the detail query.
                        // Data.ToQuery is requalified as Н.КодКафедры because both tables have
                        // that column.
                        int[] kafsId = ForKafs.OpGetDistinct(queryKaf);

                        // Hours are taken per position. When ЗначениеЛагическое in row Код 27 of
                        // НагрузкаПараметрыСистемы is 0, the total is (НагрузкаАуд + НагрузкаДр)
                        // summed times НормирующийКоэффициент; otherwise it is the sum of
                        // НагрузкаАуд plus the sum of НагрузкаДр times the coefficient, and a null
                        // coefficient counts as 1. With 600 and 400 hours at 1.2 that gives 1200
                        // or 1080, and the limit for Ставок 1.25 is 1125, so only the first is
                        // flagged. Grouping by coefficient gives one total per distinct
                        // coefficient.
                        string query = @"SELECT        ПК.КодПреподавателя, Пр.ФИО, ПК.КодКафедры, ПК.Совместительство, Н.УчебныйГод, ПК.Ставок, IIF((SELECT        ЗначениеЛагическое
                                            FROM            НагрузкаПараметрыСистемы
                                            WHERE Код = 27) = 0, SUM(ISNULL(Н.НагрузкаАуд, 0) + ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1), SUM(ISNULL(Н.НагрузкаАуд, 0)) +
                                            SUM(ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1) ) AS ЧасовЧ
                                        FROM            dbo.ПреподавателиКафедры AS ПК INNER JOIN
                                                        dbo.Нагрузка AS Н ON ПК.Код = Н.КодДолжности join
                                                    Преподаватели as Пр on ПК.КодПреподавателя = Пр.Код
                                        WHERE Н.УчебныйГод = '" + Data.year + @"' AND Н.УчебныйГод = ПК.УчебныйГод AND Пр.ФИО not like '%Вакансия%'
                                            AND " + Data.ToQuery.Replace("КодКафедры", "Н.КодКафедры") + @"
                                        GROUP BY ПК.КодПреподавателя, Пр.ФИО, ПК.КодКафедры, ПК.Совместительство, Н.УчебныйГод,  ПК.Ставок, Н.НормирующийКоэффициент
                                        HAVING(IIF((SELECT        ЗначениеЛагическое
                                            FROM            НагрузкаПараметрыСистемы
                                            WHERE Код = 27) = 0, SUM(ISNULL(Н.НагрузкаАуд, 0) + ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1), SUM(ISNULL(Н.НагрузкаАуд, 0)) +
                                            SUM(ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1) ) > ПК.Ставок * 900)
                                    ORDER BY ПК.КодКафедры, Н.УчебныйГод, ЧасовЧ";

                        // Label used as the export key. The detail rows expose the computed total
                        // as ЧасовЧ.
                        ForKafs.CheckKafsOp(query, "Превышение нормы часов");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Превышение нормы часов";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Превышение нормы часов");

                    }
                }

                #endregion

                #region Проверка почасовики превышение 300 часов

                //если отмечено
                if (gridViewOptions.IsRowSelected(9))
                {
                    // Uses the same hours formula for positions with Совместительство 'h -
                    // почасовик', grouped by teacher, department, year and coefficient, and flags
                    // totals above a fixed 300. There is no Data.ToQuery filter, so all
                    // departments are scanned.
                    ForKafs.CheckKafsOp(
                        @"DECLARE @temp int;
                        SET @temp = (SELECT        ЗначениеЛагическое
                                            FROM            НагрузкаПараметрыСистемы
                                            WHERE Код = 27);

                    SELECT        TOP (100) PERCENT ПК.КодПреподавателя, Пр.ФИО, Н.КодКафедры, Н.УчебныйГод, IIF((SELECT        ЗначениеЛагическое
                                            FROM            НагрузкаПараметрыСистемы
                                            WHERE Код = 27) = 0, SUM(ISNULL(Н.НагрузкаАуд, 0) + ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1), SUM(ISNULL(Н.НагрузкаАуд, 0)) +
                                            SUM(ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1) ) AS ЧасовЧ
                                        FROM            dbo.ПреподавателиКафедры AS ПК INNER JOIN
                                                        dbo.Нагрузка AS Н ON ПК.Код = Н.КодДолжности join
                                                    Преподаватели as Пр on ПК.КодПреподавателя = Пр.Код
                                        WHERE (ПК.Совместительство = 'h - почасовик')AND Н.УчебныйГод = '" + Data.year + @"'
                        GROUP BY ПК.КодПреподавателя, Пр.ФИО,  Н.КодКафедры, Н.УчебныйГод, Н.НормирующийКоэффициент
                        HAVING(IIF((SELECT        ЗначениеЛагическое
                                            FROM            НагрузкаПараметрыСистемы
                                            WHERE Код = 27) = 0, SUM(ISNULL(Н.НагрузкаАуд, 0) + ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1), SUM(ISNULL(Н.НагрузкаАуд, 0)) +
                                            SUM(ISNULL(Н.НагрузкаДр, 0)) *isnull(Н.НормирующийКоэффициент,1) ) > 300 )
                        ORDER BY Н.КодКафедры, Н.УчебныйГод, ЧасовЧ", ">300 часов у почасовиков");

                    // The result rows are department-less, so only one generic error row is added
                    // under the header.
                    if (!Data.bIfEmpty)
                    {
                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = ">300 часов у почасовиков";
                        dtKafs.Rows.Add(newCheckRow);

                        DataRow newRow = dtKafs.NewRow();
                        newRow["Статус"] = "Обнаружены ошибки";
                        dtKafs.Rows.Add(newRow);
                    }

                    lsParams.Add(">300 часов у почасовиков");
                }

                #endregion

                #region Проверка групп без аудиторной нагрузки

                //если отмечено
                if (gridViewOptions.IsRowSelected(10))
                {
                    // Collects departments with rows of type Лек, Лаб or Пр that have a group and
                    // a teacher, zero НагрузкаАуд and non-zero НагрузкаДр, with nulls counting as
                    // 0. This query runs once, and its result both gates the check and fills the
                    // error rows.
                    int[] kafsId = ForKafs.OpGetDistinct(@"SELECT        DISTINCT КодКафедры
                        FROM dbo.Нагрузка
                            WHERE(УчебныйГод = '" + Data.year + @"') AND (КодГруппы IS NOT NULL)
                            AND (ISNULL(НагрузкаАуд, 0) = 0) AND (ISNULL(НагрузкаДр, 0) <> 0) AND (КодПреподавателя IS NOT NULL)
                            AND (ВидЗанятий = 'Лек' OR ВидЗанятий = 'Лаб' OR ВидЗанятий = 'Пр') AND  " + Data.ToQuery + @"
                        ORDER BY КодКафедры");



                    //если есть кафедры с ошибками
                    if (kafsId.Length != 0)
                    {
                        // The detail returns every column of the matching Нагрузка rows, ordered
                        // by department.
                        ForKafs.CheckKafsOp(
                        @"SELECT *                        
                            FROM dbo.Нагрузка
                            WHERE (УчебныйГод = '" + Data.year + @"') AND (КодГруппы IS NOT NULL)
                            AND (ISNULL(НагрузкаАуд, 0) = 0) AND (ISNULL(НагрузкаДр, 0) <> 0) AND (КодПреподавателя IS NOT NULL)
                            AND (ВидЗанятий = 'Лек' OR ВидЗанятий = 'Лаб' OR ВидЗанятий = 'Пр') AND  " + Data.ToQuery + @"
                            ORDER BY КодКафедры", "Группы без аудиторной нагрузки");

                        //Разделитель
                        DataRow newCheckRow = dtKafs.NewRow();
                        newCheckRow["Статус"] = "Группы без аудиторной нагрузки";
                        dtKafs.Rows.Add(newCheckRow);

                        for (int i = 0; i < kafsId.Length; i++)
                        {
                            DataRow newRow = dtKafs.NewRow();
                            newRow["КодКафедры"] = kafsId[i];
                            newRow["Статус"] = "Обнаружены ошибки";
                            dtKafs.Rows.Add(newRow);
                        }

                        lsParams.Add("Группы без аудиторной нагрузки");

                    }
                }
                #endregion


                // Takes the selection off the first row so that no row appears picked after the
                // rebuild, then redraws from dtKafs.
                gridViewErrors.UnselectRow(0);
                gridViewErrors.RefreshData();

                // The message only tells whether any criterion was ticked. It does not say whether
                // errors were found, and the steps above have already run either way.
                if (gridViewOptions.GetSelectedRows().Length != 0)
                {
                    MessageBox.Show("Проверка завершена!", "Проверка планов кафедр", MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                }
                else
                {
                    MessageBox.Show("Выберите параметры проверки", "Проверка планов кафедр", MessageBoxButtons.OK,
                        MessageBoxIcon.Information);
                }

            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

        }

        /// <summary>
        /// Opens KafErrors for the focused row of the errors grid. The department is handed over
        /// through the shared Data.checkedKaf, since the form is created with no arguments.
        /// </summary>
        private void buttonShowErrors_Click(object sender, EventArgs e)
        {
            try
            {
                // This only tests that the shared results table exists. After a clean run the
                // table is empty but not null, so the window still opens.
                if (ForKafs.dtTestedKafs != null)
                {
                    // Header rows written by buttonGo_Click leave КодКафедры empty, so their
                    // DBNull value becomes "" and the else branch sets -1. Rows with a code pass
                    // it on as an int.
                    if (gridViewErrors.GetRowCellValue(gridViewErrors.FocusedRowHandle, "КодКафедры").ToString() !=
                        null &&
                        gridViewErrors.GetRowCellValue(gridViewErrors.FocusedRowHandle, "КодКафедры").ToString() != "")
                    {
                        Data.checkedKaf =
                            Convert.ToInt32(gridViewErrors.GetRowCellValue(gridViewErrors.FocusedRowHandle,
                                "КодКафедры"));
                    }
                    else
                    {
                        Data.checkedKaf = -1;
                    }

                    // Shown with Show rather than ShowDialog, so this form stays usable while the
                    // window is open.
                    KafErrors kafErrors = new KafErrors();
                    kafErrors.Show();
                }
                else
                {
                    MessageBox.Show("Ошибок нет или проверка не выполнена", "Ошибки", MessageBoxButtons.OK,
                    MessageBoxIcon.Information);
                }
            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            // Closing the form discards lsParams and the bound dtKafs with it.
            this.Close();
        }


        /// <summary>
        /// Keeps the start-year label one below the spinner, so 2021 gives "2020-". Data.year is
        /// built from both controls, so they must stay in step. The spinner is read-only and
        /// changes only through its arrows.
        /// </summary>
        private void numericUpDownYear_ValueChanged(object sender, EventArgs e)
        {
            labelYear.Text = (numericUpDownYear.Value - 1).ToString() + "-";
        }


        /// <summary>
        /// Opens ПроверкаНагрузки.docx from the Doc folder under the install path stored in the
        /// registry. If the lookup or the open fails, it retries with the application folder.
        /// </summary>
        private void buttonInfo_Click(object sender, EventArgs e)
        {
            try
            {
                Process userManualPr = new Process();
                // The key under the WOW6432Node branch of HKLM is opened with write access. A
                // missing key or value makes this line throw a NullReferenceException, and lacking
                // rights to write to HKLM can also throw; either case goes to the fallback.
                string dir = Registry.LocalMachine.OpenSubKey(@"SOFTWARE\WOW6432Node\DORVONOR Laboratory\Setup\", true).GetValue("InstallPath").ToString();
                // Appends a backslash only when the path does not already end with one, so both
                // forms produce the same document path.
                if (dir.LastIndexOf("\\") != (dir.Length - 1))
                {
                    dir += "\\";
                }
                userManualPr.StartInfo.FileName = dir + @"Doc\ПроверкаНагрузки.docx";
                // NagruzkaCheck.OpenDoc receives the prepared Process. Any exception from it also
                // goes to the fallback below.
                NagruzkaCheck.OpenDoc(userManualPr);
            }
            catch (Exception)
            {
                try
                {
                    // Second attempt, using the same relative document path. Only a failure here
                    // is shown to the user.
                    Process userManualPr = new Process();
                    // The folder of the exe (under Mono the process's main module is mono itself); the
                    // check below adds the separator.
                    string dir = Application.StartupPath;
                    if (dir.LastIndexOf("\\") != (dir.Length - 1))
                    {
                        dir += "\\";
                    }
                    userManualPr.StartInfo.FileName = dir + @"Doc\ПроверкаНагрузки.docx";
                    NagruzkaCheck.OpenDoc(userManualPr);
                    
                }
                catch (Exception exc)
                {
                    MessageBox.Show(exc.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
                
            }

        }

        //DevExpress

        #region DevExpress
        private void buttonExpDX_Click(object sender, EventArgs e)
        {
            try
            {
                // Empty container report. CreateDocument gives it a page collection that the pages
                // of each check are appended to.
                XtraReport rxBlKafCheck = new XtraReport();
                rxBlKafCheck.CreateDocument();

                // Builds one section per label in lsParams, in the order the checks ran. Before
                // any run the list is empty, and the preview shows only the empty container.
                for (int i = 0; i < lsParams.Count; i++)
                {
                    XtraReport rxKafCheck = new XtraReport();
                    // The layout is loaded by a relative file name, so it resolves against the
                    // process's current directory. It is reloaded for every section.
                    rxKafCheck.LoadLayout("XtraReportKafCheck.repx");
                    rxKafCheck.DataSource = ForKafs.dtTestedKafs;
                    // Keeps only the shared result rows whose Параметр equals this check's label.
                    // Trim drops surrounding spaces, but the rest of the text must match exactly.
                    rxKafCheck.FilterString = "[Параметр] = '" + lsParams[i].Trim() + "'";
                    // Makes the filter take effect before the document is generated.
                    rxKafCheck.ApplyFiltering();

                    rxKafCheck.CreateDocument();

                    // Appending each section's pages lets all checks preview and print as one
                    // document.
                    rxBlKafCheck.Pages.AddRange(rxKafCheck.Pages);
                }

                // The print tool is disposed when the modal preview closes.
                using (ReportPrintTool pt = new ReportPrintTool(rxBlKafCheck))
                {
                    pt.ShowPreviewDialog();
                }

            }
            catch (Exception ex)
            {
                // Errors here, such as a missing layout file, end the export with a plain message
                // box.
                MessageBox.Show(ex.Message);
            }
        }
        #endregion

        public GridControl gridControlForPrint;

    }

}
