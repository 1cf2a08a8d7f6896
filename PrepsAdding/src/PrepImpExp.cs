/*
 * Static helpers for importing teacher data from an Excel workbook into the database and for
 * reading it back. LoadSheet turns one worksheet into a DataTable of text and date cells. The
 * other methods turn cell text into the values the database uses: an employment-condition label,
 * department and post codes, degree and rank codes (created when missing), experience fragments
 * and the current academic year. The lookups build SQL text with values passed through Quote, and
 * LoadAllPreps reads the joined teacher listing through BaseConn.
 */
using System;
using System.ComponentModel.Design;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection.Emit;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using ClosedXML.Excel;

namespace PrepsAdding
{
    class PrepImpExp
    {
        public static DataTable LoadAllPreps()
        {
            // The outer joins keep every teacher, even one with no department, training, degree,
            // rank, post or education row, with those columns left empty. A teacher with several
            // rows in one joined table appears once for each combination. Degree and rank are
            // joined to their lookup tables first, so only a link with a matching name counts.
            // Rows whose ФИО contains "Вакансия" are excluded.
            string loadPrepsString = @"SELECT        dbo.Преподаватели.ФИО, dbo.Преподаватели.Фамилия, dbo.Преподаватели.Имя, dbo.Преподаватели.Отчество, dbo.Преподаватели.ДатаРождения, dbo.Преподаватели.ОбщийСтаж, 
                         dbo.Преподаватели.ПедСтаж,  dbo.НагрузкаПреподОбразование.Квалификация, dbo.НагрузкаПреподОбразование.Специальность, dbo.НагрузкаПреподНаучный.Должность, 
                         dbo.ПреподавателиПовышенияКвалификации.УчебныйГод AS ГодПовышенияКвал,  dbo.ПреподавателиПовышенияКвалификации.Программа, dbo.ПреподавателиПовышенияКвалификации.МестоПрохождения, dbo.ПреподавателиПовышенияКвалификации.ОбъёмЧасов, 
                         dbo.ПреподавателиПовышенияКвалификации.ФормаПрограммы, dbo.ПреподавателиПовышенияКвалификации.НаименованиеОрганизации, dbo.ПреподавателиПовышенияКвалификации.РеквизитыДокумента, 
                         dbo.СправочникУченаяСтепень.УченаяСтепень, dbo.СправочникУченыеЗвания.УченоеЗвание, dbo.ПреподавателиКафедры.КодКафедры, dbo.ПреподавателиКафедры.Совместительство, 
                         dbo.ПреподавателиКафедры.УчебныйГод AS УчебныйГод, dbo.ПреподавателиКафедры.Ставок, dbo.Преподаватели.НаучСтаж
FROM            dbo.НагрузкаПреподНаучный RIGHT OUTER JOIN
                         dbo.ПреподавателиПовышенияКвалификации RIGHT OUTER JOIN
                         dbo.Преподаватели LEFT OUTER JOIN
                         dbo.ПреподавателиКафедры ON dbo.Преподаватели.Код = dbo.ПреподавателиКафедры.КодПреподавателя ON dbo.ПреподавателиПовышенияКвалификации.КодПреподавателя = dbo.Преподаватели.Код LEFT OUTER JOIN
                         dbo.СправочникУченаяСтепень INNER JOIN
                         dbo.НагрузкаПреподУченаяСтепень ON dbo.СправочникУченаяСтепень.Код = dbo.НагрузкаПреподУченаяСтепень.КодСтепени ON dbo.Преподаватели.Код = dbo.НагрузкаПреподУченаяСтепень.КодПреподавателя ON 
                         dbo.НагрузкаПреподНаучный.КодПреподавателя = dbo.Преподаватели.Код LEFT OUTER JOIN
                         dbo.СправочникУченыеЗвания INNER JOIN
                         dbo.НагрузкаПреподУченоеЗвание ON dbo.СправочникУченыеЗвания.Код = dbo.НагрузкаПреподУченоеЗвание.КодЗвания ON 
                         dbo.Преподаватели.Код = dbo.НагрузкаПреподУченоеЗвание.КодПреподавателя LEFT OUTER JOIN
                         dbo.НагрузкаПреподОбразование ON dbo.Преподаватели.Код = dbo.НагрузкаПреподОбразование.КодПреподавателя
WHERE        (dbo.Преподаватели.ФИО NOT LIKE '%Вакансия%')";
            return BaseConn.LoadTable(loadPrepsString);
        }


