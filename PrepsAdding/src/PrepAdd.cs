/*
 * A Windows Forms screen walks through a list of teachers held by Program, one at a time, and
 * writes each teacher into the SQL Server database. For each teacher it adds or updates the
 * teacher row, the department assignment, the degree and title links, the education rows and the
 * professional development entries. Static fields and the Data class carry the shared state. nIter
 * picks the teacher and nDevIter picks the development entry. DBCheck sets Data.PrepID and the
 * existence flags that the Add and Update paths read. After a URL is confirmed, ButtonClick fills
 * the teacher fields and then ProfDevButtonClick fills the development fields. Each write
 * refreshes the checks with DBCheck and the status icons with IfPrepExist. Every SQL statement is
 * built by concatenating strings, and text values are passed through SqlText.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraGrid.Views.Grid;
using PrepsAdding.Properties;

namespace PrepsAdding
{
    public partial class PrepAdd : Form
    {
        #region Private variables

        /// <summary>
        /// Zero-based index of the teacher on screen, used with every Program.Prep* accessor. It is
        /// static, so all instances of the form share it. The Next, Prev, go-to and URL handlers
        /// change it.
        /// </summary>
        public static int nIter = 0;
        /// <summary>
        /// Zero-based index of the development entry on screen for the current teacher. It goes
        /// back to 0 whenever the teacher changes. Its upper bound depends on Data.nDev (see
        /// buttonNextProfDev_Click).
        /// </summary>
        public static int nDevIter = 0;
        /// <summary>
        /// Holds 1, 2 or 3, set by ButtonClick from the lengths of the level, qualification and
        /// specialty arrays. ClickAdd, ClickUpdate and AddAnotherPrepRecord use it to decide how
        /// education rows are built.
        /// </summary>
        public static int nSitX = 0;
        /// <summary>
        /// The development text of the current teacher split on ';'. ButtonClick fills it, and it
        /// is read only when Data.nDev is 2.
        /// </summary>
        public static string[] asProfDev;

        #endregion Private variables


        #region Configure form

        // ***********************************************
        public PrepAdd()
        {
            // Has to run first, because every later statement touches controls it creates.
            InitializeComponent();

            // Checked by default, so Update also rewrites the experience columns unless the user
            // clears the box.
            checkBoxUPD.Checked = true;

            // The window title shows the server and database names taken from Data.
            this.Text = "Информация о преподавателях. Подключение: " + Data.server + " " + Data.dataBase;

            // The chosen text is stored word for word in ФормаПрограммы by ClickAddProfDev.
            comboBoxFormat.Items.Add("Повышение квалификации");
            comboBoxFormat.Items.Add("Профессиональная переподготовка");
            comboBoxFormat.Items.Add("Иное");

            // Loads only departments whose Удалена is NULL or 0.
            string sQuery = @"SELECT        Код, Название FROM dbo.Кафедры WHERE isnull(Удалена, 0) = '0'";

            DataTable dt = BaseConn.LoadTable(sQuery);

            for (int i = 0; i < dt.Rows.Count; i++)
            {
                // Each item reads "code name", for example "12 Математики". The write paths
                // recover the code with comboBoxKaf.Text.Split(' ')[0], which gives "12". The code
                // therefore must not contain a space.
                comboBoxKaf.Items.Add(dt.Rows[i]["Код"]?.ToString() + " " + dt.Rows[i]["Название"]?.ToString());
            }

            // The whole item text, prefix and description together, is what gets written to
            // Совместительство. ButtonClick selects the first item every time a teacher is shown.
            comboBoxSovm.Items.AddRange(new object[] { "ш - штатный преподаватель", "e - внутренний совместитель", "i - внешний совместитель", "h - почасовик" });

            this.Text = "Информация о преподавателях. Подключение: " + Data.server + " " + Data.dataBase;
        }

        #endregion Configure form

        #region Methods

        // ***********************************************
        /// <summary>
        /// Escapes a value placed inside a quoted SQL string literal
        /// </summary>
        /// <param name="value">text value</param>
        private static string SqlText(string value)
        {
            // Doubles each apostrophe so the value stays inside its quoted SQL literal: "a'b"
            // becomes "a''b". A null input returns null, which adds nothing when concatenated.
            return value?.Replace("'", "''");
        }

        // ***********************************************
        /// <summary>
        /// Converts a decimal value (comma or dot separator) into an SQL numeric literal
        /// </summary>
        /// <param name="value">text value</param>
        private static string SqlNumber(string value)
        {
            // Accepts a comma or a dot as the separator and always returns a dot form: "0,25"
            // becomes "0.25", on any system locale. Text that is not a number throws
            // FormatException, which the calling method's catch shows in a message box.
            return decimal.Parse(value.Replace(',', '.'), NumberStyles.Number, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
        }

        // ***********************************************
        /// <summary>
        /// Add PrepRecord in BD
        /// </summary>
        /// <param name="count">iteration number</param>
        private void ClickAdd(int count)
        {
            try
            {
                // Both a department and a rate are required. Without them nothing is written and
                // the message at the else branch is shown.
                if (!string.IsNullOrEmpty(textBoxStavok.Text) && !string.IsNullOrEmpty(comboBoxKaf.Text))
                {
                    // This connection runs only the INSERT commands. The lookups go through
                    // BaseConn.LoadTable separately, so these statements do not share a
                    // transaction.
                    using (SqlConnection sqlConnection = new SqlConnection(BaseConn.ConnectionString()))
                    {
                    SqlCommand sqlCommand = new SqlCommand();
                    sqlCommand.Connection = sqlConnection;

                    sqlConnection.Open();

                    #region Add preps

                    // ФИО is the surname plus the initials: "X Yy Zz" gives "X Y.Z.". The full
                    // name must have at least three space-separated words, or Split(...)[1] or [2]
                    // throws. The two experience pairs come from element 0 of PrepImpExp.SetExp,
                    // and ПолМуж is written as NULL.
                    string sCommand = @"INSERT INTO Преподаватели (ФИО, Фамилия, Имя, Отчество, ОбщийСтаж, МесяцевРаботы, ПедСтаж, ПедСтажМесяцев, ПолМуж) VALUES('" +
                                            SqlText(Program.PrepFIO(nIter).Split(' ')[0]) + " " + SqlText(Program.PrepFIO(nIter).Split(' ')[1].Substring(0, 1)) + "." + SqlText(Program.PrepFIO(nIter).Split(' ')[2].Substring(0, 1)) + ".', '" +
                                            SqlText(Program.PrepFIO(nIter).Split(' ')[0]) + "', '" +
                                            SqlText(Program.PrepFIO(nIter).Split(' ')[1]) + "', '" +
                                            SqlText(Program.PrepFIO(nIter).Split(' ')[2]) + "', " +
                                            PrepImpExp.SetExp(Program.PrepGenExp(count))[0] + ", " +
                                            PrepImpExp.SetExp(Program.PrepSpecExp(count))[0] + ", " +
                                            "NULL)";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();

                    #endregion Add preps

                    #region Get PrepID

                    // Finds the Код of the row just inserted. The row must match the surname,
                    // first name and patronymic exactly, must not be deleted, and must equal the
                    // largest Код among rows whose names contain those strings. The names are read
                    // from the text boxes, not from the list, so edits made in the boxes before
                    // clicking Add change the lookup. If nothing matches, Rows[0] throws and the
                    // teacher row already inserted stays in the table.
                    sCommand = @"SELECT Код
FROM dbo.Преподаватели
WHERE(Фамилия LIKE '" + SqlText(textBoxF.Text) + @"') AND(Имя LIKE '" + SqlText(textBoxI.Text) + @"') AND(Отчество LIKE '" + SqlText(textBoxO.Text) + @"') AND isnull(isDelete, 0) = 0
AND(Код = (SELECT MAX(Код) FROM dbo.Преподаватели WHERE (Фамилия LIKE '%" + SqlText(textBoxF.Text) + @"%') AND(Имя LIKE '%" + SqlText(textBoxI.Text) + @"%') AND(Отчество LIKE '%" + SqlText(textBoxO.Text) + @"%')))";
                    // Every later insert in this method uses Data.PrepID, and so do LoadProfDev
                    // and DBCheck afterwards.
                    Data.PrepID = Convert.ToInt32(BaseConn.LoadTable(sCommand).Rows[0]["Код"]);

                    #endregion Get PrepID

                    #region Add PrepID and PrepKafID

                    // Choosing the post: with more than one post in the list the user's choice in
                    // comboBoxPost is used, and with exactly one post that post is used.
                    string sPost = null, sStavok = null;
                    if (Program.PrepPost(nIter).Count() > 1)
                    {
                        sPost = comboBoxPost.Text;
                    }
                    else if (Program.PrepPost(nIter).Count() == 1)
                    {
                        sPost = Program.PrepPost(nIter)[0];
                    }
                    // With zero posts neither branch above runs, so the literal text "NULL" is
                    // handed to PrepImpExp.PostId.
                    if (Program.PrepPost(nIter).Length == 0)
                    {
                        sPost = "NULL";
                    }

                    // The rate cannot be empty here because of the check at the top, so SqlNumber
                    // always runs. A non-numeric rate aborts the method after the teacher row has
                    // been written.
                    if (textBoxStavok.Text == "")
                    {
                        sStavok = "NULL";
                    }
                    else
                    {
                        sStavok = SqlNumber(textBoxStavok.Text);
                    }

                    // Links the teacher to the department code, the employment type text and the
                    // academic year in Data.sYear. The rate is inserted unquoted, as a number.
                    sCommand = @"INSERT INTO ПреподавателиКафедры (КодПреподавателя, КодКафедры, Совместительство, УчебныйГод, Ставок, КодДолжности) VALUES('" + Data.PrepID.ToString() +
                        "', '" + SqlText(comboBoxKaf.Text.Split(' ')[0]) +
                        "', '" + SqlText(comboBoxSovm.Text) +
                        "', '" + Data.sYear +
                        "', " + sStavok + ", " +
                        PrepImpExp.PostId(sPost).ToString() + ")";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();

                    #endregion Add PrepID and PrepKafID

                    #region Add PrepDegree and PrepStat

                    // The degree is linked through a subquery that takes the largest Код of the
                    // reference rows whose name contains PrepDegree(count). When no reference row
                    // matches, the subquery yields NULL.
                    sCommand = @"INSERT INTO НагрузкаПреподУченаяСтепень (КодПреподавателя, КодСтепени) VALUES('" + Data.PrepID.ToString() +
                        @"', (SELECT        MAX(Код) AS Код
                        FROM            СправочникУченаяСтепень
                        WHERE        УченаяСтепень LIKE '%" + SqlText(Program.PrepDegree(count)) + @"%'))";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();

                    // Links the title the same way, through the largest Код of reference rows
                    // containing PrepStat(count).
                    sCommand = @"INSERT INTO НагрузкаПреподУченоеЗвание (КодПреподавателя, КодЗвания) VALUES('" + Data.PrepID.ToString() +
                        @"', (SELECT        MAX(Код) AS Код
                        FROM            СправочникУченыеЗвания
                        WHERE        УченоеЗвание LIKE '%" + SqlText(Program.PrepStat(count)) + @"%'))";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();

                    #endregion Add PrepDegree and PrepStat

                    #region Add PrepLevel and PrepQual and PrepEmpQual

                    // Case 1: the three arrays have equal length and are paired by index. With
                    // level "высшее" and specialty "физика", Специальность becomes "высшее,
                    // физика" and Квалификация is sPrepQual[i]. One row is written per level.
                    if (nSitX == 1)
                    {
                        string[] sPrepLevel = Program.PrepLevel(count);
                        string[] sPrepQual = Program.PrepQual(count);
                        string[] sEmpQual = Program.PrepEmpQual(count);

                        for (int i = 0; i < sPrepLevel.Length; i++)
                        {
                            string sEmpPrepLevel = sPrepLevel[i].Trim() + ", " + sEmpQual[i].Trim();
                            sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(sPrepQual[i])}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }

                    // Case 2: each level gets its own row, but every row uses the first specialty
                    // and the first qualification.
                    if (nSitX == 2)
                    {
                        string[] sPrepLevel = Program.PrepLevel(count);
                        string[] sPrepQual = Program.PrepQual(count);
                        string[] sEmpQual = Program.PrepEmpQual(count);

                        for (int i = 0; i < sPrepLevel.Length; i++)
                        {
                            string sEmpPrepLevel = sPrepLevel[i].Trim() + ", " + sEmpQual[0].Trim();
                            sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(sPrepQual[0])}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }

                    // Case 3: the lists could not be paired, so a single row is built from the
                    // user's choices in the three combo boxes.
                    if (nSitX == 3)
                    {
                        string sEmpPrepLevel = comboBoxPrepLevel.Text.Trim() + ", " + comboBoxEmpQual.Text.Trim();
                        sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(comboBoxPrepQual.Text)}', '" + Data.PrepID.ToString() + "')";
                        sqlCommand.CommandText = sCommand;
                        sqlCommand.ExecuteNonQuery();
                    }

                    #endregion Add PrepLevel and PrepQual and PrepEmpQual

                    #region Add НагрузкаПреподНаучный

                    // comboBoxPost is enabled only when the teacher has several posts, so in that
                    // case the post the user chose decides whether a research-post row is written.
                    if (comboBoxPost.Enabled == true)
                    {
                        // Matching anywhere in the text is enough. "старший научный сотрудник"
                        // counts, with the first letter in either case.
                        Regex rgResearcher = new Regex(@"[Н|н]аучный сотрудник");
                        if (rgResearcher.Matches(comboBoxPost.Text.Trim()).Count != 0)
                        {
                            sCommand = $@"INSERT INTO НагрузкаПреподНаучный (Должность, КодПреподавателя) VALUES('{SqlText(comboBoxPost.Text.Trim())}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }
                    else if (comboBoxPost.Enabled == false && Program.PrepPost(nIter).Length == 1)
                    {
                        // A single listed post is tested and stored instead. With zero posts no
                        // research row is written.
                        string sPost2 = Program.PrepPost(nIter)[0].Trim();
                        Regex rgResearcher = new Regex(@"[Н|н]аучный сотрудник");
                        if (rgResearcher.Matches(sPost2).Count != 0)
                        {
                            sCommand = $@"INSERT INTO НагрузкаПреподНаучный (Должность, КодПреподавателя) VALUES('{SqlText(sPost2)}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }

                    #endregion Add НагрузкаПреподНаучный


                    // The confirmation is shown only after all inserts above have succeeded.
                    MessageBox.Show("Запись добавлена", "Обновление информации в базе данных", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                    // Re-runs the lookup so that Data.PrepID, the flags and the Add and Update
                    // buttons reflect the new rows. IfPrepExist then redraws the status icons from
                    // those values.
                    DBCheck(count);

                    IfPrepExist();
                    }

                }
                else
                {
                    // Reached when the department or the rate is empty. Nothing has been written
                    // at this point.
                    MessageBox.Show("Кафедра и(или) ставка не указаны! Обновление не произведено.", "Обновление информации в базе данных", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // Shows any failure (a name with too few words, a bad rate, a missing row, an SQL
                // error) as its message. Statements that ran before the failure are not rolled
                // back.
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// Update info in PrepRecord in BD
        /// </summary>
        /// <param name="count">iteration number</param>
        private void ClickUpdate(int count)
        {
            try
            {
                // Brings an existing teacher up to date. Each linked row is inserted only when a
                // matching row is absent, so repeated clicks do not add duplicates.
                using (SqlConnection sqlConnection = new SqlConnection(BaseConn.ConnectionString()))
                {
                SqlCommand sqlCommand = new SqlCommand();
                sqlCommand.Connection = sqlConnection;

                sqlConnection.Open();

                #region Check DB

                // Refreshes Data.PrepID, nDegree, nStat and nPrepKafEx from the current text boxes
                // before the branches below read them. It uses nIter, and the button handler
                // passes nIter as count too.
                DBCheck(nIter);

                #endregion Check DB

                #region Update preps

                string sCommand;
                DataTable dtUPD = new DataTable();

                // The experience columns are rewritten only while checkBoxUPD is checked, which it
                // is by default.
                if (checkBoxUPD.Checked == true)
                {
                    // The SET list joins elements 1 and 2 of PrepImpExp.SetExp for the general
                    // experience. The WHERE clause targets the Data.PrepID that DBCheck just
                    // found.
                    sCommand = @"UPDATE       Преподаватели SET " +
                                            PrepImpExp.SetExp(Program.PrepGenExp(count))[1] + ", " +
                                            PrepImpExp.SetExp(Program.PrepGenExp(count))[2] +
                        " WHERE Код = '" + Data.PrepID.ToString() + "'";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();
                }

                #endregion Update preps

                #region Add PrepDegree

                // Data.nDegree is 0 when DBCheck found no link to the matching degree, so the link
                // is added only once.
                if (Data.nDegree == 0)
                {
                    sCommand = @"INSERT INTO НагрузкаПреподУченаяСтепень (КодПреподавателя, КодСтепени) VALUES('" + Data.PrepID.ToString() +
                        @"', (SELECT        MAX(Код)
                        FROM            СправочникУченаяСтепень
                        WHERE        УченаяСтепень LIKE '%" + SqlText(Program.PrepDegree(count)) + @"%'))";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();
                }

                #endregion Add PrepDegree

                #region Add PrepStat

                // Same rule for the title, driven by Data.nStat.
                if (Data.nStat == 0)
                {
                    sCommand = @"INSERT INTO НагрузкаПреподУченоеЗвание (КодПреподавателя, КодЗвания) VALUES('" + Data.PrepID.ToString() +
                        @"', (SELECT        MAX(Код)
                        FROM            СправочникУченыеЗвания
                        WHERE        УченоеЗвание LIKE '%" + SqlText(Program.PrepStat(count)) + @"%'))";
                    sqlCommand.CommandText = sCommand;
                    sqlCommand.ExecuteNonQuery();
                }

                #endregion Add PrepStat

                #region Add PrepLevel and PrepQual and PrepEmpQual

                // Follows the same three cases as ClickAdd. An education row is inserted only when
                // no row has exactly the same teacher, qualification and "level, specialty" text.
                if (nSitX == 1)
                {
                    string[] sPrepLevel = Program.PrepLevel(count);
                    string[] sPrepQual = Program.PrepQual(count);
                    string[] sEmpQual = Program.PrepEmpQual(count);

                    for (int i = 0; i < sPrepLevel.Length; i++)
                    {
                        string sEmpPrepLevel = sPrepLevel[i].Trim() + ", " + sEmpQual[i].Trim();
                        sCommand = $@"SELECT        Код FROM dbo.НагрузкаПреподОбразование WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND(Квалификация = '{SqlText(sPrepQual[i])}') AND(Специальность = '{SqlText(sEmpPrepLevel)}')";
                        if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                        {
                            sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(sPrepQual[i])}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }
                }

                // Case 2: each level is paired with the first specialty and the first
                // qualification, and each is checked for an existing row before inserting.
                if (nSitX == 2)
                {
                    string[] sPrepLevel = Program.PrepLevel(count);
                    string[] sPrepQual = Program.PrepQual(count);
                    string[] sEmpQual = Program.PrepEmpQual(count);

                    for (int i = 0; i < sPrepLevel.Length; i++)
                    {
                        string sEmpPrepLevel = sPrepLevel[i].Trim() + ", " + sEmpQual[0].Trim();
                        sCommand = $@"SELECT        Код FROM dbo.НагрузкаПреподОбразование WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND(Квалификация = '{SqlText(sPrepQual[0])}') AND(Специальность = '{SqlText(sEmpPrepLevel)}')";
                        if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                        {
                            sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(sPrepQual[0])}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }
                }

                // Case 3: a single row from the combo box choices, skipped when an identical row
                // already exists.
                if (nSitX == 3)
                {
                    string sEmpPrepLevel = comboBoxPrepLevel.Text.Trim() + ", " + comboBoxEmpQual.Text.Trim();
                    sCommand = $@"SELECT        Код FROM dbo.НагрузкаПреподОбразование WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND(Квалификация = '{SqlText(comboBoxPrepQual.Text)}') AND(Специальность = '{SqlText(sEmpPrepLevel)}')";
                    if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                    {
                        sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(comboBoxPrepQual.Text)}', '" + Data.PrepID.ToString() + "')";
                        sqlCommand.CommandText = sCommand;
                        sqlCommand.ExecuteNonQuery();
                    }
                }

                #endregion Add PrepLevel and PrepQual and PrepEmpQual

                #region Add НагрузкаПреподНаучный

                // Resets the reused table before the research-post counts.
                dtUPD.Clear();
                if (comboBoxPost.Enabled == true)
                {
                    Regex rgResearcher = new Regex(@"[Н|н]аучный сотрудник");
                    if (rgResearcher.Matches(comboBoxPost.Text.Trim()).Count != 0)
                    {
                        // Counts rows whose Должность contains the post text. The teacher code is
                        // compared with LIKE without wildcards, which matches only the exact
                        // digits. A count of 0 leads to the insert.
                        sCommand = $@"SELECT        COUNT(*) AS Количество FROM dbo.НагрузкаПреподНаучный WHERE(Должность LIKE '%{SqlText(comboBoxPost.Text.Trim())}%') AND(КодПреподавателя LIKE '{Data.PrepID.ToString()}')";
                        dtUPD = BaseConn.LoadTable(sCommand);

                        if (Convert.ToInt32(dtUPD.Rows[0]["Количество"]) == 0)
                        {
                            sCommand = $@"INSERT INTO НагрузкаПреподНаучный (Должность, КодПреподавателя) VALUES('{SqlText(comboBoxPost.Text.Trim())}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }
                }
                else if (comboBoxPost.Enabled == false && Program.PrepPost(nIter).Length == 1)
                {
                    // Single listed post case: the same count-then-insert rule, applied to that
                    // post.
                    string sPost = Program.PrepPost(nIter)[0].Trim();
                    Regex rgResearcher = new Regex(@"[Н|н]аучный сотрудник");
                    if (rgResearcher.Matches(sPost).Count != 0)
                    {
                        sCommand = $@"SELECT        COUNT(*) AS Количество FROM dbo.НагрузкаПреподНаучный WHERE(Должность LIKE '%{SqlText(sPost)}%') AND(КодПреподавателя LIKE '{Data.PrepID.ToString()}')";
                        dtUPD = BaseConn.LoadTable(sCommand);

                        if (Convert.ToInt32(dtUPD.Rows[0]["Количество"]) == 0)
                        {
                            sCommand = $@"INSERT INTO НагрузкаПреподНаучный (Должность, КодПреподавателя) VALUES('{SqlText(sPost)}', '" + Data.PrepID.ToString() + "')";
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }
                }

                #endregion Add НагрузкаПреподНаучный

                #region Добавление информации в ПреподавателиКафедры

                // The department row is added only when both a department and a rate are given.
                // Unlike ClickAdd, missing values here only skip this step, not the whole update.
                if (!string.IsNullOrEmpty(comboBoxKaf.Text) && !string.IsNullOrEmpty(textBoxStavok.Text))
                {
                    // Stays "NULL" when the teacher has no post, and that text then goes to
                    // PrepImpExp.PostId.
                    string sPost = "NULL";
                    if (Program.PrepPost(nIter).Count() > 1)
                    {
                        sPost = comboBoxPost.Text;
                    }
                    else if (Program.PrepPost(nIter).Count() == 1)
                    {
                        sPost = Program.PrepPost(nIter)[0];
                    }

                    string sStavok = "NULL";

                    if (textBoxStavok.Text != "")
                    {
                        sStavok = SqlNumber(textBoxStavok.Text);
                    }
                    // The duplicate key is teacher, department code, employment type, year, not
                    // deleted, and rate. The rate is compared as quoted text such as '0.25'.
                    sCommand = $@"SELECT КодПреподавателя FROM ПреподавателиКафедры WHERE КодПреподавателя = '{Data.PrepID.ToString()}'
AND КодКафедры = '{SqlText(comboBoxKaf.Text.Split(' ')[0])}' AND Совместительство = '{SqlText(comboBoxSovm.Text)}' AND УчебныйГод = '{Data.sYear}'
                        AND ISNULL(isDelete, 0) = 0 AND Ставок = '{SqlText(sStavok)}'  ";

                    dtUPD = BaseConn.LoadTable(sCommand);

                    // An empty result means there is no identical assignment for this year, so a
                    // new one is inserted.
                    if (dtUPD.Rows.Count == 0)
                    {
                        sCommand = @"INSERT INTO ПреподавателиКафедры (КодПреподавателя, КодКафедры, Совместительство, УчебныйГод, Ставок, КодДолжности) VALUES('" + Data.PrepID.ToString() +
                            "', '" + SqlText(comboBoxKaf.Text.Split(' ')[0]) +
                            "', '" + SqlText(comboBoxSovm.Text) +
                            "', '" + Data.sYear +
                            "', " + sStavok + ", " +
                            PrepImpExp.PostId(sPost).ToString() + ")";

                        sqlCommand.CommandText = sCommand;
                        sqlCommand.ExecuteNonQuery();
                    }
                }

                #endregion

                MessageBox.Show("Данные обновлены", "Обновление информации в базе данных", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                // Refreshes the flags and buttons after the writes. IfPrepExist then redraws the
                // icons.
                DBCheck(count);

                IfPrepExist();
                }

            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// Add Prof Dev
        /// </summary>
        private void ClickAddProfDev()
        {
            try
            {
                // Works only for a teacher already in the database. When Data.PrepID is -1 nothing
                // happens and no message appears.
                if (Data.PrepID != -1)
                {
                    using (SqlConnection sqlConnection = new SqlConnection(BaseConn.ConnectionString()))
                    {
                    SqlCommand sqlCommand = new SqlCommand();
                    sqlCommand.Connection = sqlConnection;

                    sqlConnection.Open();

                    // Counts this teacher's entries whose document details contain the typed text.
                    // With the details box empty, the pattern is '%%', which matches any existing
                    // entry, so nothing is inserted once the teacher has at least one entry.
                    string sCommand = @"SELECT        COUNT(*) AS Количество FROM dbo.ПреподавателиПовышенияКвалификации WHERE(КодПреподавателя = '" + Data.PrepID.ToString() + "') AND(РеквизитыДокумента LIKE '%" + SqlText(textBoxDocDetails.Text) + "%')";

                    DataTable dtProfDev = BaseConn.LoadTable(sCommand);

                    // A non-zero count skips the insert without any message.
                    if (Convert.ToInt32(dtProfDev.Rows[0]["Количество"]) == 0)
                    {

                        // All seven fields are inserted as quoted text straight from the boxes,
                        // including the year and the hours, together with Data.PrepID.
                        sCommand = @"INSERT INTO ПреподавателиПовышенияКвалификации (УчебныйГод, Программа, МестоПрохождения, ОбъёмЧасов, ФормаПрограммы, НаименованиеОрганизации, РеквизитыДокумента, КодПреподавателя) VALUES('" +
                           SqlText(textBoxDevYear.Text) + "', '" + SqlText(textBoxProg.Text) + "', '" + SqlText(textBoxPlace.Text) + "', '" + SqlText(textBoxHours.Text) + "', '" + SqlText(comboBoxFormat.Text) + "', '" + SqlText(textBoxOrgName.Text) + "', '" + SqlText(textBoxDocDetails.Text) +
                           "', '" + Data.PrepID.ToString() + "')";

                        sqlCommand.CommandText = sCommand;
                        sqlCommand.ExecuteNonQuery();

                        MessageBox.Show("Запись добавлена", "Добавление информации в базу данных", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                        // Rebinds the grid so that the new entry shows in the right-hand panel.
                        LoadProfDev();
                    }
                    }

                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// Add another Prep record in BD
        /// </summary>
        /// <param name="count">iteration number</param>
        private void AddAnotherPrepRecord(int count)
        {
            try
            {
                // Adds another department assignment, and any education rows that are missing, to
                // a teacher who already exists. It inserts no new Преподаватели row and no degree,
                // title or research rows. buttonAdd_Click calls it when checkBoxAddAnother is
                // checked.
                using (SqlConnection sqlConnection = new SqlConnection(BaseConn.ConnectionString()))
                {
                SqlCommand sqlCommand = new SqlCommand();
                sqlCommand.Connection = sqlConnection;

                sqlConnection.Open();

                // Same precondition as ClickAdd: both a department and a rate are required.
                if (!string.IsNullOrEmpty(comboBoxKaf.Text) && !string.IsNullOrEmpty(textBoxStavok.Text))
                {
                    // Data.PrepID comes from the last DBCheck. At -1 the writes are skipped.
                    if (Data.PrepID != -1)
                    {
                        #region Add PrepLevel and PrepQual and PrepEmpQual

                        // The education block follows the same three nSitX cases and the same
                        // check-before-insert rule as ClickUpdate.
                        string sCommand;
                        if (nSitX == 1)
                        {
                            string[] sPrepLevel = Program.PrepLevel(count);
                            string[] sPrepQual = Program.PrepQual(count);
                            string[] sEmpQual = Program.PrepEmpQual(count);

                            for (int i = 0; i < sPrepLevel.Length; i++)
                            {
                                string sEmpPrepLevel = sPrepLevel[i].Trim() + ", " + sEmpQual[i].Trim();
                                sCommand = $@"SELECT        Код FROM dbo.НагрузкаПреподОбразование WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND(Квалификация = '{SqlText(sPrepQual[i])}') AND(Специальность = '{SqlText(sEmpPrepLevel)}')";
                                if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                                {
                                    sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(sPrepQual[i])}', '" + Data.PrepID.ToString() + "')";
                                    sqlCommand.CommandText = sCommand;
                                    sqlCommand.ExecuteNonQuery();
                                }
                            }
                        }

                        if (nSitX == 2)
                        {
                            string[] sPrepLevel = Program.PrepLevel(count);
                            string[] sPrepQual = Program.PrepQual(count);
                            string[] sEmpQual = Program.PrepEmpQual(count);

                            for (int i = 0; i < sPrepLevel.Length; i++)
                            {
                                string sEmpPrepLevel = sPrepLevel[i].Trim() + ", " + sEmpQual[0].Trim();
                                sCommand = $@"SELECT        Код FROM dbo.НагрузкаПреподОбразование WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND(Квалификация = '{SqlText(sPrepQual[0])}') AND(Специальность = '{SqlText(sEmpPrepLevel)}')";
                                if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                                {
                                    sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(sPrepQual[0])}', '" + Data.PrepID.ToString() + "')";
                                    sqlCommand.CommandText = sCommand;
                                    sqlCommand.ExecuteNonQuery();
                                }
                            }
                        }

                        if (nSitX == 3)
                        {
                            string sEmpPrepLevel = comboBoxPrepLevel.Text.Trim() + ", " + comboBoxEmpQual.Text.Trim();
                            sCommand = $@"SELECT        Код FROM dbo.НагрузкаПреподОбразование WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND(Квалификация = '{SqlText(comboBoxPrepQual.Text)}') AND(Специальность = '{SqlText(sEmpPrepLevel)}')";
                            if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                            {
                                sCommand = $@"INSERT INTO НагрузкаПреподОбразование (Специальность, Квалификация, КодПреподавателя) VALUES('{SqlText(sEmpPrepLevel)}', '{SqlText(comboBoxPrepQual.Text)}', '" + Data.PrepID.ToString() + "')";
                                sqlCommand.CommandText = sCommand;
                                sqlCommand.ExecuteNonQuery();
                            }
                        }

                        #endregion Add PrepLevel and PrepQual and PrepEmpQual

                        // Post choice as in the other paths: the combo box choice for several
                        // posts, the only post for one, and "NULL" for none.
                        string sPost = "NULL";
                        if (Program.PrepPost(nIter).Count() > 1)
                        {
                            sPost = comboBoxPost.Text;
                        }
                        else if (Program.PrepPost(nIter).Count() == 1)
                        {
                            sPost = Program.PrepPost(nIter)[0];
                        }

                        // The rate is required above, so SqlNumber normally runs. A non-numeric
                        // value is reported through the catch.
                        string sStavok = null;

                        if (textBoxStavok.Text == "")
                        {
                            sStavok = "NULL";
                        }
                        else
                        {
                            sStavok = SqlNumber(textBoxStavok.Text);
                        }

                        // Here the rate is compared as a bare number (Ставок = 0.25) rather than
                        // as quoted text. This query decides whether the teacher already holds
                        // exactly this assignment for Data.sYear.
                        sCommand = $@"SELECT КодПреподавателя FROM dbo.ПреподавателиКафедры WHERE(КодПреподавателя = '{Data.PrepID.ToString()}') AND (УчебныйГод = '{Data.sYear}') AND ISNULL(isDelete, 0) = 0 AND (Совместительство = '{SqlText(comboBoxSovm.Text)}') AND (КодКафедры = '{SqlText(comboBoxKaf.Text.Split(' ')[0])}') AND (Ставок = {sStavok})";
                        if (BaseConn.LoadTable(sCommand).Rows.Count == 0)
                        {
                            // The department code comes from the first word of the combo box text,
                            // and the post id from PrepImpExp.PostId(sPost).
                            sCommand = @"INSERT INTO ПреподавателиКафедры (КодПреподавателя, КодКафедры, Совместительство, УчебныйГод, Ставок, КодДолжности) VALUES('" + Data.PrepID.ToString() +
                               "', '" + SqlText(comboBoxKaf.Text.Split(' ')[0]) +
                               "', '" + SqlText(comboBoxSovm.Text) +
                               "', '" + Data.sYear +
                               "', " + sStavok + ", " +
                               PrepImpExp.PostId(sPost).ToString() + ")";
                  
                            sqlCommand.CommandText = sCommand;
                            sqlCommand.ExecuteNonQuery();
                        }
                    }

                    MessageBox.Show("Запись добавлена", "Добавление информации в базу данных", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);

                    // Closes the connection explicitly. The enclosing using block would also
                    // dispose it.
                    sqlConnection.Close();
                }
                else
                {
                    MessageBox.Show("Кафедра и(или) ставка не указаны! Обновление не произведено.", "Обновление информации в базе данных", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// The method verifies the existence of the prep
        /// </summary>
        /// <param name="count">iteration number</param>
        private void DBCheck(int count)
        {
            try
            {
                // Finds the teacher by the three name boxes. A row must match them exactly, must
                // not be deleted, and must also be the largest Код among rows whose names merely
                // contain those strings. Example: with surname "Ab" at Код 5 and "Abc" at Код 9
                // (same first name and patronymic), the largest Код is 9. Row 5 then fails the
                // last test and the teacher counts as not found.
                DataTable dtDB = BaseConn.LoadTable(@"SELECT Код
FROM dbo.Преподаватели
WHERE(Фамилия LIKE '" + SqlText(textBoxF.Text) + @"') AND(Имя LIKE '" + SqlText(textBoxI.Text) + @"') AND(Отчество LIKE '" + SqlText(textBoxO.Text) + @"') AND isnull(isDelete, 0) = 0
AND(Код = (SELECT MAX(Код) FROM dbo.Преподаватели WHERE (Фамилия LIKE '%" + SqlText(textBoxF.Text) + @"%') AND(Имя LIKE '%" + SqlText(textBoxI.Text) + @"%') AND(Отчество LIKE '%" + SqlText(textBoxO.Text) + @"%')))");

                #region Проверка существования записи в таблице Преподаватели

                // One match means the teacher is found. Update is enabled, Add is disabled, and
                // Data.PrepID takes that Код.
                if (dtDB.Rows.Count == 1)
                {
                    buttonUpdate.Enabled = true;
                    buttonAdd.Enabled = false;
                    Data.PrepID = Convert.ToInt32(dtDB.Rows[0]["Код"]);

                    // Data.nPrepKafEx becomes 1 when the teacher has any non-deleted department
                    // row for Data.sYear, which IfPrepExist then shows.
                    string sCommand = @"SELECT КодПреподавателя FROM dbo.ПреподавателиКафедры WHERE(КодПреподавателя = '" + Data.PrepID.ToString() + "') AND (УчебныйГод = '" + Data.sYear + "') AND isnull(isDelete, 0) = 0 ";

                    dtDB.Clear();
                    dtDB = BaseConn.LoadTable(sCommand);
                    if (dtDB.Rows.Count != 0)
                    {
                        Data.nPrepKafEx = 1;
                    }
                    else
                    {
                        Data.nPrepKafEx = 0;
                    }
                }
                else if (dtDB.Rows.Count > 1)
                {
                    // More than one match: the first Код that has a department row for the year
                    // becomes Data.PrepID, and the loop stops there.
                    List<int> lID = new List<int>();

                    buttonUpdate.Enabled = true;
                    buttonAdd.Enabled = false;
                    for (int i = 0; i < dtDB.Rows.Count; i++)
                    {
                        lID.Add(Convert.ToInt32(dtDB.Rows[i]["Код"]));
                    }

                    for (int i = 0; i < lID.Count; i++)
                    {
                        string sCommand = @"SELECT КодПреподавателя FROM dbo.ПреподавателиКафедры WHERE(КодПреподавателя = '" + lID[i].ToString() + "') AND (УчебныйГод = '" + Data.sYear + "') AND isnull(isDelete, 0) = 0 ";

                        dtDB.Clear();
                        dtDB = BaseConn.LoadTable(sCommand);
                        if (dtDB.Rows.Count != 0)
                        {
                            Data.nPrepKafEx = 1;
                            Data.PrepID = lID[i];
                            break;
                        }
                        else
                        {
                            Data.nPrepKafEx = 0;
                        }
                    }

                }
                else
                {
                    // No match: Add is enabled and Update disabled. PrepID becomes -1, which
                    // ClickAddProfDev, AddAnotherPrepRecord and IfPrepExist treat as "not in
                    // database".
                    buttonUpdate.Enabled = false;
                    buttonAdd.Enabled = true;
                    Data.PrepID = -1;
                    Data.nPrepKafEx = 0;
                }
                #endregion Проверка существования записи в таблице Преподаватели

                #region Проверка существования записи в таблице НагрузкаПреподУченаяСтепень

                // Data.nDegree becomes 1 when this teacher already links to the degree reference
                // row chosen by the same largest-Код rule that the insert uses. With PrepID -1 it
                // is always 0.
                string sCommand1 = @"SELECT        Код, КодСтепени, Дата, НомерДокумента, КодПреподавателя FROM dbo.НагрузкаПреподУченаяСтепень WHERE(КодСтепени = (SELECT        MAX(Код)
                        FROM            dbo.СправочникУченаяСтепень WHERE(УченаяСтепень LIKE '%" + SqlText(Program.PrepDegree(count)) + @"%'))) AND КодПреподавателя = '" + Data.PrepID.ToString() + @"'";
                dtDB.Clear();
                dtDB = BaseConn.LoadTable(sCommand1);
                if (dtDB.Rows.Count != 0)
                {
                    Data.nDegree = 1;
                }
                else
                {
                    Data.nDegree = 0;
                }
                #endregion Проверка существования записи в таблице НагрузкаПреподУченаяСтепень

                #region Проверка существования записи в таблице НагрузкаПреподУченоеЗвание

                // Sets Data.nStat the same way for the title. ClickUpdate inserts the title only
                // when it is 0.
                string sCommand2 = @"SELECT        Код, КодЗвания, Дата, Номер, КодПреподавателя FROM dbo.НагрузкаПреподУченоеЗвание WHERE(КодЗвания = (SELECT        MAX(Код)
                        FROM            dbo.СправочникУченыеЗвания WHERE(УченоеЗвание LIKE '%" + SqlText(Program.PrepStat(count)) + @"%'))) AND КодПреподавателя = '" + Data.PrepID.ToString() + @"'";
                dtDB.Clear();
                dtDB = BaseConn.LoadTable(sCommand2);
                if (dtDB.Rows.Count != 0)
                {
                    Data.nStat = 1;
                }
                else
                {
                    Data.nStat = 0;
                }

                #endregion Проверка существования записи в таблице НагрузкаПреподУченоеЗвание
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// Load data
        /// </summary>
        private void LoadProfDev()
        {
            try
            {
                // Loads the programme and document details for Data.PrepID. The column names match
                // the FieldName values of the two grid columns. For -1 the grid becomes empty.
                DataTable dtLoadPrepProf = BaseConn.LoadTable("SELECT Программа, РеквизитыДокумента FROM dbo.ПреподавателиПовышенияКвалификации WHERE КодПреподавателя = '" + Data.PrepID.ToString() + "'");
                gridControlProfDev.DataSource = dtLoadPrepProf;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// If prepID exist
        /// </summary>
        private void IfPrepExist()
        {
            try
            {
                // Image index 0 is the red cross and index 1 the green check, by the key names set
                // on imageListOkNo.
                if (Data.PrepID == -1)
                {
                    pictureBoxOkNo1.Image = imageListOkNo.Images[0];
                    labelCheckPrep.Text = @"Преподаватель не найден в базе данных";
                }
                else
                {
                    pictureBoxOkNo1.Image = imageListOkNo.Images[1];
                    labelCheckPrep.Text = @"Преподаватель найден в базе данных";
                }

                // The second indicator reflects the department row for the current year, which
                // DBCheck found.
                if (Data.nPrepKafEx == 1)
                {
                    pictureBoxOkNo2.Image = imageListOkNo.Images[1];
                    labelCheckPrepKaf.Text = @"Преподаватель найден в таблице ПреподавателиКафедры";
                }
                else
                {
                    pictureBoxOkNo2.Image = imageListOkNo.Images[0];
                    labelCheckPrepKaf.Text = @"Преподаватель не найден в таблице ПреподавателиКафедры";
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************
        /// <summary>
        /// The method fills the form fields with the current prep data
        /// </summary>
        private void ButtonClick()
        {
            // Splits the list name on spaces into the three name boxes, so the name needs at least
            // three words. Near the end, DBCheck runs before LoadProfDev and IfPrepExist, because
            // both read the Data.PrepID and the flags that DBCheck sets. asProfDev is filled last,
            // so callers must run this method before ProfDevButtonClick.
            try
            {
                // ***
                textBoxF.Text = Program.PrepFIO(nIter).Split(' ')[0];
                // ***
                textBoxI.Text = Program.PrepFIO(nIter).Split(' ')[1];
                // ***
                textBoxO.Text = Program.PrepFIO(nIter).Split(' ')[2];
                // ***
                if (Program.PrepLevel(nIter).Length == Program.PrepQual(nIter).Length && Program.PrepLevel(nIter).Length == Program.PrepEmpQual(nIter).Length)
                {
                    // Case 1: all three arrays have the same length, for example 2, 2 and 2. The
                    // rows are built automatically, so the manual choice combo boxes are locked.
                    comboBoxPrepLevel.Enabled = false;
                    comboBoxPrepQual.Enabled = false;
                    comboBoxEmpQual.Enabled = false;
                    nSitX = 1;
                }
                else if (Program.PrepLevel(nIter).Length != Program.PrepQual(nIter).Length && Program.PrepQual(nIter).Length == Program.PrepEmpQual(nIter).Length)
                {
                    // Case 2: the level count differs, but the qualification and specialty counts
                    // agree, for example 3, 1 and 1.
                    comboBoxPrepLevel.Enabled = false;
                    comboBoxPrepQual.Enabled = false;
                    comboBoxEmpQual.Enabled = false;
                    nSitX = 2;
                }
                else
                {
                    // Case 3: any other combination, for example 2, 2 and 1. The user picks one
                    // value in each combo box.
                    comboBoxPrepLevel.Enabled = true;
                    comboBoxPrepQual.Enabled = true;
                    comboBoxEmpQual.Enabled = true;

                    // AddRange appends to the existing items, which is why the navigation handlers
                    // clear the three lists before calling this method.
                    comboBoxPrepLevel.Items.AddRange(Program.PrepLevel(nIter));
                    // Throws on an empty array. The catch then shows the message and skips the
                    // rest of this method.
                    comboBoxPrepLevel.SelectedIndex = 0;

                    comboBoxPrepQual.Items.AddRange(Program.PrepQual(nIter));
                    comboBoxPrepQual.SelectedIndex = 0;

                    comboBoxEmpQual.Items.AddRange(Program.PrepEmpQual(nIter));
                    comboBoxEmpQual.SelectedIndex = 0;
                    nSitX = 3;
                }

                if (Program.PrepPost(nIter).Length > 1)
                {
                    // Several posts: the user must choose one. Clearing the list first keeps the
                    // previous teacher's posts out of it.
                    comboBoxPost.Enabled = true;
                    comboBoxPost.Items.Clear();
                    comboBoxPost.Items.AddRange(Program.PrepPost(nIter));
                }
                else
                {
                    // With one post or none, the write paths use the list directly and ignore the
                    // combo box.
                    comboBoxPost.Enabled = false;
                }

                // ***
                comboBoxSovm.SelectedIndex = 0;
                // ***
                DBCheck(nIter);
                // ***
                LoadProfDev();
                // ***
                IfPrepExist();
                // ***
                textBoxStavok.Clear();
                // ***
                asProfDev = Program.PrepProfDev(nIter).Split(';');
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }

        }

        // ***********************************************
        /// <summary>
        /// The method fills the professional development fields
        /// </summary>
        private void ProfDevButtonClick()
        {
            try
            {
                // ***
                if (Data.nDev == 1)
                {
                    // Takes the first date such as "01.02.2020", or a range such as " 2019-2020",
                    // or a single " 2020". Trimming removes the leading space that the last two
                    // forms capture.
                    Regex rgYear = new Regex(@"((\d{1,2})\.(\d{1,2})\.(\d{2,4}))|(\s(20(\d{2})-20(\d{2})))|(\s(20(\d{2})))");
                    // Data.nDev 1 reads the development entries from PrepProfDev_Main(nIter) by
                    // index. An index past the end throws and is reported by the catch.
                    MatchCollection yearMatches = rgYear.Matches(Program.PrepProfDev_Main(nIter)[nDevIter]);

                    if (yearMatches.Count == 0)
                    {
                        textBoxDevYear.Text = "";
                    }
                    else
                    {
                        textBoxDevYear.Text = yearMatches[0].Value.Trim();
                    }

                    // Takes the first text enclosed in straight or angle quotes.
                    Regex rgProg = new Regex(@"(""|«)[A-Яа-я .,;:()-]{1,}(""|»)");
                    MatchCollection progMatches = rgProg.Matches(Program.PrepProfDev_Main(nIter)[nDevIter]);

                    if (progMatches.Count == 0)
                    {
                        textBoxProg.Text = "";
                    }
                    else
                    {
                        // Strips the surrounding quotes: "«Педагогика»" has length 12. Remove(0,1)
                        // gives "Педагогика»", and Remove(10,1) then drops the closing quote.
                        textBoxProg.Text = progMatches[0].ToString().Remove(0, 1).Remove(progMatches[0].Length - 2, 1).Trim();
                    }

                    // Takes the first "№" number, optionally with "ПП" and dash- or dot-separated
                    // groups, or else any run of 11 or 12 digits.
                    Regex rgDocDetails = new Regex(@"№\s?(ПП)?\s?\d{1,}([-\.]?\d{1,})+|\d{11,12}");
                    MatchCollection docMatches = rgDocDetails.Matches(Program.PrepProfDev_Main(nIter)[nDevIter]);
                    if (docMatches.Count == 0)
                    {
                        textBoxDocDetails.Text = "";
                    }
                    else
                    {
                        textBoxDocDetails.Text = docMatches[0].Value.Trim();
                    }

                    // Finds a number followed by whitespace and "ч". For "72 ч" the split keeps
                    // "72".
                    Regex rgHours = new Regex(@"\d{1,}\sч");
                    MatchCollection hoursMatches = rgHours.Matches(Program.PrepProfDev_Main(nIter)[nDevIter]);
                    if (hoursMatches.Count == 0)
                    {
                        textBoxHours.Text = "";
                    }
                    else
                    {
                        textBoxHours.Text = hoursMatches[0].Value.Split(' ')[0].Trim();
                    }

                    // Shows the full source text read-only, so that the user can check what was
                    // extracted.
                    textBoxProfDev.Text = Program.PrepProfDev_Main(nIter)[nDevIter];

                }
                // ***
                if (Data.nDev == 2)
                {
                    // Data.nDev 2 reads from asProfDev. Here any date or any "20xx" counts,
                    // without the leading space that the first form requires.
                    Regex rgYear = new Regex(@"(\d{1,2})\.(\d{1,2})\.(\d{2,4})|(20(\d{2}))");
                    MatchCollection yearMatches = rgYear.Matches(asProfDev[nDevIter]);
                    if (yearMatches.Count == 0)
                    {
                        textBoxDevYear.Text = "";
                    }
                    else
                    {
                        textBoxDevYear.Text = yearMatches[0].Value.Trim();
                    }

                    Regex rgProg = new Regex(@"(""|«)[A-Яа-я .,;:()-]{1,}(""|»)");
                    MatchCollection progMatches = rgProg.Matches(asProfDev[nDevIter]);
                    if (progMatches.Count == 0)
                    {
                        textBoxProg.Text = "";
                    }
                    else
                    {
                        textBoxProg.Text = progMatches[0].ToString().Remove(0, 1).Remove(progMatches[0].Length - 2, 1).Trim();
                    }

                    // The alternatives are tried in order: "№" followed by a space or digit and
                    // 3–12 digits, an 11–12 digit run, "№ ПП" with a number, and "ПП" with a
                    // number.
                    Regex rgDocDetails = new Regex(@"№(\s|\d)\d{3,12}|\d{11,12}|№\s?ПП\s?\d{1,}|ПП\s?\d{1,}");
                    MatchCollection docMatches = rgDocDetails.Matches(asProfDev[nDevIter]);
                    if (docMatches.Count == 0)
                    {
                        textBoxDocDetails.Text = "";
                    }
                    else
                    {
                        textBoxDocDetails.Text = docMatches[0].Value.Trim();
                    }

                    Regex rgHours = new Regex(@"\d{1,}\sч");
                    MatchCollection hoursMatches = rgHours.Matches(asProfDev[nDevIter]);
                    if (hoursMatches.Count == 0)
                    {
                        textBoxHours.Text = "";
                    }
                    else
                    {
                        textBoxHours.Text = hoursMatches[0].Value.Split(' ')[0].Trim();
                    }

                    // Shows the whole ';'-separated part that the fields were taken from.
                    textBoxProfDev.Text = asProfDev[nDevIter];
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }

        }

        #endregion Methods

        #region Form methods

        // ***********************************************

        private void buttonNext_Click(object sender, EventArgs e)
        {
            try
            {
                // Stops at the last teacher. Any exception, including one raised when the list is
                // not loaded, is reported as an empty list.
                if (nIter + 1 < Program.PrepFIO().Length)
                {
                    // Resets the fields that belong to one teacher. Unchecking checkBoxAddAnother
                    // fires its handler, and DBCheck inside ButtonClick then sets the Add button
                    // again.
                    checkBoxAddAnother.Checked = false;
                    comboBoxKaf.SelectedItem = null;
                    comboBoxFormat.SelectedItem = null;
                    nIter++;
                    nDevIter = 0;
                    textBoxProfDev.Clear();
                    // The items must be cleared here, because ButtonClick appends to these lists
                    // in case 3.
                    comboBoxPrepQual.Items.Clear();
                    comboBoxPrepLevel.Items.Clear();
                    comboBoxEmpQual.Items.Clear();
                    textBoxPlace.Clear();
                    textBoxOrgName.Clear();
                    // The teacher fields are filled first, because ProfDevButtonClick reads the
                    // asProfDev that ButtonClick builds.
                    ButtonClick();
                    ProfDevButtonClick();
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************

        private void buttonPrev_Click(object sender, EventArgs e)
        {
            try
            {
                // Stops at the first teacher. It resets the same state as the Next button.
                if (nIter - 1 >= 0)
                {
                    checkBoxAddAnother.Checked = false;
                    comboBoxKaf.SelectedItem = null;
                    comboBoxFormat.SelectedItem = null;
                    nIter--;
                    nDevIter = 0;
                    textBoxProfDev.Clear();
                    comboBoxPrepQual.Items.Clear();
                    comboBoxPrepLevel.Items.Clear();
                    comboBoxEmpQual.Items.Clear();
                    textBoxPlace.Clear();
                    textBoxOrgName.Clear();
                    ButtonClick();
                    ProfDevButtonClick();
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************

        private void buttonNextProfDev_Click(object sender, EventArgs e)
        {
            try
            {
                // The upper bound comes from the source that Data.nDev selects: the list from
                // PrepProfDev_Main for 1, and the asProfDev array for 2. Because nDev has only one
                // value, at most one of the two blocks runs.
                if (Data.nDev == 1 && nDevIter + 1 < Program.PrepProfDev_Main(nIter).Count)
                {
                    nDevIter++;
                    comboBoxFormat.SelectedItem = null;
                    textBoxPlace.Clear();
                    textBoxOrgName.Clear();
                    ProfDevButtonClick();
                }
                if (Data.nDev == 2 && nDevIter + 1 < asProfDev.Length)
                {
                    nDevIter++;
                    comboBoxFormat.SelectedItem = null;
                    textBoxPlace.Clear();
                    textBoxOrgName.Clear();
                    ProfDevButtonClick();
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************

        private void buttonPrevProfDev_Click(object sender, EventArgs e)
        {
            try
            {
                // Only the lower bound needs checking. The shared index is used whichever source
                // is active.
                if (nDevIter - 1 >= 0)
                {
                    nDevIter--;
                    comboBoxFormat.SelectedItem = null;
                    textBoxPlace.Clear();
                    textBoxOrgName.Clear();
                    ProfDevButtonClick();
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************

        private void buttonDelURL_Click(object sender, EventArgs e)
        {
            // Clear raises TextChanged, which enables buttonAddURL again, so the disable has to
            // come after it.
            textBoxURL.Clear();
            buttonAddURL.Enabled = false;
        }

        // ***********************************************

        private void buttonAddURL_Click(object sender, EventArgs e)
        {
            // Stores the URL in Data.sURL before Program.ConnectAsync is started.
            Data.sURL = textBoxURL.Text;
            Program.ConnectAsync();
            // Blocks for 10000 ms before processing pending messages and reading the list, which
            // the next lines do at index 0.
            Thread.Sleep(10000);
            System.Windows.Forms.Application.DoEvents();
            // Starts from the first teacher and fills both groups of fields.
            nIter = 0;
            ButtonClick();
            ProfDevButtonClick();

        }

        // ***********************************************

        private void textBoxURL_TextChanged(object sender, EventArgs e)
        {
            // Any edit re-enables the confirm button that buttonDelURL_Click disables.
            buttonAddURL.Enabled = true;
        }

        // ***********************************************

        private void buttonAddProfDev_Click(object sender, EventArgs e)
        {
            ClickAddProfDev();

        }

        // ***********************************************

        private void buttonUpdate_Click(object sender, EventArgs e)
        {
            // Updates the teacher at the current index. Data.PrepID must already be set by
            // DBCheck, which ClickUpdate also calls first.
            ClickUpdate(nIter);
        }

        // ***********************************************

        private void buttonAdd_Click(object sender, EventArgs e)
        {
            try
            {
                // A checked box adds a further department row to the existing teacher. Otherwise a
                // new teacher is inserted.
                if (checkBoxAddAnother.Checked == true)
                {
                    AddAnotherPrepRecord(nIter);
                }
                else
                {
                    ClickAdd(nIter);
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************

        private void buttonToIter_Click(object sender, EventArgs e)
        {
            try
            {
                // The number typed is 1-based: entering 3 shows nIter 2. Text that is not a number
                // throws and is reported as an empty list.
                if (Convert.ToInt32(textBoxToIter.Text) >= 0 && Convert.ToInt32(textBoxToIter.Text) <= Program.PrepFIO().Length)
                {
                    // Unlike Next and Prev, this path leaves the department, format, place and
                    // organisation fields as they are.
                    nIter = Convert.ToInt32(textBoxToIter.Text) - 1;
                    nDevIter = 0;
                    textBoxProfDev.Clear();
                    comboBoxPrepQual.Items.Clear();
                    comboBoxPrepLevel.Items.Clear();
                    comboBoxEmpQual.Items.Clear();
                    ButtonClick();
                    ProfDevButtonClick();
                }
                else
                {
                    MessageBox.Show("Преподавателей по данной ссылке: " + Program.PrepFIO().Length.ToString());
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        // ***********************************************

        private void checkBoxAddAnother_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // Add stays available when adding another assignment or when the teacher is not in
                // the database. Otherwise only Update applies.
                if (checkBoxAddAnother.Checked == true || Data.PrepID == -1)
                {
                    buttonAdd.Enabled = true;
                }
                else
                {
                    buttonAdd.Enabled = false;
                }
            }
            catch
            {
                MessageBox.Show("Список пуст!", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }

        }

        // ***********************************************

        private void buttonManual_Click(object sender, EventArgs e)
        {
            try
            {
                Process myProc = new Process();
                // Reads InstallPath from the 32-bit view of the local machine registry, with the
                // key opened for writing. A missing key makes OpenSubKey return null, and the call
                // that follows throws, which leads to the fallback below.
                string sDir = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"SOFTWARE\WOW6432Node\DORVONOR Laboratory\Setup\", true).GetValue("InstallPath").ToString();
                // Makes sure the folder ends in a backslash: "C:\App" becomes "C:\App\", and the
                // path then ends in "Doc\PrepsAdding.docx".
                if (sDir.LastIndexOf(@"\") != sDir.Length - 1)
                {
                    sDir += @"\";
                }

                myProc.StartInfo.FileName = sDir + @"Doc\PrepsAdding.docx";
                OpenDoc(myProc);
            }
            catch (Exception)
            {
                // Fallback: looks for the same relative document beside the executable.
                try
                {
                    Process myProc = new Process();
                    // The folder of the exe (under Mono the process's main module is mono itself).
                    string sDir = Application.StartupPath;
                    // Same trailing-backslash rule as above.
                    if (sDir.LastIndexOf(@"\") != sDir.Length - 1)
                    {
                        sDir += @"\";
                    }

                    myProc.StartInfo.FileName = sDir + @"Doc\PrepsAdding.docx";
                    OpenDoc(myProc);
                }
                catch (Exception ex)
                {
                    // The message is shown only when both locations fail.
                    MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        /// <summary>
        /// Starts the document. Mono's shell execute does not start xdg-open, so on Unix the
        /// document is handed to it as a file path.
        /// </summary>
        internal static void OpenDoc(Process proc)
        {
            if (Environment.OSVersion.Platform == PlatformID.Unix)
            {
                // Turns backslashes into slashes and quotes the path: "dir\Doc\PrepsAdding.docx"
                // becomes "dir/Doc/PrepsAdding.docx", passed as a single argument.
                proc.StartInfo = new ProcessStartInfo("xdg-open", "\"" + proc.StartInfo.FileName.Replace('\\', '/') + "\"") { UseShellExecute = false };
            }
            // On other platforms the ProcessStartInfo prepared by the caller, holding only
            // FileName, is started as it is.
            proc.Start();
        }
        #endregion Form methods

    }
}
