/*
 * Validates the current plan held in PRow and the plds dataset and collects readable messages. It
 * also reshapes an SPO plan between two base variants by shifting courses, hours and schedule
 * cells. SpecCheck creates a two-column result table (plan file name, message) and passes it to
 * SpecCheckCallario, which appends rows and calls the CheckGIA overloads for the detailed norm
 * checks. The rebuild methods first delete rows, then call MovePlanItem and MoveScheduler with the
 * same delta, and only then change PRow's term and base. SavePreemInfo and DeleteOldRow write
 * straight to the database through Global, while the rest edit dataset rows in memory.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Runtime.ExceptionServices;
using FastReport;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Copies links for plan plId into the database, re-pointed so that PlanID becomes the
        /// current plan (PRow.Код), and creates or updates one row per parent.
        /// </summary>
        private bool SavePreemInfo(int plId)
        {
            // With no current plan there is nothing to point the links at, so this counts as a
            // failure.
            if (PRow == null)
                return false;

            // Holds the ID of an existing database row for the current plan and parent; it is set
            // again on every iteration, so nothing carries over between rows.
            var c = 0;
            try
            {
                // Each row is skipped when its ParentID is null or already equals the current
                // plan. It is also skipped when the parent plan no longer exists in Планы, or when
                // the reverse link (PlanID = parent, ParentID = current plan) is already stored.
                // Otherwise a lookup result of 0 means no row exists, and an INSERT is built.
                // PlanOOP, ParentOOP and Type are listed only when not null, so their column list
                // and value list always stay aligned. Any other result updates the row with that
                // ID.
                foreach (dsSOLBEFEN.PreemInfoRow row in plds.PreemInfo.Select($"PlanID = {plId}"))
                {
                    // обрабатываем только элементы с подставленным корнем
                    if (row.IsParentIDNull() || row.ParentID == PRow.Код)
                        continue;

                    // подчиненный план не должен быть удален
                    if (Global.GetValueIsDBNull(
                            Global.ExecuteScalar($"Select Count(Код) From Планы Where Код = {row.ParentID}")) <= 0)
                        continue;

                    // если уже есть вторая часть, то пропускаем и данный элемент
                    if (Global.GetValueIsDBNull(
                            Global.ExecuteScalar(
                                $"Select Count(ID) From PreemInfo Where PlanID = {row.ParentID} AND ParentID = {PRow.Код}")) > 0)
                        continue;

                    // проверяем, если существует строка для текущего плана и текущего родительского объекта
                    c = (int)Global.GetValueIsDBNull(
                            Global.ExecuteScalar($"Select TOP(1) ID From PreemInfo Where PlanID = {PRow.Код} AND ParentID = {row.ParentID}"));

                    // создаем новую строку
                    if (c == 0)
                        Global.ExecuteNonQuery($"INSERT INTO PreemInfo (PlanID, ParentID" +
                                                   $"{(row.IsPlanOOPNull() ? "" : ", PlanOOP")}" +
                                                   $"{(row.IsParentOOPNull() ? "" : ", ParentOOP")}" +
                                                   $"{(row.IsTypeNull() ? "" : ", Type")}" +
                                                   $") VALUES ({PRow.Код}, {row.ParentID}" +
                                                   $"{(row.IsPlanOOPNull() ? "" : ", " + row.PlanOOP)}" +
                                                   $"{(row.IsParentOOPNull() ? "" : ", " + row.ParentOOP)}" +
                                                   $"{(row.IsTypeNull() ? "" : ", " + row.Type)}" +
                                               ")", null);
                    else // обновляем существующую
                        Global.ExecuteNonQuery($"UPDATE PreemInfo SET PlanID = {PRow.Код}" +
                                                  $", ParentID = {row.ParentID}" +
                                                  $"{(row.IsPlanOOPNull() ? "" : ", PlanOOP = " + row.PlanOOP)}" +
                                                  $"{(row.IsParentOOPNull() ? "" : ", ParentOOP = " + row.ParentOOP)}" +
                                                  $"{(row.IsTypeNull() ? "" : ", Type = " + row.Type)}" +
                                                  $" WHERE ID = {c}", null);
                }
            }
            catch
            {
                // Any exception from the queries or casts ends processing here. Rows already
                // written before the failure stay written.
                return false;
            }

            // Also reached when no row qualified, so true does not mean that anything was written.
            return true;
        }

        /// <summary>
        /// Removes the schedule, hours, practices and special-work data that the database holds for
        /// plan plId. The ПланыСтроки rows themselves are kept.
        /// </summary>
        public void DeleteOldRow(int plId)
        {
            Global.ExecuteNonQuery("DELETE FROM ПланыГрафики WHERE КодПлана = " + plId, null);
            // Hours are matched through their line in ПланыСтроки, so this must run while those
            // lines still carry КодПлана = plId.
            Global.ExecuteNonQuery(
                "DELETE FROM ПланыЧасы WHERE EXISTS (SELECT Код FROM dbo.ПланыСтроки WHERE dbo.ПланыСтроки.Код = dbo.ПланыЧасы.КодСтроки AND dbo.ПланыСтроки.КодПлана = " +
                plId + ")", null);
            Global.ExecuteNonQuery("DELETE FROM ПланыПрактики WHERE КодПлана = " + plId, null);
            Global.ExecuteNonQuery(
                "DELETE FROM dbo.ПланыСпецРаботыКафедры WHERE EXISTS (SELECT Код FROM dbo.ПланыСпецРаботы WHERE dbo.ПланыСпецРаботы.Код = dbo.ПланыСпецРаботыКафедры.КодПланыСпецРаботы AND dbo.ПланыСпецРаботы.КодПлана = " +
                plId + ")", null);
            Global.ExecuteNonQuery("DELETE FROM ПланыСпецРаботы WHERE КодПлана = " + plId, null);
        }

        /// <summary>
        /// Returns the ЧислоОбучающихся of the contingent row for this plan and course. If several
        /// rows match, the last non-null one found wins; the values are not summed. For example,
        /// rows holding 25 and 30 give 30, and no row gives 0.
        /// </summary>
        public int GetStudentCount(int planId, int kurs)
        {
            var count = 0;

            var foundRows = plds.ПланыКонтингент.Select($"(КодПлана = {planId}) AND (Курс = {kurs})");
            foreach (var foundRow in foundRows)
            {
                if (foundRow["ЧислоОбучающихся"] != DBNull.Value)
                    count = Convert.ToInt32(foundRow["ЧислоОбучающихся"]);
            }

            return count;
        }

        /// <summary>
        /// Runs a query on Global.cnn into a new table. SqlDataAdapter.Fill opens the connection
        /// itself when it is closed and returns it to that state afterwards.
        /// </summary>
        public static DataTable OpenTable(string sqlQuery)
        {
            var dataTabledata = new DataTable();
            var sqlDataAdapter = new SqlDataAdapter(sqlQuery, Global.cnn);
            sqlDataAdapter.Fill(dataTabledata);
            // The table is named after the query text, so callers can tell from the table which
            // query filled it.
            dataTabledata.TableName = sqlQuery;
            return dataTabledata;
        }

        /// <summary>
        /// Entry point of the checks. Every call returns a fresh table with the columns План and
        /// Подробности, even when no check ran.
        /// </summary>
        public DataTable SpecCheck(string code, bool isRatified)
        {
            var resdt = new DataTable();
            if (resdt.Columns["План"] == null)
                resdt.Columns.Add("План", typeof(string));
            if (resdt.Columns["Подробности"] == null)
                resdt.Columns.Add("Подробности", typeof(string));
            // Only code "3116" has a check set. Any other code returns the empty table.
            switch (code)
            {
                case "3116":
                    SpecCheckCallario(ref resdt, isRatified);
                    break;
            }

            return resdt;
        }

        /// <summary>
        /// Общая проверка плана спо/вo
        /// </summary>
        /// <param name="isRatified">true, если план утверждается</param>
        private void SpecCheckCallario(ref DataTable res, bool isRatified)
        {
            // Runs before any check reads the plan or dataset rows.
            SetExtentionTable();

            // Without КодООП the later checks have nothing to compare against, so this single
            // message is the only result.
            if (PRow.IsКодООПNull())
            {
                res.Rows.Add(PRow.ИмяФайла, "Не указано направление/специальность!");
                return;
            }

            if (PRow.IsКодОрганизацииNull())
                res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Образовательная организация");
            if (PRow.IsКодФакультетаNull())
                res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Факультет");
            if (PRow.IsКодПрофКафедрыNull())
                res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Кафедра");
            if (PRow.IsГодНачалаПодготовкиNull() || PRow.ГодНачалаПодготовки < 2000)
                res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Год начала подготовки");
            if (PRow.IsУчебныйГодNull() || PRow.УчебныйГод == "")
                res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Учебный год");
            // Reported only when both the term in years and the term in months are missing or
            // zero. Either one alone is enough.
            if (PRow.IsСрокОбученияNull() || PRow.СрокОбучения == 0)
            {
                if (PRow.IsСрокОбученияМесяцевNull() || PRow.СрокОбученияМесяцев == 0)
                    res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Срок обучения");
            }

            // проверка профиля
            if (plds.ПланыПрофили.Count == 0)
            {
                res.Rows.Add(PRow.ИмяФайла, "Не указан профиль");
            }
            else
            {
                // должен быть утвержден профиль
                if (PRow.IsКодАктивногоООПNull() || PRow.КодАктивногоООП == PRow.КодООП)
                    res.Rows.Add(PRow.ИмяФайла, "Не выбран активный профиль");
            }

            // oopName may be null when the profile's ООП is not in plds.ООП; the message then
            // shows empty quotes.
            var oopName = "";
            foreach (dsSOLBEFEN.ПланыПрофилиRow pp in plds.ПланыПрофили.Select("КодООП is not null"))
            {
                oopName = plds.ООП.FindByКод(pp.КодООП)?.Название;
                if (pp.IsКодФакультетаNull())
                    res.Rows.Add(PRow.ИмяФайла, $"Для профиля '{oopName}' не указан факультет");
                if (pp.IsКодПодразделенияNull())
                    res.Rows.Add(PRow.ИмяФайла, $"Для профиля '{oopName}' не указана кафедра");
                if (pp.IsКвалификацияNull() || pp.Квалификация == "")
                    res.Rows.Add(PRow.ИмяФайла, $"Для профиля '{oopName}' не указана квалификация");
            }

            if (PRow.IsКвалификацияNull() || PRow.Квалификация == "")
                res.Rows.Add(PRow.ИмяФайла, "Не заполнено поле Квалификация");

            // A single message is added however many contingent rows have a course above zero and
            // any non-zero count.
            if (plds.ПланыКонтингент.Select(
                    "Курс > 0 AND (ЧислоГрупп > 0 OR ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0)")
                .Length > 0)
                res.Rows.Add(PRow.ИмяФайла, "В Графике указаны данные по контингенту, что недопустимо");

            //- Проверка допустимости видов работ ВЗ
            string var = string.Concat(Global.ExecuteScalar("Select Значение From Параметры Where Параметр='AllowVZ'"));
            // The parameter value is pasted straight into an IN list, so it has to be a
            // comma-separated list of work-type codes. A missing value becomes "" through
            // string.Concat, and the check is then skipped.
            if (var != "")
            {
                string listspr = "";
                // Collects the codes of work types whose type is set and is neither 7 nor 8,
                // joined with ", ". For example, codes 3 and 5 give "3, 5".
                foreach (dsSOLBEFEN.СправочникВидыРаботRow row in plds.СправочникВидыРабот.Select(
                             "КодТипРабот is not null AND КодТипРабот not in (" + 7 + ", " +
                             8 + ")"))
                    listspr += (listspr == "" ? "" : ", ") + row.Код;

                // One message per selected work type that is in that list but not allowed by the
                // parameter. An empty list skips the check, because "in ()" would not be a valid
                // filter.
                if (listspr != "")
                    foreach (dsSOLBEFEN.ВыбранныеВидыРаботRow row in
                             plds.ВыбранныеВидыРабот.Select($"КодВидаРабот in ({listspr}) AND КодВидаРабот not in ({var})"))
                        res.Rows.Add(PRow.ИмяФайла,
                            "В Плане используется недопустимый вид работ: " +
                            plds.СправочникВидыРабот.FindByКод(row.КодВидаРабот)?["Название"]);
            }

            //Проверка разбиения Практик - обязательное указание кафедры во вкладке Практики (для практик и кафедр для научно-исследовательских работ)
            DataRow[] rowspisnips =
                plds.ПланыСтроки.Select(
                    $"ТипОбъекта={(int)TypeModule.Practice} and HideInTabPract <> 1 and (ВидОбъекта={(int)TypeView.Practice} or ВидОбъекта={(int)TypeView.ResearchWork})");

            // The filter is built as the practice work type plus an OR group of object codes.
            // Practice rows 10 and 12 give "КодВидаРаботы=P and (КодОбъекта=10 or КодОбъекта=12)".
            // With no matching rows, only the work-type condition is left.
            string fil = "КодВидаРаботы=" + (int)TypeWork.Practice + (rowspisnips.Length == 0 ? "" : " and (");

            // The last character tells whether this is the first code after the opening
            // parenthesis. Only later codes get the " or " prefix.
            foreach (DataRow rowpisnip in rowspisnips)
                fil += (fil.Substring(fil.Length - 1, 1) == "(" ? "КодОбъекта=" : " or КодОбъекта=") +
                       rowpisnip["Код"];

            if (rowspisnips.Length != 0)
                fil += ")";

            // Each practice-hours row needs at least one split row with a department and some
            // weeks or days.
            foreach (dsSOLBEFEN.ПланыНовыеЧасыRow rowpn in plds.ПланыНовыеЧасы.Select(fil))
            {
                var rowspn =
                    plds.ПланыРазбиения.Select($"КодПланыНовыеЧасы = {rowpn.Код} AND КодКафедры is not null AND (Недель > 0 OR Дней > 0)");

                // The first message is added when no split row qualifies.
                if (rowspn.Length == 0)
                    res.Rows.Add(PRow.ИмяФайла,
                        $"{rowpn["Название"]} ({rowpn["Курс"]}-й курс) /  Не указана кафедра во вкладке Практики");

                // The second message is added once for each split row that carries a student
                // count, because practice splits must not hold contingent data.
                foreach (dsSOLBEFEN.ПланыРазбиенияRow row in rowspn)
                    if (!row.IsКоличествоСтудентовNull() && row.КоличествоСтудентов > 0)
                        res.Rows.Add(PRow.ИмяФайла,
                            $"{rowpn["Название"]} ({rowpn["Курс"]}-й курс) /  Указаны данные по контингенту, что недопустимо");
            }

            // проверки новых строк раздела D
            if (PRow.  КодУровняОбразования == (int)Levels.VO
                || PRow.КодУровняОбразования == (int)Levels.SPOPP
                || PRow.КодУровняОбразования == (int)Levels.SPOPK)
            {
                // With profiles, the ГИА check runs once for each profile's ООП. Without profiles,
                // it runs once with prof 0, which makes CheckGIA use the plan's own КодООП.
                if (plds.ПланыПрофили.Count > 0)
                {
                    foreach (dsSOLBEFEN.ПланыПрофилиRow pp in plds.ПланыПрофили.Select("КодООП is not null"))
                        CheckGIA(ref res, pp.КодООП);
                }
                else
                    CheckGIA(ref res);
            }

            // проверки, которые выполняются только при утверждении работы
            if (isRatified)
            {
                // Stays null when the ООП is not in plds.ООП. Both comparisons below are then
                // skipped, and only the missing-value messages can still appear.
                dsSOLBEFEN.ООПRow oopRow = null;
                if (!PRow.IsКодООПNull())
                    oopRow = plds.ООП.FindByКод(PRow.КодООП);

                if (PRow.IsДатаГОСаNull() || PRow.ДатаГОСа == DateTime.MinValue)
                    res.Rows.Add(PRow.ИмяФайла, "Не указана дата утверждения стандарта");
                else if (oopRow != null)
                {
                    // The two dates are compared as short date strings, so time parts are ignored
                    // and both sides use the same culture format.
                    if (!oopRow.IsДатаДокументаNull())
                        if (PRow.ДатаГОСа.ToShortDateString() != oopRow.ДатаДокумента.ToShortDateString())
                            res.Rows.Add(PRow.ИмяФайла,
                                $"Дата утверждения стандарта в плане ({PRow.ДатаГОСа.ToShortDateString()}) не соответствует данным в базе ({oopRow.ДатаДокумента.ToShortDateString()})");
                }

                if (PRow.IsНомерФГОСNull())
                    res.Rows.Add(PRow.ИмяФайла, "Не указан номер утверждения стандарта");
                else
                {
                    // A database number that is null or empty is not compared, so the plan's
                    // number passes.
                    if (oopRow != null)
                        if (!oopRow.IsНомерДокументаNull())
                            if (oopRow.НомерДокумента != "")
                                if (PRow.НомерФГОС != oopRow.НомерДокумента)
                                    res.Rows.Add(PRow.ИмяФайла,
                                        $"Номер утверждения стандарта в плане ({PRow.НомерФГОС}) не соответствует данным в базе ({oopRow.НомерДокумента})");
                }
            }
        }

        /// <summary>
        /// Проверка состава итоговой государственной аттестации - численные показатели
        /// </summary>
        /// <param name="prof">Профиль</param>
        private void CheckGIA(ref DataTable res, int prof = 0)
        {
            // Exactly one of these flags picks the norm set below. For any other level all three
            // are false, and the VO/SPOPP branches' alternatives apply.
            var bak = PRow.КодУровняОбразования == (int)Levels.VO;
            var gak = PRow.КодУровняОбразования == (int)Levels.SPOPP;
            var ak = PRow.КодУровняОбразования == (int)Levels.SPOPK;

            var oopName = plds.ООП.FindByКод(prof == 0 ? PRow.КодООП : prof)?.Название;

            var ltgiafilter = GetGIAFilter("КодВидаРаботы", prof);

            // Type 1 commissions are checked here. Any row numbered above 1 is reported once, as a
            // single commission is expected.
            const int k = 1;
            if (plds.ПланыРазбиения.Select(ltgiafilter + $" AND НомерКомиссии > 1 AND Тип = {k}").Length > 0)
                res.Rows.Add(PRow.ИмяФайла, GAK_Name(k) + " / обнаружено несколько комиссий, что недопустимо!");

            // количество комиссий 
            var tcomis = (int)Global.GetValueIsDBNull(
                plds.ПланыРазбиения.Compute("Max(НомерКомиссии)", ltgiafilter + $" AND Тип = {k}"));

            // Worked norms: for VO, code 52 expects one row with 19 per student, codes 53 and 54
            // expect no rows, and code 55 expects one row at .5 that includes the named admission
            // entry. For SPOPK, 52 expects 22 and 53 expects .5, each once. Code 54 expects one
            // row at 4, and code 55 expects no rows and no names. Every row must have 0 students.
            CheckGIA(ref res, ltgiafilter, k, 1, 52, bak ? 19 : (gak ? 20 : 22), 1, 0);
            CheckGIA(ref res, ltgiafilter, k, 1, 53, bak ? 0 : gak ? 4 : .5M, bak ? 0 : 1, 0);
            CheckGIA(ref res, ltgiafilter, k, 1, 54, ak ? 4 : 0, ak ? 1 : 0, 0);
            CheckGIA(ref res, ltgiafilter, k, 1, 55, ak ? 0 : .5M, ak ? 0 : 1, 0,
                ak ? null : new[] { "Допуск к защите ВКР по выпускающей кафедре" });
            // tcomis is the highest commission number found. When it is 0, the loop body does not
            // run and codes 56 to 58 are not checked.
            for (var n = 1; n <= tcomis; n++)
            {

                CheckGIA(ref res, ltgiafilter, k, n, 56, gak ? 1 : .5M, 1, 0);
                CheckGIA(ref res, ltgiafilter, k, n, 57, .5M, 5, 0);
                CheckGIA(ref res, ltgiafilter, k, n, 58, 0, 0, 0);
            }
        }

        /// <summary>
        /// Проверка данных ГИА в плане
        /// </summary>
        /// <param name="res">датаблица с ошибками</param>
        /// <param name="giafilter">Фильтр Разбивки</param>
        /// <param name="tcomis">Тип комиссии</param>
        /// <param name="n">Номер комиссии</param>
        /// <param name="code">Код строки в Разбивке "Наименование вида работ"</param>
        /// <param name="n_ons">Количество часов на 1 студента</param>
        /// <param name="count">Количество записей для Кода в плане</param>
        /// <param name="n_stud">Количество студентов</param>
        /// <param name="arr_name">Уточнение поля "Наименование" по вкладкам ИГА, для ВКР, ГЭ, ФЭ. Определяет наличие обязательных записей в плане.</param>
        private void CheckGIA(ref DataTable res, string giafilter, int tcomis, int n, int code, decimal n_ons,
            int count, int n_stud, string[] arr_name = null)
        {
            // For commission 1, rows with НомерКомиссии 0 are counted as well, so rows without a
            // commission number belong to the first commission.
            var rows = plds.ПланыРазбиения.Select(giafilter + $" AND Тип = {tcomis}" + $" AND КодВидаРаботы = {code}" +
                                                  $" AND (НомерКомиссии = {n}" + (n == 1 ? " OR НомерКомиссии = 0" : "") +
                                                  ")");

            var codes = plds.СправочникВидыРабот.FindByКод(code)?.Название;

            // The wording depends on whether some rows exist in the wrong number or none exist at
            // all. Both versions end with the expected count.
            if (rows.Length != count)
                res.Rows.Add(PRow.ИмяФайла,
                    $"{GAK_Name(code)} / Комиссия {n} / {codes}" +
                    (rows.Length > 0 ? $" / Число записей указанного вида ({rows.Length}) не соответствует" :
                        " / Отсутствуют записи указанного вида при") + $" норме: {count}");

            // Every matching row is compared with the per-student norm and the student count on
            // its own, so one bad row can add two messages.
            foreach (dsSOLBEFEN.ПланыРазбиенияRow row in rows)
            {
                var dsons = (decimal)Global.GetValueIsDBNull(row["НормативНаСтуд"]);
                var dstud = (int)Global.GetValueIsDBNull(row["КоличествоСтудентов"]);
                if (dsons != n_ons) res.Rows.Add(PRow.ИмяФайла,
                    $"{GAK_Name(code)} / Комиссия {n} / {codes} / Значение {dsons} не соответствует норме: {n_ons}");
                if (dstud != n_stud) res.Rows.Add(PRow.ИмяФайла,
                    $"{GAK_Name(code)} / Комиссия {n} / {codes} / Число обучающихся ({dstud}) не соответствует норме: {n_stud}");
                // Names are compared case-insensitively after Global.TrueStringShort on both
                // sides. A match overwrites that entry of the caller's array with "check", and
                // break lets one row tick off at most one name.
                if (arr_name != null)
                    for (var i = 0; i < arr_name.Length; i++)
                        if (Global.TrueStringShort(row["Наименование"].ToString()).ToLower() ==
                            Global.TrueStringShort(arr_name[i]).ToLower())
                        {
                            arr_name[i] = "check";
                            break;
                        }
            }

            // Any name still not ticked off is reported. With no rows at all, every required name
            // is reported in addition to the count message.
            if (arr_name != null)
                foreach (var t in arr_name)
                    if (t != "check")
                        res.Rows.Add(PRow.ИмяФайла,
                            $"{GAK_Name(code)} / Комиссия {n} / {codes} / Отсутствует запись с наименованием '{t}'");
        }

        /// <summary>
        /// True when any block of the current plan with СтарыйКод 60, or any of its nested blocks,
        /// holds a discipline line that has hours.
        /// </summary>
        public bool HasSPO_BlockOOP()
        {
            foreach (dsSOLBEFEN.ПланыЦиклыRow b in plds.ПланыЦиклы.Select($"КодПлана = {PRow.Код} AND СтарыйКод = {60}"))
                if (HasDiscInBlock(b))
                    return true;

            return false;
        }

        /// <summary>
        /// Same search as HasSPO_BlockOOP, but for PM-type lines, and hours are not required.
        /// </summary>
        public bool HasModuleSPO_BlockOOP()
        {
            foreach (dsSOLBEFEN.ПланыЦиклыRow b in plds.ПланыЦиклы.Select($"КодПлана = {PRow.Код} AND СтарыйКод = {60}"))
                if (HasObjectsInBlock(b, new[] { (int)TypeModule.PM }, false))
                    return true;

            return false;
        }

        private bool HasDiscInBlock(dsSOLBEFEN.ПланыЦиклыRow block)
        {
            return HasObjectsInBlock(block, new[] { (int)ModuleType.Discipline }, true);
        }

        /// <summary>
        /// Looks for matching lines first in the block itself and then in each child block through
        /// КодРодителя. The recursion relies on the parent links forming a tree.
        /// </summary>
        public bool HasObjectsInBlock(dsSOLBEFEN.ПланыЦиклыRow block, int[] types, bool withHours)
        {
            var typeString = "";

            // A null or empty types array adds no type condition, so lines of every type count.
            if (types != null && types.Length > 0)
                typeString = " AND ТипОбъекта IN (" + string.Join(",", types) + ")";

            // When withHours is false, the first line found is enough. The sort order does not
            // change the boolean result.
            foreach (dsSOLBEFEN.ПланыСтрокиRow c in plds.ПланыСтроки.Select(
                         $"КодПлана = {PRow.Код} AND КодБлока = {block.Код}{typeString}", $"УровеньВложения DESC"))
                if (!withHours || c.GetПланыНовыеЧасыRows().Length > 0)
                    return true;

            foreach (dsSOLBEFEN.ПланыЦиклыRow cb in plds.ПланыЦиклы.Select($"КодПлана = {PRow.Код} AND КодРодителя = {block.Код}"))
                if (HasObjectsInBlock(cb, types, withHours))
                    return true;

            return false;
        }

        /// <summary> Перестроение плана СПО ссо на основе ОПП СПО
        /// </summary>
        public void RebuildPlanSPO_9To11()
        {
            // Converts toward the longer term. It removes the blocks with СтарыйКод 60 and empty
            // lines, then shifts courses and schedule down by one and shortens СрокОбучения.
            if (PRow == null)
                return;

            // Blocks are deleted before the course shift. DataTable.Select skips deleted rows, so
            // MovePlanItem no longer sees their lines.
            foreach (dsSOLBEFEN.ПланыЦиклыRow b in plds.ПланыЦиклы.Select($"КодПлана = {PRow.Код} AND СтарыйКод = {60}"))
                DeleteAllDiscInBlock(b);
            // Lines with no department and no discipline name are removed before the shift.
            DeleteAllRows(plds.ПланыСтроки.Select("IsNull(КодКафедры,0)=0 and (Дисциплина='' or Дисциплина is null)"));
            MovePlanItem(-1); // перенос курсов в позиции плана
            MoveScheduler(-1); // перенос графика

            // The term is reduced only when it is at least 1, so it never drops below zero.
            if (!PRow.IsСрокОбученияNull() && PRow.СрокОбучения >= 1)
                PRow.СрокОбучения -= 1;

            PRow.КодБазы = 4;
        }

        /// <summary>
        ///     Добавление вспомогательной строки на графике
        /// </summary>
        /// <returns>созданная строка</returns>
        private dsSOLBEFEN.ПланыГрафикиЯчейкиRow AddGrElement(int weeknum, int firstweek, int course, int sem,
            int elnum, int cnte, int vd = (int)TypeView.FaceAndHome, DateTime? date = null)
        {
            // The new cell belongs to the current plan's schedule (PRow.КодГрафика) and is added
            // to the table, so it becomes part of the dataset's pending changes.
            var drtogo = plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
            drtogo.КодГрафика = PRow.КодГрафика;
            drtogo.КодВидаДеятельности = vd;
            drtogo.НомерНедели = (short)weeknum;
            drtogo.НомерПервойНедели = (short)firstweek;
            // The casts to byte and short are unchecked, so the part number, part count and
            // semester must fit in a byte, and the week numbers and course must fit in a short.
            drtogo.НомерЧастиНедели = (byte)elnum;
            drtogo.КоличествоЧастейВНеделе = (byte)cnte;
            drtogo.Курс = (short)course;
            drtogo.Семестр = (byte)sem;
            // Without a date, the column is set to DBNull.
            if (date != null)
                drtogo.DateElementGYP = date.Value;
            else
                drtogo.SetDateElementGYPNull();
            plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(drtogo);
            return drtogo;
        }

        /// <summary>
        /// Deletes the block's lines, the complex forms linked to them, its child blocks and
        /// finally the block itself, so children always go before their parent.
        /// </summary>
        private void DeleteAllDiscInBlock(dsSOLBEFEN.ПланыЦиклыRow block)
        {
            // Lines are taken deepest nesting first, so nested lines are deleted before the lines
            // above them.
            foreach (dsSOLBEFEN.ПланыСтрокиRow ps in plds.ПланыСтроки.Select($"КодПлана = {PRow.Код} AND КодБлока = {block.Код}",
                                                                         $"УровеньВложения DESC"))
            {
                // Every complex form of the plan that links to this line is deleted. Forms already
                // deleted drop out of later Select calls.
                foreach (dsSOLBEFEN.КомплексныеФКRow cfk in plds.КомплексныеФК.Select($"КодПлана = {PRow.Код}"))
                {
                    if (plds.Строки_КомплексныеФК.Select($"КодКомплекснойФК = {cfk.Код} AND КодСтроки = {ps.Код}").Length > 0)
                        cfk.Delete();
                }

                ps.Delete();
            }

            foreach (dsSOLBEFEN.ПланыЦиклыRow b in plds.ПланыЦиклы.Select($"КодПлана = {PRow.Код} AND КодРодителя = {block.Код}"))
                DeleteAllDiscInBlock(b);
            block.Delete();
        }

        /// <summary>
        ///     Смещение позиций на плане
        /// </summary>
        /// <param name="delta">На сколько смещать</param>
        public void MovePlanItem(int delta)
        {
            // The done list is shared by all lines, so a complex form linked to several lines has
            // its Курс shifted only once.
            List<int> done = new List<int>();
            foreach (dsSOLBEFEN.ПланыСтрокиRow pi in plds.ПланыСтроки.Select())
            {
                MovePlanItem(pi, delta, done);
            }
        }

        /// <summary>
        ///     Смещение позиции на плане
        /// </summary>
        /// <param name="pi">Строка плана</param>
        /// <param name="delta">На сколько смещать</param>
        private void MovePlanItem(dsSOLBEFEN.ПланыСтрокиRow pi, int delta, List<int> done)
        {
            // A call without a list still works, but it then has no memory of forms already
            // shifted.
            if (done == null)
                done = new List<int>();
            if (delta == 0) return;
            // en and em are the lowest and highest courses among this line's hours. The shift is
            // clamped so that no course leaves the range 1..CountC.
            int en = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Min(Курс)", $"КодОбъекта = {pi.Код}"));
            int em = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Max(Курс)", $"КодОбъекта = {pi.Код}"));
            // For example, with en = 1 and delta = -1 the shift becomes 0, so a line already at
            // course 1 stays put. With en = 3 it stays -1. Going up, em = CountC gives 0.
            if (delta < 0)
                delta = Math.Max(0, Math.Min(en - 1, Math.Abs(delta))) * -1;
            else
                delta = Math.Min(CountC - em, delta);
            if (delta == 0) return;

            // Complex forms are shifted by the delta clamped for the first line that reaches them.
            DataRow[] rows = plds.КомплексныеФК.Select($"КодПлана = {PRow.Код}");
            for (int i = 0; i < rows.Length; i++)
            {
                var cfk = (dsSOLBEFEN.КомплексныеФКRow)rows[i];
                // The RowState test comes first, because reading a column of a deleted row throws.
                // Enumerating the table directly, unlike Select, includes deleted rows.
                var pscf = plds.Строки_КомплексныеФК
                    .Where(it => it.RowState != DataRowState.Deleted
                        && !it.IsКодКомплекснойФКNull()
                        && it.КодКомплекснойФК == cfk.Код
                        && !it.IsКодСтрокиNull()
                        && it.КодСтроки == pi.Код)
                    .ToArray();
                if (pscf.Length == 0)
                    continue;
                // A form with a null course still lets its link rows shift. Only the form's own
                // course is left alone.
                if (!cfk.IsКурсNull() && !done.Contains(cfk.Код))
                {
                    done.Add(cfk.Код);
                    cfk.Курс += (short)delta;
                }
                // The link rows of this line are shifted every time. Each one belongs to a single
                // line, so this happens once per line.
                pscf.Where(it => !it.IsКурсNull()).ToList().ForEach(it => it.Курс += (short)delta);
            }

            foreach (dsSOLBEFEN.ПланыНовыеЧасыRow nh in plds.ПланыНовыеЧасы.Select($"КодОбъекта = {pi.Код}"))
            {
                if (!nh.IsКурсNull())
                    nh.Курс += (short)delta;
            }
        }

        /// <summary>
        ///     Смещение графика
        /// </summary>
        /// <param name="delta">На сколько смещать</param>
        public void MoveScheduler(int delta)
        {
            // Only the schedule of the current plan is rebuilt, and only when TypeGYP is null or
            // 0.
            if (delta == 0) return;
            // A forward shift is capped at CountC. A backward shift is not capped.
            if (delta > CountC)
                delta = CountC;
            if (!PRow.IsКодГрафикаNull())
            {
                if (PParamRow.IsTypeGYPNull() || PParamRow.TypeGYP == 0)
                {
                    // Cells that would be pushed past the edge are deleted. With CountC = 4 and
                    // delta = 1, course 4 goes and courses 1 to 3 become 2 to 4. With delta = -1,
                    // course 1 goes, and the others become 1 to 3.
                    string f = $"КодГрафика = {PRow.КодГрафика} AND Курс > {CountC - delta}";
                    if (delta < 0)
                        f = $"КодГрафика = {PRow.КодГрафика} AND Курс <= {Math.Abs(delta)}";
                    DeleteAllRows(plds.ПланыГрафикиЯчейки.Select(f));
                    // The shift applies to every cell and semester row in these tables that has a
                    // course, and not just to those filtered by f.
                    foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow each in plds.ПланыГрафикиЯчейки.Select("Курс is not null"))
                        each.Курс += (short)delta;
                    DeleteAllRows(plds.ПланыГрафикиСеместры.Select(f));
                    foreach (dsSOLBEFEN.ПланыГрафикиСеместрыRow each in plds.ПланыГрафикиСеместры.Select("Курс is not null"))
                        each.Курс += delta;
                    // CountI is taken as the number of semesters per course when new weeks are
                    // split below.
                    int cilsem = CountI();
                    if (delta > 0)
                    {
                        // The freed low courses are refilled, from the highest one down to course
                        // 1, with all-attestation cells.
                        for (int i = delta; i > 0; i--)
                        {
                            int firstweek = 1;
                            int nextCourseFirstWeek = 1;
                            // After the shift, the next course's earliest first week sets how far
                            // the new course runs. With 1, the loop covers weeks 1 to 52.
                            string str = $"КодГрафика = {PRow.КодГрафика} AND Курс = {i + 1}";
                            if (plds.ПланыГрафикиЯчейки.Select(str).Length > 0)
                                nextCourseFirstWeek = (int)Global.GetValueIsDBNull(
                                    plds.ПланыГрафикиЯчейки.Compute(
                                        "Min(НомерПервойНедели)", str));
                            int cursem = 1;
                            for (int w = firstweek; w <= 51 + nextCourseFirstWeek; w++)
                            {
                                // A new semester starts once the week within the semester passes
                                // 52 / cilsem. With cilsem = 2, week 27 starts semester 2 with
                                // firstweek 27 and week number 1. When cilsem is 0 or 1 the first
                                // test fails, so the division never runs.
                                if (cursem < cilsem && w - firstweek + 1 > 52 / cilsem)
                                {
                                    cursem++;
                                    firstweek = w;
                                }
                                AddGrElement(w - firstweek + 1, firstweek, i, cursem, 1, 1, (int)TypeView.AllAttestations);
                            }
                        }
                    }
                    else
                    {
                        // Going backward, the freed top courses (CountC - i) get 52 weeks each of
                        // face-and-home cells, with the same semester split.
                        for (int i = Math.Abs(delta) - 1; i >= 0; i--)
                        {
                            int firstweek = 1;
                            int cursem = 1;
                            for (int w = firstweek; w < 53; w++)
                            {
                                if (cursem < cilsem && w - firstweek + 1 > 52 / cilsem)
                                {
                                    cursem++;
                                    firstweek = w;
                                }
                                AddGrElement(w - firstweek + 1, firstweek, CountC - i, cursem, 1, 1,
                                    (int)TypeView.FaceAndHome);
                            }
                        }
                    }
                }
            }
        }

        /// <summary> Перестроение плана СПО ссо на основе ОПП СПО
        /// </summary>
        public void RebuildPlanSPO_11To9()
        {
            // Converts toward the shorter term. It deletes empty lines and fills blocks through
            // FillBlocksSPO_OOP, then shifts courses and schedule up by one and extends
            // СрокОбучения.
            if (PRow == null)
                return;

            // Empty lines are removed first so the course shift does not touch them.
            DeleteAllRows(plds.ПланыСтроки.Select("IsNull(КодКафедры,0)=0 and (Дисциплина='' or Дисциплина is null)"));
            FillBlocksSPO_OOP(PRow, true); // перенос блока В ОПП в Циклы
            MovePlanItem(1); // перенос курсов в позиции плана
            MoveScheduler(1); // перенос графика
            // A missing term becomes 1 instead of being incremented.
            if (!PRow.IsСрокОбученияNull())
                PRow.СрокОбучения += 1;
            else
                PRow.СрокОбучения = 1;

            PRow.КодБазы = 3;
        }
    }
}