        /// <summary>
        /// The tests run in a fixed order and the first match wins, so "Основное место работы"
        /// gives "ш - штатный преподаватель". Each pattern may match anywhere in the text, and
        /// lowercase "часовик" also matches inside "почасовик". Text that matches no pattern
        /// returns null.
        /// </summary>
        public static string Condition(string condition)
        {
            string cond = null;
            Regex rgShtat = new Regex(@"[О|о]сновное");
            if (rgShtat.Matches(condition).Count != 0)
            {
                cond = "ш - штатный преподаватель";
            }
            else
            {
                Regex rgInCom = new Regex(@"[В|в]нутреннее");
                if (rgInCom.Matches(condition).Count != 0)
                {
                    cond = "i - внутренний совместитель";
                }
                else
                {
                    Regex rgOutCom = new Regex(@"[В|в]нешнее");
                    if (rgOutCom.Matches(condition).Count != 0)
                    {
                        cond = "e - внешний совместитель";
                    }
                    else
                    {
                        Regex rgContr = new Regex(@"ГПХ|гпх");
                        if (rgContr.Matches(condition).Count != 0)
                        {
                            cond = "g - договор ГПХ";
                        }
                        else
                        {
                            Regex rgTime = new Regex(@"часовик");
                            if (rgTime.Matches(condition).Count != 0)
                            {
                                cond = "h - почасовик";
                            }
                            else
                            {
                                cond = null;
                            }
                        }
                    }
                }
            }

            return cond;
        }

        public static string Department(string department)
        {
            string dep = null;
            // The name must match exactly. Quote doubles any apostrophe so the name stays inside
            // the SQL literal.
            DataTable dtDep = BaseConn.LoadTable("select Код from Кафедры where Название = '" + Quote(department) + "'");
            if (dtDep.Rows.Count != 0)
            {
                // Only the first matching row is used. Its code comes back as trimmed text, and
                // null is returned when no department has that name.
                dep = dtDep.Rows[0]["Код"].ToString().Trim();
            }
            return dep;
        }

        /// <summary>
        /// The post name is trimmed, so it must not be null, and it is matched as a substring. Only
        /// the first returned row is used. With no match the Post holds id -1 and hours 0. Hours
        /// also stay 0 when НормаВремени does not parse as a float in the current culture.
        /// </summary>
        public static Post GetPost(string post)
        {
            int id = -1;
            float hours = 0;
            DataTable dtPost = BaseConn.LoadTable("select Код, НормаВремени from СправочникДолжности where НазваниеДолжности like '%" + Quote(post.Trim()) + "%'");
            if (dtPost.Rows.Count != 0)
            {
                id = Convert.ToInt32(dtPost.Rows[0]["Код"]);
                float.TryParse(dtPost.Rows[0]["НормаВремени"].ToString(), out hours);
            }

           return new Post(id, hours);
        }

        /// <summary>
        /// Uses the same substring lookup as GetPost but returns only the code, or -1 when nothing
        /// matches.
        /// </summary>
        public static int PostId(string post)
        {
            int id = -1;
            DataTable dtPost = BaseConn.LoadTable("select Код from СправочникДолжности where НазваниеДолжности like '%" + Quote(post.Trim()) + "%'");
            if (dtPost.Rows.Count != 0)
            {
                id = Convert.ToInt32(dtPost.Rows[0]["Код"]);
            }

            return id;
        }

