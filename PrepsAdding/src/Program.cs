/*
 * Starts the program from command-line switches, which fill the static Data settings and choose
 * which form runs, and reads staff records from a web page. ConnectAsync loads the page at
 * Data.sURL into the shared docum field with AngleSharp. Each reader below then queries docum for
 * elements with one itemprop and takes the match at the zero-based position count. Any reader that
 * fails shows the error in a message box and returns null instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

using AngleSharp;
using AngleSharp.Dom;

namespace PrepsAdding
{
    static class Program
    {
        /// <summary>
        /// Page set by ConnectAsync; it is null until that load finishes, and every reader
        /// dereferences it, so readers fail into their catch before then.
        /// </summary>
        public static IDocument docum;

        /// <summary>
        /// Главная точка входа для приложения.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);

            try
            {
                // Form selector from -w; it stays 0 when the switch is absent, and then no form
                // runs and the program ends.
                int starth = 0;

                string[] cmdArgs = Environment.GetCommandLineArgs();
                // Default data set; "-o second" changes it to 2, and any other value after -o
                // leaves the current value.
                Data.nDev = 1;

                // Each switch reads the argument after it; scanning starts at index 1 because
                // GetCommandLineArgs puts the program path at index 0.
                for (int i = 1; i < cmdArgs.Length; i++)
                {
                    if (cmdArgs[i] == "-o")
                    {
                        if (cmdArgs[i + 1] == "main")
                            Data.nDev = 1;
                        else if (cmdArgs[i + 1] == "second")
                            Data.nDev = 2;
                    }
                    if (cmdArgs[i] == "-s")
                    {
                        // The server name arrives as Base64-encoded UTF-8; doubled backslashes in
                        // the decoded text are collapsed, so server\\inst becomes server\inst.
                        string sv = Encoding.UTF8.GetString(Convert.FromBase64String(cmdArgs[i + 1]));

                        if (sv.IndexOf(@"\\") != -1)
                            Data.server = sv.Replace(@"\\", @"\");
                        else
                            Data.server = Encoding.UTF8.GetString(Convert.FromBase64String(cmdArgs[i + 1]));
                    }
                    // The database name is also Base64-encoded UTF-8.
                    if (cmdArgs[i] == "-d")
                        Data.dataBase = Encoding.UTF8.GetString(Convert.FromBase64String(cmdArgs[i + 1]));
                    if (cmdArgs[i] == "-k")
                        Data.sYear = cmdArgs[i + 1].Trim();
                    // Form number; if ToInt16 fails, for example on a value above 32767, ToInt32
                    // is tried, and a failure there goes to the outer catch.
                    if (cmdArgs[i] == "-w")
                    {
                        try
                        {
                            starth = Convert.ToInt16(cmdArgs[i + 1]);
                        }
                        catch {
                            starth = Convert.ToInt32(cmdArgs[i + 1]);
                        }
                    }
                    // Any other value after -a leaves nAuth unchanged, which is 0 by default and
                    // makes ConnectionString use integrated security.
                    if (cmdArgs[i] == "-a")
                    {
                        if (cmdArgs[i + 1] == "winauth")
                            Data.nAuth = 1;

                        // Mode 3 takes the login and password from -l and -p, but it falls back to
                        // mode 2, a fixed login inside ConnectionString, when either switch is
                        // missing.
                        if (cmdArgs[i + 1] == "sqlauth")
                        {
                            Data.nAuth = 3;

                            for (int k = 0; k < cmdArgs.Length; k++)
                            {
                                string str = string.Join(" ", cmdArgs);
                                // The test is a substring search over all arguments joined by
                                // spaces, so "-l" or "-p" inside any argument counts as present;
                                // when both are found, the loop decodes the Base64 UTF-8 values
                                // that follow -l and -p.
                                if (str.IndexOf("-l") == -1 || str.IndexOf("-p") == -1)
                                    Data.nAuth = 2;
                                else
                                {
                                    if (cmdArgs[k] == "-l")
                                        Data.sUserLogin = Encoding.UTF8.GetString(Convert.FromBase64String(cmdArgs[k + 1]));
                                    if (cmdArgs[k] == "-p")
                                        Data.sUserPassw = Encoding.UTF8.GetString(Convert.FromBase64String(cmdArgs[k + 1]));
                                }
                            }

                        }
                    }
                }

                // Checked after all switches are read, so -s and -d may appear in any order; the
                // exception goes to the catch below, which shows it, and the program then ends.
                if (string.IsNullOrEmpty(Data.server) || string.IsNullOrEmpty(Data.dataBase))
                    throw new Exception("Сервер и(или) база данных не указаны. Программа будет закрыта.");

                // 1 opens PrepAdd, 2 PrepFromExcel and 3 PrepToExcel; Application.Run blocks until
                // that form closes, and any other number opens nothing.
                if (starth == 1)
                    Application.Run(new PrepAdd());
                if (starth == 2)
                    Application.Run(new PrepFromExcel());
                if (starth == 3)
                    Application.Run(new PrepToExcel());
            }
            catch (Exception ex)
            {
                // Also catches argument errors such as invalid Base64 after -s, -d, -l or -p, or a
                // -w value neither conversion accepts.
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        #region работа с веб-страницей

        public static async void ConnectAsync()
        {
            try
            {
                try
                {
                    // Data.sURL must be set before this runs. The method is async void, so callers
                    // cannot await it and must not read the page until docum is set.
                    WebClient client = new WebClient();
                    client.UseDefaultCredentials = true;
                    client.Proxy.Credentials = CredentialCache.DefaultCredentials;

                    // Loads and parses the page with AngleSharp's default loader; on failure docum
                    // keeps its previous value and the error is shown.
                    docum = await BrowsingContext.New(Configuration.Default.WithDefaultLoader()).OpenAsync(Data.sURL);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        #region форматирование данных преподавателей

        /// <summary>
        /// Возвращает массив ФИО преподавателей
        /// </summary>
        /// <returns></returns>
        public static string[] PrepFIO()
        {
            try
            {
                // Returns the trimmed text of every fio element in page order.
                var arrClass = docum.QuerySelectorAll("[itemprop='fio']");

                int j = 0;
                // The array is sized to all matches, but blank entries are skipped, so their slots
                // stay null at the end: three matches with one blank give two names and one
                // trailing null.
                string[] arrPrep = new string[arrClass.Count()];

                foreach (var e in arrClass)
                {
                    if (!String.IsNullOrEmpty(e.TextContent.Trim()))
                        arrPrep[j++] = e.TextContent.Trim();
                }
                return arrPrep;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// Возвращает только строку ФИО
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string PrepFIO(int count)
        {
            try
            {
                // ElementAt throws when count is past the last match, and the catch turns that
                // into a message and null; every reader below behaves the same way.
                var arrClass = docum.QuerySelectorAll("[itemprop='fio']").ElementAt(count);
                return arrClass.TextContent.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает массив должностей.
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string[] PrepPost(int count)
        {
            try
            {
                var arrClass = docum.QuerySelectorAll("[itemprop='post']").ElementAt(count);
                // Starts empty so that the bracket branch can grow it one slot per non-blank part.
                string[] postArr = new string[0];

                // The split below also breaks at ',', but text whose only separator is a comma,
                // as in a rate "(0,5)", takes the bracket branch below.
                // The resize is overwritten by the assignment that follows it.
                if (arrClass.TextContent.IndexOf('.') != -1 || arrClass.TextContent.IndexOf(';') != -1 || arrClass.TextContent.IndexOf('/') != -1)
                {
                    Array.Resize(ref postArr, arrClass.TextContent.Trim().Split('.', ',', ';', '/').Length);
                    postArr = arrClass.TextContent.Trim().Split('.', ',', ';', '/');
                    // Each part is trimmed, but empty parts stay in the array: "Доцент." gives
                    // "Доцент" and an empty string.
                    for (int i = 0; i < postArr.Length; i++)
                    {
                        postArr[i] = postArr[i].Trim();
                    }
                }
                else
                {
                    // With no separators, posts are split at ')' and the bracket is restored on
                    // any part that contains '('. Example: "Доцент (0,5)Профессор" gives "Доцент
                    // (0,5)" and "Профессор".
                    string[] postArr2 = arrClass.TextContent.Trim().Split(')');
                    for (int i = 0; i < postArr2.Length; i++)
                    {
                        if (!String.IsNullOrEmpty(postArr2[i].Trim()))
                        {
                            Array.Resize(ref postArr, postArr.Length + 1);
                            if (postArr2[i].IndexOf('(') != -1)
                                postArr[i] = postArr2[i].Trim() + ")";
                            else
                                postArr[i] = postArr2[i].Trim();
                        }
                    }
                }

                return postArr;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает преподаваемые дисциплины
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static List<string> PrepDis(int count)
        {
            try
            {
                // Works on child nodes, not on a text split, so each node inside the field gives
                // one discipline; whitespace-only nodes, such as those between tags, are skipped.
                var arrClass = docum.QuerySelectorAll("[itemprop='teachingDiscipline']").ElementAt(count).ChildNodes;
                List<string> strs = new List<string>();

                foreach (INode element in arrClass)
                {
                    if (!String.IsNullOrEmpty(element.TextContent.Trim()) && !String.IsNullOrWhiteSpace(element.TextContent.Trim()))
                    {
                        // A ';' is removed only when the first ';' is the last character, and then
                        // every ';' goes: "Algebra;" gives "Algebra", while "A; B" is kept as it
                        // is.
                        if (element.TextContent.Trim().IndexOf(';') == element.TextContent.Trim().Length - 1)
                            strs.Add(element.TextContent.Trim().Replace(";", ""));
                        else
                            strs.Add(element.TextContent.Trim());
                    }
                }

                return strs;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает массив уровней образования
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string[] PrepLevel(int count)
        {
            try
            {
                // Splits at '.', ',' and ';' without trimming.
                string[] levArr = docum.QuerySelectorAll("[itemprop='teachingLevel']").ElementAt(count).TextContent.Trim().Split('.', ',', ';');

                List<string> levs = new List<string>();
                // With two or more parts, the first part is paired with each later part: "X,Y;Z"
                // gives "X,Y" and "X,Z". A trailing '.' adds an entry ending in a bare comma,
                // since "X." gives "X,". A single part is returned alone.
                if (levArr.Length >= 2)
                {
                    for (int i = 1; i < levArr.Length; i++)
                        levs.Add(levArr[0] + "," + levArr[i]);
                }
                else
                    levs.Add(levArr[0]);

                return levs.ToArray();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает массив формировавших квалификацию
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string[] PrepQual(int count)
        {
            try
            {
                // Splits only at '.' and trims each part; a trailing '.' leaves an empty last
                // entry.
                string[] qualArr = docum.QuerySelectorAll("[itemprop='teachingQual']").ElementAt(count).TextContent.Trim().Split('.');

                for (int i = 0; i < qualArr.Length; i++)
                {
                    qualArr[i] = qualArr[i].Trim();
                }

                return qualArr;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает ученую степень
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string PrepDegree(int count)
        {
            try
            {
                // Whole trimmed text of the count-th degree element, with no further parsing.
                return docum.QuerySelectorAll("[itemprop='degree']").ElementAt(count).TextContent.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает ученое звание
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string PrepStat(int count)
        {
            try
            {
                // Whole trimmed text of the count-th academStat element, with no further parsing.
                return docum.QuerySelectorAll("[itemprop='academStat']").ElementAt(count).TextContent.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// Возвращает массив уровней квалификации
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string[] PrepEmpQual(int count)
        {
            try
            {
                // Splits at a period followed by whitespace, unless the period closes a dotted
                // number such as 01.02.03: "A. 01.02.03. B" gives "A" and "01.02.03. B".
                string[] empQualArr = Regex.Split(docum.QuerySelectorAll("[itemprop='employeeQualification']").ElementAt(count).TextContent.Trim(), @"(?<!\d\.\d+\.\d+)\.\s+");

                for (int i = 0; i < empQualArr.Length; i++)
                {
                    empQualArr[i] = empQualArr[i].Trim();
                }
                return empQualArr;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает общий стаж
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string PrepGenExp(int count)
        {
            try
            {
                // Returned as raw trimmed text; no number is extracted here.
                return docum.QuerySelectorAll("[itemprop='genExperience']").ElementAt(count).TextContent.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает стаж по специальности
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string PrepSpecExp(int count)
        {
            try
            {
                // Returned as raw trimmed text, like PrepGenExp.
                return docum.QuerySelectorAll("[itemprop='specExperience']").ElementAt(count).TextContent.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает основной лист все записей о повышении квалификации или стажировки (данные в виде HTML-заметок)
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static List<string> PrepProfDev_Main(int count)
        {
            try
            {
                // CSS nth-child is one-based, so count 0 selects the first tr. The selector
                // matches that row position in every table on the page, and ElementAt(0) keeps the
                // first match. The signature matches Data.delPrepProfDev.
                count = count + 1;
                var arrClass = docum.QuerySelectorAll("tr:nth-child(" + (count).ToString() + ") [itemprop=profDevelopment]");
                List<string> strs = new List<string>();

                string str;
                // <br> breaks become paragraph boundaries, then opening <p> tags are removed and
                // the HTML is split at </p>: "<p>A</p><p>B<br>C</p>" yields A, B and C. Other
                // inline tags stay inside the entries.
                if (arrClass.ElementAt(0).InnerHtml.IndexOf(@"<br>") != -1)
                    str = arrClass.ElementAt(0).InnerHtml.Trim().Replace(@"<br>", @"</p><p>");
                else
                    str = arrClass.ElementAt(0).InnerHtml.Trim();

                str = str.Replace("<p>", "");

                foreach (string s in str.Split(new string[] { "</p>" }, StringSplitOptions.RemoveEmptyEntries))
                {
                    if (!String.IsNullOrEmpty(s.Trim()))
                        strs.Add(s.Trim());
                }
                // With no records, the list gets a single "Н/д" entry.
                if (strs.Count == 0)
                    strs.Add("Н/д");
                return strs;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        /// <summary>
        /// возвращает одну запись о повышении квалификации или стажировки (данные в виде текста)
        /// </summary>
        /// <param name="count"></param>
        /// <returns></returns>
        public static string PrepProfDev(int count)
        {
            try
            {
                count = count + 1;
                // Selects the same row as PrepProfDev_Main.
                var arrClass = docum.QuerySelectorAll("tr:nth-child(" + (count).ToString() + ") [itemprop=profDevelopment]");

                // TextContent drops the tags and gives <br> no separator, so all records come back
                // joined in one string.
                return arrClass.ElementAt(0).TextContent.Trim();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }
        }

        #endregion
        #endregion
    }
}