        /// <summary>
        /// Finds or creates a degree code. An existing match returns the code from the last row the
        /// query returns. With no match, a new row is inserted with the next code after the current
        /// maximum, and the same search is run again to read that code back.
        /// </summary>
        public static int EdStepId(string step)
        {
            int id = 0;
            string checkTable = @"SELECT        Код FROM            СправочникУченаяСтепень WHERE        УченаяСтепень LIKE '%" + Quote(step) + "%'";
            DataTable dtStep = BaseConn.LoadTable(checkTable);
            if (dtStep.Rows.Count != 0)
            {
                id = Convert.ToInt32(dtStep.Rows[dtStep.Rows.Count - 1]["Код"]);
            }
            else
            {
                SqlConnection conn = new SqlConnection(BaseConn.ConnectionString());
                SqlCommand comm = new SqlCommand { Connection = conn };
                conn.Open();
                string queryString = "insert into СправочникУченаяСтепень(Код, УченаяСтепень) values((select MAX(Код) + 1 from СправочникУченаяСтепень), @step)";
                comm.CommandText = queryString;
                // A null degree is stored as empty text rather than NULL.
                comm.Parameters.AddWithValue("@step", step ?? string.Empty);
                comm.ExecuteNonQuery();
                checkTable = @"SELECT        Код FROM            СправочникУченаяСтепень WHERE        УченаяСтепень LIKE '%" + Quote(step) + "%'";
                dtStep.Clear();
                dtStep = BaseConn.LoadTable(checkTable);
                // The code is read back by searching for the text just inserted, so this search
                // must find the new row.
                id = Convert.ToInt32(dtStep.Rows[0]["Код"]);
            }

            return id;
        }

        /// <summary>
        /// Finds or creates a rank code in the same way as EdStepId, but against
        /// СправочникУченыеЗвания.
        /// </summary>
        public static int EdRankId(string rank)
        {
            int id = 0;
            string checkTable = @"SELECT        Код FROM            СправочникУченыеЗвания WHERE        УченоеЗвание LIKE '%" + Quote(rank) + "%'";
            DataTable dtRank = BaseConn.LoadTable(checkTable);
            if (dtRank.Rows.Count != 0)
            {
                id = Convert.ToInt32(dtRank.Rows[dtRank.Rows.Count - 1]["Код"]);
            }
            else
            {
                SqlConnection conn = new SqlConnection(BaseConn.ConnectionString());
                SqlCommand comm = new SqlCommand { Connection = conn };
                conn.Open();
                string queryString = "insert into СправочникУченыеЗвания(Код, УченоеЗвание) values((select MAX(Код) + 1 from СправочникУченыеЗвания), @rank)";
                comm.CommandText = queryString;
                comm.Parameters.AddWithValue("@rank", rank ?? string.Empty);
                comm.ExecuteNonQuery();
                checkTable = @"SELECT        Код FROM            СправочникУченыеЗвания WHERE        УченоеЗвание LIKE '%" + Quote(rank) + "%'";
                dtRank.Clear();
                dtRank = BaseConn.LoadTable(checkTable);
                id = Convert.ToInt32(dtRank.Rows[0]["Код"]);
            }

            return id;
        }

        /// <summary>
        /// Parses experience text into years and months and returns three SQL fragments built from
        /// the same pair. For "5 лет 3 мес", split becomes "5 лет 3 ", which gives years 5 and
        /// months 3. For "10 лет" the text before the year word gives years 10, and plain "7" gives
        /// years 7. Any part that does not parse stays 0.
        /// </summary>
        public static string[] SetExp(string exp)
        {
            string split = null;
            short years = 0;
            short month = 0;

            // "года" comes before "год" because Split prefers the earlier separator when both
            // match at one position. That way "2 года 1 мес" splits cleanly into "2 " and " 1 ".
            string[] separator = { "Лет", "лет", "года", "Года", "год", "Год" };
            if (exp.IndexOf("мес") != -1)
            {
                split = exp.Substring(0, exp.IndexOf("мес"));
            }
            else 
            if (exp.IndexOf("Мес") != -1)
            {
                split = exp.Substring(0, exp.IndexOf("Мес"));
            }
            else if (separator.Any(y => { return exp.Contains(y); }))
            {
                short.TryParse(exp.Split(separator, StringSplitOptions.None)[0], out years);
            }
            else
            {
                short.TryParse(exp, out years);
            }

            if (!string.IsNullOrEmpty(split))
            {
                string[] mass = split.Split(separator, StringSplitOptions.None);
                // This split needs a year word before the months; "3 мес" alone yields one part,
                // which is then read as the months.
                if (mass.Length > 1)
                {
                    short.TryParse(mass[0].Trim(), out years);
                    short.TryParse(mass[1].Trim(), out month);
                }
                else
                {
                    short.TryParse(mass[0].Trim(), out month);
                }
            }

            string[] exps = new string[3];
            // The results hold quoted values, for example "'5', '3'", then an ОбщийСтаж update
            // fragment, then a ПедСтаж update fragment.
            exps[0] = "'" + years.ToString() + "', '" + month.ToString() + "'";
            exps[1] = " МесяцевРаботы = '" + month.ToString() + "' , ОбщийСтаж = '" + years.ToString() + "' ";
            exps[2] = " ПедСтаж = '" + years.ToString() + "' , ПедСтажМесяцев = '" + month.ToString() + "' ";

            return exps;
        }

        /// <summary>
        /// The academic year starts in September. In months 1 to 8 of year Y this returns
        /// "(Y-1)-Y", and from month 9 on it returns "Y-(Y+1)".
        /// </summary>
        public static string CurrYear()
        {
            string currYear = null;
            if (DateTime.Now.Month < 9)
            {
                currYear = (DateTime.Now.Year - 1).ToString() + "-" + DateTime.Now.Year.ToString();
            }
            else
            {
                currYear = DateTime.Now.Year.ToString() + "-" + (DateTime.Now.Year + 1).ToString();
            }
            return currYear;
        }

        /// <summary>
        /// Лист 1 книги Excel (преподаватели) в таблицу: названия столбцов из первой строки
        /// </summary>
        public static DataTable LoadEDUFromExcel(string path)
        {
            // Each name here must appear in the header row, or LoadSheet throws. Other header
            // columns are loaded as well.
            return LoadSheet(path, 1, new string[] { "Фамилия", "Имя", "Отчество", "ДатаРождения", "Стаж общий", "Стаж научно-педагогический",
                "Условия привлечения", "Должность", "Подразделение", "Ставок", "Вид образования", "Специальность", "Квалификация",
                "Организация", "ОбрДата", "ОбрНомер" });
        }

        /// <summary>
        /// Лист 2 книги Excel (ДПО) в таблицу: названия столбцов из первой строки
        /// </summary>
        public static DataTable LoadDPOFromExcel(string path)
        {
            // These are the columns the training sheet must have. Any extra columns are loaded
            // too.
            return LoadSheet(path, 2, new string[] { "Фамилия", "Имя", "Отчество", "ДатаРождения", "Тема", "Вид образования",
                "Дата выдачи", "Часов", "Номер документа", "Учреждение", "Вид документа" });
        }

        /// <summary>
        /// Every row below the header becomes a row (the second header row too, which the caller
        /// deletes). Dates stay DateTime, everything else is text; a column the import always
        /// reads must be there.
        /// </summary>
        private static DataTable LoadSheet(string path, int sheet, string[] required)
        {
            DataTable dt = new DataTable();
            using (XLWorkbook wb = new XLWorkbook(path))
            {
                // RangeUsed covers only the used cells, so its first row is treated as the header
                // wherever the data starts on the sheet.
                IXLRange range = wb.Worksheet(sheet).RangeUsed();
                foreach (IXLCell cell in range.FirstRow().Cells())
                    dt.Columns.Add(cell.GetString().Trim(), typeof(object));
                foreach (string col in required)
                {
                    // All required columns are checked before any data row is read, so a missing
                    // column stops the load with nothing read.
                    if (dt.Columns.IndexOf(col) == -1)
                        throw new Exception("На листе " + sheet + " файла нет столбца \"" + col + "\"");
                }
                // Skip(1) leaves out the header row, which already supplied the column names.
                foreach (IXLRangeRow row in range.Rows().Skip(1))
                {
                    DataRow dr = dt.NewRow();
                    for (int i = 0; i < dt.Columns.Count; i++)
                    {
                        // Cells are numbered from 1 within the range row, so column i of the table
                        // maps to cell i + 1.
                        XLCellValue value = row.Cell(i + 1).Value;
                        // Only date cells keep their type. Numbers and other values become their
                        // text form, which the callers then parse.
                        dr[i] = value.IsDateTime ? (object)value.GetDateTime() : value.ToString();
                    }
                    dt.Rows.Add(dr);
                }
            }
            return dt;
        }

        /// <summary>
        /// Doubles single quotes so the value can sit inside a SQL string literal, for example a'b
        /// becomes a''b. A null value stays null.
        /// </summary>
        private static string Quote(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }
    }
}
