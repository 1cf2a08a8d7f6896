/*
 * Compares the old and new plans carried by a clsPodstanovka (oldWS against newWS) and records
 * each mismatch it finds as a row in one log DataTable, which callers read through Log.
 * VerifyPlans is the single entry point. It runs the checks switched on in clsVerifyParam in a
 * fixed order: specialty and profiles, blocks, schedule grid, competences, then disciplines. It
 * hands discipline-level work to CheckCmpt, GetValidHours and CheckH. Every helper writes only
 * through AddError into the table that VerifyLogTbl prepares in the constructor, so one instance
 * can gather entries from several VerifyPlans calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using SOLBEFEN;

namespace DRANOLOR.classes
{
    /// <summary>
    /// One instance accumulates entries across any number of VerifyPlans calls, and the Номер
    /// column keeps counting across them.
    /// </summary>
    class clsPlanVerify
    {
        /// <summary>
        /// Log table with the columns Номер, Тип, Подстановка and Замечание; VerifyPlans also
        /// searches it at the end of each profile pair to decide whether to add the all-clear row.
        /// </summary>
        private DataTable dtForLogBox;

        /// <summary>
        /// A caller-supplied table is kept and appended to only if it already has a Номер column;
        /// otherwise VerifyLogTbl swaps in a new table and the caller's object receives no entries,
        /// so results should be read through Log.
        /// </summary>
        public clsPlanVerify(DataTable dtForLogBox = null)
        {
            this.dtForLogBox = dtForLogBox;
            VerifyLogTbl();
        }

        private void VerifyLogTbl()
        {
            // A freshly created empty table also lacks Номер, so a null argument ends up replaced
            // by the four-column table as well; an existing Номер column is accepted without
            // checking the other three columns, which AddError writes unconditionally.
            if (dtForLogBox == null) { dtForLogBox = new DataTable(); }
            if (dtForLogBox.Columns["Номер"] == null)
            {
                dtForLogBox = new DataTable();
                dtForLogBox.Columns.Add("Номер");
                dtForLogBox.Columns.Add("Тип");
                dtForLogBox.Columns.Add("Подстановка");
                dtForLogBox.Columns.Add("Замечание");
            }
        }

        private void AddError(string podst, string error, int type)
        {
            // The number is the current row count plus one, so in a table already holding 4 rows
            // the next entry gets 5; the type is stored as given, with VerifyPlans using 0 for
            // structural and summary messages and 1 to 11 per check group.
            DataRow dr = dtForLogBox.NewRow();
            dr["Номер"] = dtForLogBox.Rows.Count + 1;
            dr["Тип"] = type;
            dr["Подстановка"] = podst;
            dr["Замечание"] = error;
            dtForLogBox.Rows.Add(dr);
        }

        /// <summary>
        /// Returns the same object as dtForLogBox, so it reflects entries added by later calls.
        /// </summary>
        public DataTable Log { get { return dtForLogBox; } }

        /// <summary>
        /// Lists each profile of a plan as one OOP description per line, skipping rows whose КодООП
        /// is null; when no usable row exists it returns "не указано".
        /// </summary>
        private string GetOOPData(dsSOLBEFEN.ПланыПрофилиDataTable pdt, clsWorkSpace ws)
        {
            string ret = "";
            foreach (dsSOLBEFEN.ПланыПрофилиRow prow in pdt)
            {
                if (!prow.IsКодООПNull())
                {
                    ret += (ret != "" ? "\r\n" : "") + GetOOPData((int)Global.GetValueIsDBNull(prow.КодООП), ws);
                }
            }
            if (ret == "") { return ("не указано"); }
            return ret;
        }

        /// <summary>
        /// Resolves the code in this workspace's ООП table; an unknown code yields a null row and
        /// therefore the "не указано" text.
        /// </summary>
        private string GetOOPData(int oop_code, clsWorkSpace ws)
        {
            return GetOOPData(ws.plds.ООП.FindByКод(oop_code));
        }

        /// <summary>
        /// For a non-null row builds a text of the form OSTText, Шифр, Название followed by ", ID =
        /// 12"; each null part is dropped together with its trailing space, while the ID is
        /// appended in every case.
        /// </summary>
        private string GetOOPData(dsSOLBEFEN.ООПRow oop)
        {
            if (oop == null) { return ("не указано"); }
            return (!oop.IsТипГОСаNull() ? Global.OSTText(oop.ТипГОСа, oop.УровеньОбразования) + " " : "") +
                (!oop.IsШифрNull() ? oop.Шифр + " " : "") +
                (!oop.IsНазваниеNull() ? oop.Название : "") +
                ", ID = " + oop.Код.ToString();
        }

        /// <summary>
        /// Only the ProfStdMode values 0, 1 and 2 have texts; any other value prints "не
        /// определен".
        /// </summary>
        private string GetCmptModeStr(int mode)
        {
            switch (mode)
            {
                case 0:
                    return "без индикаторов";
                case 1:
                    return "с индикаторами (без закрепления)";
                case 2:
                    return "с индикаторами (с возможностью закрепления)";
                default:
                    return "не определен";
            }
        }

        /// <summary>
        /// Returns true only when no check set bRet. Type 1 and type 2 entries, differing
        /// competence names and hour mismatches from CheckH are logged without affecting the
        /// result, so a true result can still come with log rows. Each failure path, including a
        /// caught exception, logs a message and returns false.
        /// </summary>
        public bool VerifyPlans(clsPodstanovka podst, clsVerifyParam VerifyParam)
        {
            bool bRet = false;
            // A null podst is logged with an empty name and returns before the try block, since
            // podst.Name cannot be read.
            if (podst == null) {
                AddError("", "Пустая подстановка, не обнаружен исходный и текущий учебные планы", 0);
                return false; 
            }
            dsSOLBEFEN.ПланыRow oldpl = podst.oldPl;
            dsSOLBEFEN.ПланыRow newpl = podst.newPl;
            try
            {
                if (oldpl == null)
                {
                    // The message differs between both plans missing and only the old plan
                    // missing; newpl is tested here only to pick the text.
                    AddError(podst.Name, newpl == null ? "Пустая подстановка, не обнаружен исходный и текущий учебные планы" : "Нет плана, с которого был осуществлён переход", 0);
                    return false;
                }
                if (newpl == null)
                {
                    AddError(podst.Name, "Нет плана, на который осущестляется переход", 0);
                    return false;
                }
                dsSOLBEFEN.ООПRow oldOOP = podst.oldWS.OOPRow;
                dsSOLBEFEN.ООПRow newOOP = podst.newWS.OOPRow;
                // Holds the (OldOOP, NewOOP) pairs that the competence and discipline checks below
                // run over; each row gets its own pass and its own log name.
                DataTable newold_oopTbl = new DataTable();
                newold_oopTbl.Columns.Add("OldOOP", typeof(int));
                newold_oopTbl.Columns.Add("NewOOP", typeof(int));
                // Specialty and profile findings are logged as type 1 under podst.Name and never
                // touch bRet.
                if (VerifyParam.Check_Spec) {
                    if (Global.GetValueIsDBNull(podst.newWS.PRow["КодООП"]) != Global.GetValueIsDBNull(podst.oldWS.PRow["КодООП"]))
                    {
                        AddError(podst.Name, "У планов разное направление/специальность:\r\nновый - " + GetOOPData(newOOP) + "\r\nстарый - " + GetOOPData(oldOOP), 1);
                    }
                    // Profiles are compared by count first; only equal counts go on to the
                    // per-code lookup.
                    if (podst.newWS.plds.ПланыПрофили.Count != podst.oldWS.plds.ПланыПрофили.Count)
                    {
                        AddError(podst.Name, "Разная информация о профилях:\r\nновый план (" + podst.newWS.plds.ПланыПрофили.Count.ToString() + " шт.) - " +
                                GetOOPData(podst.newWS.plds.ПланыПрофили, podst.newWS) + "\r\nстарый план (" + podst.oldWS.plds.ПланыПрофили.Count.ToString() + " шт.) - " +
                                GetOOPData(podst.oldWS.plds.ПланыПрофили, podst.oldWS), 1);
                    }
                    else
                    {
                        // Each new profile's КодООП must exist in the old profile table; the first
                        // missing code logs the full listing of both sides once and stops the
                        // loop, so several differing codes give a single entry.
                        foreach (dsSOLBEFEN.ПланыПрофилиRow row in podst.newWS.plds.ПланыПрофили)
                        {
                            if (!row.IsКодООПNull())
                            {
                                if (podst.oldWS.plds.ПланыПрофили.Select("КодООП = " + row.КодООП.ToString()).Length == 0)
                                {
                                    AddError(podst.Name, "Разная информация о профилях:\r\nновый план (" + podst.newWS.plds.ПланыПрофили.Count.ToString() + " шт.) - " +
                                        GetOOPData(podst.newWS.plds.ПланыПрофили, podst.newWS) + "\r\nстарый план (" + podst.oldWS.plds.ПланыПрофили.Count.ToString() + " шт.) - " +
                                        GetOOPData(podst.oldWS.plds.ПланыПрофили, podst.oldWS), 1);
                                    break;
                                }
                            }
                        }
                    }
                }
                DataRow oldnewRow = null;
                // With at most one profile on each side, including the 0-and-1 cases, the plans
                // are compared once, pairing the two КодАктивногоООП values.
                if ((podst.newWS.plds.ПланыПрофили.Count == 0 && podst.oldWS.plds.ПланыПрофили.Count == 0) ||
                    (podst.newWS.plds.ПланыПрофили.Count == 1 && podst.oldWS.plds.ПланыПрофили.Count == 1) ||
                    (podst.newWS.plds.ПланыПрофили.Count == 0 && podst.oldWS.plds.ПланыПрофили.Count == 1) ||
                    (podst.newWS.plds.ПланыПрофили.Count == 1 && podst.oldWS.plds.ПланыПрофили.Count == 0))
                {
                    oldnewRow = newold_oopTbl.NewRow();
                    oldnewRow["OldOOP"] = Global.GetValueIsDBNull(podst.oldWS.PRow["КодАктивногоООП"]);
                    oldnewRow["NewOOP"] = Global.GetValueIsDBNull(podst.newWS.PRow["КодАктивногоООП"]);
                    newold_oopTbl.Rows.Add(oldnewRow);
                }
                else
                {
                    // The new plan has no profiles while the old plan has two or more: each old
                    // profile is paired with the new plan's active OOP, so the new plan is checked
                    // once per old profile.
                    if (podst.newWS.plds.ПланыПрофили.Count == 0)
                    {
                        foreach (dsSOLBEFEN.ПланыПрофилиRow prow in podst.oldWS.plds.ПланыПрофили)
                        {
                            if (!prow.IsКодООПNull())
                            {
                                oldnewRow = newold_oopTbl.NewRow();
                                oldnewRow["OldOOP"] = prow.КодООП;
                                oldnewRow["NewOOP"] = Global.GetValueIsDBNull(podst.newWS.PRow["КодАктивногоООП"]);
                                newold_oopTbl.Rows.Add(oldnewRow);
                            }
                        }
                    }
                    else if (podst.oldWS.plds.ПланыПрофили.Count == 0)
                    {
                        // Mirror case: each new profile is paired with the old plan's active OOP.
                        foreach (dsSOLBEFEN.ПланыПрофилиRow prow in podst.newWS.plds.ПланыПрофили)
                        {
                            if (!prow.IsКодООПNull())
                            {
                                oldnewRow = newold_oopTbl.NewRow();
                                oldnewRow["OldOOP"] = Global.GetValueIsDBNull(podst.oldWS.PRow["КодАктивногоООП"]);
                                oldnewRow["NewOOP"] = prow.КодООП;
                                newold_oopTbl.Rows.Add(oldnewRow);
                            }
                        }
                    }
                    else
                    {
                        // Both sides have profiles and at least one side has two or more: only
                        // codes present in both are checked, each paired with itself. For example,
                        // new {5,7} against old {5,9} gives the single pair (5,5), and profiles
                        // found on only one side are not visited.
                        foreach (dsSOLBEFEN.ПланыПрофилиRow prow in podst.newWS.plds.ПланыПрофили)
                        {
                            if (!prow.IsКодООПNull())
                            {
                                if (podst.oldWS.plds.ПланыПрофили.Select("КодООП = " + prow.КодООП.ToString()).Length > 0)
                                {
                                    oldnewRow = newold_oopTbl.NewRow();
                                    oldnewRow["OldOOP"] = prow.КодООП;
                                    oldnewRow["NewOOP"] = prow.КодООП;
                                    newold_oopTbl.Rows.Add(oldnewRow);
                                }
                            }
                        }
                    }
                }
                // No pair was produced, for example new {7} against old {5,9} with no shared code:
                // the code falls back to one pair made of the plans' own КодООП values, so the
                // loop below still runs once.
                if (newold_oopTbl.Rows.Count == 0)
                {
                    oldnewRow = newold_oopTbl.NewRow();
                    oldnewRow["OldOOP"] = Global.GetValueIsDBNull(podst.oldWS.PRow["КодООП"]);
                    oldnewRow["NewOOP"] = Global.GetValueIsDBNull(podst.newWS.PRow["КодООП"]);
                    newold_oopTbl.Rows.Add(oldnewRow);
                }
                // Each block Идентификатор must appear in the other plan, checked in both
                // directions; findings are logged as type 2 without touching bRet.
                if (VerifyParam.Check_Blocks) {
                    foreach (dsSOLBEFEN.ПланыЦиклыRow row in podst.newWS.plds.ПланыЦиклы)
                    {
                        if (podst.oldWS.plds.ПланыЦиклы.Select("Идентификатор = '" + row.Идентификатор + "'").Length == 0)
                        {
                            AddError(podst.Name, "Соответствие структуры плана: в старом плане отсутствует блок '" + row.Идентификатор + " " + row.Цикл + "'", 2);
                        }
                    }
                    foreach (dsSOLBEFEN.ПланыЦиклыRow row in podst.oldWS.plds.ПланыЦиклы)
                    {
                        if (podst.newWS.plds.ПланыЦиклы.Select("Идентификатор = '" + row.Идентификатор + "'").Length == 0)
                        {
                            AddError(podst.Name, "Соответствие структуры плана: в новом плане отсутствует блок '" + row.Идентификатор + " " + row.Цикл + "'", 2);
                        }
                    }
                }
                DataRow[] drs = null;
                DataRow[] drs2 = null;
                if (VerifyParam.Check_Graph) {
                    // A differing semester count (CountI) or session count (CountS) skips the
                    // week-by-week comparison entirely, because the grid loops below index both
                    // plans with the same semester numbers.
                    if (podst.oldWS.CountS != podst.newWS.CountS || podst.oldWS.CountI() != podst.newWS.CountI())
                    {
                        bRet = true;
                        AddError(podst.Name, "Тип календарного планирования графиков отличается: старый план - семестров " + podst.oldWS.CountI().ToString() + 
                            "; сессий " + podst.oldWS.CountS.ToString() + "/ новый план - семестров " + podst.newWS.CountI().ToString() + 
                            "; сессий " + podst.newWS.CountS.ToString(), 3);
                    }
                    else
                    {
                        // Проверяем соответствие нумерации недель учебного года, кол-во частей в неделях проверяем тоже
                        object oldWeekNo, newWeekNo, oldNedPart, newNedPart;
                        int oldparts, newparts;
                        // Courses run up to the larger CountC of the two plans, so a course
                        // present in only one plan is still visited; semesters use the old plan's
                        // CountI, which equals the new plan's in this branch.
                        for (int crs = 1; crs <= Math.Max(podst.oldWS.CountC, podst.newWS.CountC); crs++)
                        {
                            for (int sem = 1; sem <= podst.oldWS.CountI(); sem++)
                            {
                                // The start of each course and semester is taken from week 1: the
                                // smallest НомерПервойНедели and the smallest НомерЧастиНедели
                                // among its cells must match in both plans, otherwise the weeks of
                                // that semester are not compared.
                                oldWeekNo = podst.oldWS.plds.ПланыГрафикиЯчейки.Compute("MIN(НомерПервойНедели)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = 1");
                                newWeekNo = podst.newWS.plds.ПланыГрафикиЯчейки.Compute("MIN(НомерПервойНедели)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = 1");
                                oldNedPart = podst.oldWS.plds.ПланыГрафикиЯчейки.Compute("MIN(НомерЧастиНедели)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = 1");
                                newNedPart = podst.newWS.plds.ПланыГрафикиЯчейки.Compute("MIN(НомерЧастиНедели)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = 1");
                                if (oldWeekNo == null || newWeekNo == null || oldNedPart == null || newNedPart == null ||
                                    Convert.ToInt32(oldWeekNo) != Convert.ToInt32(newWeekNo) || Convert.ToInt32(oldNedPart) != Convert.ToInt32(newNedPart))
                                {
                                    bRet = true;
                                    AddError(podst.Name, "В графике разное начало обучения: курс " + crs.ToString() + (podst.oldWS.CountI() == 1 ? "" : ", семестр " + sem.ToString()), 3);
                                }
                                else 
                                { 
                                    // Weeks run up to the larger highest НомерНедели of the two
                                    // plans for this course and semester, so trailing weeks
                                    // present in only one plan are reported as missing.
                                    for (int week = 1; week <= Math.Max(Global.GetValueIsDBNull(podst.oldWS.plds.ПланыГрафикиЯчейки.Compute("MAX(НомерНедели)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString())), Global.GetValueIsDBNull(podst.newWS.plds.ПланыГрафикиЯчейки.Compute("MAX(НомерНедели)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString())));week++)
                                    {
                                        drs = podst.oldWS.plds.ПланыГрафикиЯчейки.Select("Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = " + week.ToString());
                                        drs2 = podst.newWS.plds.ПланыГрафикиЯчейки.Select("Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = " + week.ToString());
                                        // The message names the old plan when the old week has no
                                        // cells, and the new plan otherwise.
                                        if (drs.Length == 0 || drs2.Length == 0)
                                        {
                                            bRet = true;
                                            AddError(podst.Name, "В графике " + (drs.Length == 0 ? "старого" : "нового") + " плана отсутствует неделя: курс " + crs.ToString() + (podst.oldWS.CountI() == 1 ? "" : ", семестр " + sem.ToString()) + ", неделя " + week.ToString(), 3);
                                        }
                                        else
                                        {
                                            // Each week is compared as six elements: 6 divided by
                                            // the week's largest КоличествоЧастейВНеделе gives how
                                            // many elements one part covers. For example, 2 parts
                                            // give oldparts 3, so elements 1 to 6 read parts
                                            // 1,1,1,2,2,2, while 3 parts give newparts 2 and parts
                                            // 1,1,2,2,3,3. This lets weeks that are split
                                            // differently still be lined up element by element.
                                            oldparts = 6 / (int)Global.GetValueIsDBNull(podst.oldWS.plds.ПланыГрафикиЯчейки.Compute("MAX(КоличествоЧастейВНеделе)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = " + week.ToString()));
                                            newparts = 6 / (int)Global.GetValueIsDBNull(podst.newWS.plds.ПланыГрафикиЯчейки.Compute("MAX(КоличествоЧастейВНеделе)", "Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = " + week.ToString()));
                                            for (int part = 1; part <= 6; part++)
                                            {
                                                drs = podst.oldWS.plds.ПланыГрафикиЯчейки.Select("Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = " + week.ToString() + " AND НомерЧастиНедели = " + ((part - 1) / oldparts + 1).ToString());
                                                drs2 = podst.newWS.plds.ПланыГрафикиЯчейки.Select("Курс = " + crs.ToString() + " AND Семестр = " + sem.ToString() + " AND НомерНедели = " + week.ToString() + " AND НомерЧастиНедели = " + ((part - 1) / newparts + 1).ToString());
                                                // An element missing from both plans is skipped; an
                                                // element missing from one plan, or a different
                                                // КодВидаДеятельности in the first matching cell, is
                                                // logged as type 3 and sets bRet.
                                                if (drs.Length > 0 || drs2.Length > 0)
                                                {
                                                    if (drs.Length == 0 || drs2.Length == 0 || drs[0]["КодВидаДеятельности"].ToString() != drs2[0]["КодВидаДеятельности"].ToString())
                                                    {
                                                        bRet = true;
                                                        AddError(podst.Name, "Разный вид деятельности в графике: курс " + crs.ToString() + (podst.oldWS.CountI() == 1 ? "" : ", семестр " + sem.ToString()) + ", неделя " + week.ToString() + ", элемент " + part.ToString()
                                                            + " (" + (drs.Length == 0 || drs[0].IsNull("КодВидаДеятельности") ? "Нет" : Global.GetSymbolsStr((int)Global.GetValueIsDBNull(drs[0]["КодВидаДеятельности"]), 2)) + "=>" + (drs2.Length == 0 || drs2[0].IsNull("КодВидаДеятельности") ? "Нет" : Global.GetSymbolsStr((int)Global.GetValueIsDBNull(drs2[0]["КодВидаДеятельности"]), 2)) + ")", 3);
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
                // mask carries the object-type caption for discipline messages and is reassigned
                // for each row before use.
                string mask = "Дисциплина";
                DataRow[] drs3 = null;
                dsSOLBEFEN.СправочникТипОбъектаRow tRow = null;
                List<int> nowMatches;
                string curpodstName = "";
                int oldID = 0;
                int newID = 0;
                foreach (DataRow drRow in newold_oopTbl.Rows)
                {
                    // With more than one pair, each entry name gets both OOP descriptions
                    // appended, so entries from different pairs stay separate in the log and in
                    // the all-clear lookup at the end.
                    curpodstName = podst.Name + (newold_oopTbl.Rows.Count == 1 ? "" : " (" + GetOOPData((int)drRow["OldOOP"], podst.oldWS) + "=>" + GetOOPData((int)drRow["NewOOP"], podst.newWS) + ")");
                    oldID = (int)drRow["OldOOP"];
                    newID = (int)drRow["NewOOP"];
                    if (VerifyParam.Check_CmptGeneral) {
                        // ProfStdMode is compared only when both plans have a PParamRow.
                        if (podst.newWS.PParamRow != null && podst.oldWS.PParamRow != null && podst.newWS.PParamRow.ProfStdMode != podst.oldWS.PParamRow.ProfStdMode)
                        {
                            bRet = true;
                            AddError(curpodstName, "Режим работы с компетенциями: новый план - " + GetCmptModeStr(podst.newWS.PParamRow.ProfStdMode) + "; старый план - " + GetCmptModeStr(podst.oldWS.PParamRow.ProfStdMode), 4);
                        }
                        // New-plan competences for newID are looked up in the old plan by
                        // ШифрКомпетенции within oldID. None or several matches set bRet, while a
                        // single match with a different Наименование is only logged. Rows with a
                        // null КодРодителя are worded as competences, the others as indicators.
                        drs = podst.newWS.plds.ПланыКомпетенции.Select(podst.newWS.DefFilterOOPCode("КодООП", newID));
                        foreach (dsSOLBEFEN.ПланыКомпетенцииRow cmpt in drs)
                        {
                            if (cmpt.RowState != DataRowState.Deleted)
                            {
                                drs2 = podst.oldWS.plds.ПланыКомпетенции.Select("ШифрКомпетенции = '" + cmpt.ШифрКомпетенции + "' AND " + podst.oldWS.DefFilterOOPCode("КодООП", oldID));
                                if (drs2.Length == 0)
                                {
                                    bRet = true;
                                    AddError(curpodstName, (cmpt.IsКодРодителяNull() ? "Компетенция" : "Индикатор") + " '" + cmpt.ШифрКомпетенции + "' отсутствует в старом плане", 4);
                                }
                                else if (drs2.Length > 1)
                                {
                                    bRet = true;
                                    AddError(curpodstName, (cmpt.IsКодРодителяNull() ? "Компетенция" : "Индикатор") + " '" + cmpt.ШифрКомпетенции + "' дублируется в старом плане (" + drs2.Length.ToString() + " шт.)", 4);
                                }
                                else if (cmpt.Наименование != ((dsSOLBEFEN.ПланыКомпетенцииRow)drs2[0]).Наименование)
                                {
                                    AddError(curpodstName, "Разное наименование компетенции '" + cmpt.ШифрКомпетенции + "' \r\n/ старый план: " + ((dsSOLBEFEN.ПланыКомпетенцииRow)drs2[0]).Наименование + " \r\n/ новый план: " + cmpt.Наименование, 4);
                                }
                            }
                        }
                        // The reverse pass checks only absence and duplication; names are compared
                        // in the forward pass above.
                        drs = podst.oldWS.plds.ПланыКомпетенции.Select(podst.oldWS.DefFilterOOPCode("КодООП", oldID));
                        foreach (dsSOLBEFEN.ПланыКомпетенцииRow cmpt in drs)
                        {
                            if (cmpt.RowState != DataRowState.Deleted)
                            {
                                drs2 = podst.newWS.plds.ПланыКомпетенции.Select("ШифрКомпетенции = '" + cmpt.ШифрКомпетенции + "' AND " + podst.newWS.DefFilterOOPCode("КодООП", newID));
                                if (drs2.Length == 0)
                                {
                                    bRet = true;
                                    AddError(curpodstName, (cmpt.IsКодРодителяNull() ? "Компетенция" : "Индикатор") + " '" + cmpt.ШифрКомпетенции + "' отсутствует в новом плане", 4);
                                }
                                else if (drs2.Length > 1)
                                {
                                    bRet = true;
                                    AddError(curpodstName, (cmpt.IsКодРодителяNull() ? "Компетенция" : "Индикатор") + " '" + cmpt.ШифрКомпетенции + "' дублируется в новом плане (" + drs2.Length.ToString() + " шт.)", 4);
                                }
                            }
                        }
                    }
                    if (VerifyParam.Check_DiscExists) {
                        nowMatches = new List<int>();
                        dsSOLBEFEN.КафедрыRow kafOldRow = null;
                        dsSOLBEFEN.КафедрыRow kafNewRow = null;
                        // Disciplines are rows of ПланыСтроки other than sections and blocks,
                        // matched by Дисциплина text plus ТипОбъекта within the paired OOP; single
                        // quotes in the name are doubled to keep the filter string valid.
                        drs = podst.newWS.plds.ПланыСтроки.Select(podst.newWS.DefFilterOOPCode("КодООП", newID));
                        foreach (dsSOLBEFEN.ПланыСтрокиRow dRow in drs)
                        {
                            if (dRow.RowState != DataRowState.Deleted && !dRow.IsТипОбъектаNull() &&
                                dRow.ТипОбъекта != (int)clsGlobal.PlanObjType.Section && dRow.ТипОбъекта != (int)clsGlobal.PlanObjType.Block)
                            {
                                tRow = podst.newWS.plds.СправочникТипОбъекта.FindByКод(dRow.ТипОбъекта);
                                if (tRow != null) { mask = tRow.Название; } else { mask = "Дисциплина"; }
                                drs2 = podst.oldWS.plds.ПланыСтроки.Select("Дисциплина = '" + dRow.Дисциплина.Replace("'", "''") + "' AND ТипОбъекта = " + dRow.ТипОбъекта.ToString() + " AND " + podst.oldWS.DefFilterOOPCode("КодООП", oldID));
                                // drs3 holds the row's Labour hours on courses up to
                                // Check_Disc_Course. A discipline missing from the old plan is
                                // reported only when it has such hours or when
                                // Check_DiscExists_IgnoreC is set; for example, with
                                // Check_Disc_Course 2, a discipline with hours only in course 3 is
                                // passed over.
                                drs3 = podst.newWS.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + dRow.Код.ToString() + " AND Курс <= " + VerifyParam.Check_Disc_Course.ToString() + " AND КодТипаЧасов = " + ((int)clsGlobal.HourType.Labour).ToString());
                                if (drs2.Length == 0)
                                {
                                    if (drs3.Length > 0 || VerifyParam.Check_DiscExists_IgnoreC)
                                    {
                                        bRet = true;
                                        AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / отсутствует в старом плане" + (drs3.Length > 0 ? ", но есть в новом плане на одном из курсов, включенных в проверку" : ""), 5);
                                    }
                                }
                                else if (drs2.Length > 1)
                                {
                                    bRet = true;
                                    AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / старый план: " + drs2.Length.ToString() + " шт.", 6);
                                }
                                else
                                { // 1 match
                                    // The place in the plan is compared as the ДисциплинаКод text
                                    // of both rows.
                                    if (VerifyParam.Check_DiscPlace && drs2[0]["ДисциплинаКод"].ToString() != dRow["ДисциплинаКод"].ToString())
                                    {
                                        bRet = true;
                                        AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / разное место в плане: старый план - " + drs2[0]["ДисциплинаКод"].ToString() + "; новый план - " + dRow["ДисциплинаКод"].ToString(), 7);
                                    }
                                    // A missing or Удалена-flagged department in the new plan and
                                    // a missing department in the old plan are each reported. Two
                                    // different departments are reported only when the old one is
                                    // not flagged Удалена, so a move away from a flagged
                                    // department is not logged.
                                    if (VerifyParam.Check_DiscKaf) {
                                        kafOldRow = podst.oldWS.plds.Кафедры.FindByКод((int)Global.GetValueIsDBNull(drs2[0]["КодКафедры"]));
                                        kafNewRow = podst.newWS.plds.Кафедры.FindByКод((int)Global.GetValueIsDBNull(dRow["КодКафедры"]));
                                        if (kafNewRow == null)
                                        {
                                            bRet = true;
                                            AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / в новом плане не указана кафедра!", 8);
                                        }
                                        else if (!kafNewRow.IsУдаленаNull() && kafNewRow.Удалена)
                                        {
                                            bRet = true;
                                            AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / в новом плане указана расформированная кафедра (" + kafNewRow.Номер.ToString() + " " + kafNewRow.Название + ")!", 8);
                                        }
                                        if (kafOldRow == null)
                                        {
                                            bRet = true;
                                            AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / в старом плане не указана кафедра!", 8);
                                        }
                                        if (kafOldRow != null && kafNewRow != null && dRow["КодКафедры"].ToString() != drs2[0]["КодКафедры"].ToString())
                                        {
                                            if (kafOldRow.IsУдаленаNull() || !kafOldRow.Удалена)
                                            {
                                                bRet = true;
                                                AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / разные кафедры: старый план - " + kafOldRow.Номер.ToString() + " " + kafOldRow.Название + "; новый план - " + kafNewRow.Номер.ToString() + " " + kafNewRow.Название, 8);
                                            }
                                        }
                                    }
                                    if (VerifyParam.Check_DiscCmpt)
                                    {
                                        // CheckCmpt returns true only when it has logged a
                                        // difference.
                                        if (CheckCmpt(podst, (dsSOLBEFEN.ПланыСтрокиRow)drs2[0], dRow, curpodstName, oldID, newID))
                                        {
                                            bRet = true;
                                        }
                                    }
                                }
                            }
                        }
                        // The old-to-new pass repeats the existence checks in reverse and is the
                        // only place where matched disciplines have their totals and hours
                        // compared.
                        float hNew = 0, hOld = 0;
                        string hStrCaption = "";
                        drs = podst.oldWS.plds.ПланыСтроки.Select(podst.oldWS.DefFilterOOPCode("КодООП", oldID));
                        foreach (dsSOLBEFEN.ПланыСтрокиRow dRow in drs)
                        {
                            if (dRow.RowState != DataRowState.Deleted && !dRow.IsТипОбъектаNull() &&
                                dRow.ТипОбъекта != (int)clsGlobal.PlanObjType.Section && dRow.ТипОбъекта != (int)clsGlobal.PlanObjType.Block)
                            {
                                tRow = podst.oldWS.plds.СправочникТипОбъекта.FindByКод(dRow.ТипОбъекта);
                                if (tRow != null) { mask = tRow.Название; } else { mask = "Дисциплина"; }
                                drs2 = podst.newWS.plds.ПланыСтроки.Select("Дисциплина = '" + dRow.Дисциплина.Replace("'", "''") + "' AND ТипОбъекта = " + dRow.ТипОбъекта.ToString() + " AND " + podst.newWS.DefFilterOOPCode("КодООП", newID));
                                dsSOLBEFEN.ПланыСтрокиRow newDiscRow = null;
                                drs3 = podst.oldWS.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + dRow.Код.ToString() + " AND Курс <= " + VerifyParam.Check_Disc_Course.ToString() + " AND КодТипаЧасов = " + ((int)clsGlobal.HourType.Labour).ToString());
                                if (drs2.Length == 0)
                                {
                                    if (drs3.Length > 0 || VerifyParam.Check_DiscExists_IgnoreC)
                                    {
                                        bRet = true;
                                        AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / отсутствует в новом плане" + (drs3.Length > 0 ? ", но есть в старом плане на одном из курсов, включенных в проверку" : ""), 5);
                                    }
                                }
                                else if (drs2.Length > 1)
                                {
                                    bRet = true;
                                    AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / новый план: " + drs2.Length.ToString() + " шт.", 6);
                                }
                                else
                                { // 1 match
                                    newDiscRow = (dsSOLBEFEN.ПланыСтрокиRow)drs2[0];
                                    if (VerifyParam.Check_DiscHItogo) {
                                        // When the new row has СчитатьБезЗЕТ set, both rows'
                                        // ЧасовПоЗЕТ are compared in hours, otherwise their
                                        // ТрудоемкостьКредитов in credit units; null counts as 0,
                                        // so null against 0 is not a difference.
                                        if (!newDiscRow.IsСчитатьБезЗЕТNull() && newDiscRow.СчитатьБезЗЕТ)
                                        {
                                            hOld = dRow.IsЧасовПоЗЕТNull() ? 0 : dRow.ЧасовПоЗЕТ;
                                            hNew = newDiscRow.IsЧасовПоЗЕТNull() ? 0 : newDiscRow.ЧасовПоЗЕТ;
                                            hStrCaption = " ч.";
                                        }
                                        else
                                        {
                                            hOld = dRow.IsТрудоемкостьКредитовNull() ? 0 : dRow.ТрудоемкостьКредитов;
                                            hNew = newDiscRow.IsТрудоемкостьКредитовNull() ? 0 : newDiscRow.ТрудоемкостьКредитов;
                                            hStrCaption = " з.е.";
                                        }
                                        if (hOld != hNew)
                                        {
                                            bRet = true;
                                            AddError(curpodstName, mask + " / '" + dRow.Дисциплина + "' / старый план: " + hOld.ToString() + hStrCaption + ", новый план: " + hNew.ToString() + hStrCaption, 9);
                                        }
                                    }
                                    // nowMatches records the Код of each new hour row already
                                    // paired with an old row, so the second loop visits only new
                                    // rows left without a partner and no pair is compared twice.
                                    nowMatches = new List<int>();
                                    string sem = "", ses = "";
                                    if (VerifyParam.Check_DiscHours) {
                                        foreach (dsSOLBEFEN.ПланыНовыеЧасыRow hr in dRow.GetПланыНовыеЧасыRows())
                                        {
                                            if (hr.RowState != DataRowState.Deleted && !hr.IsКодТипаЧасовNull() && hr.КодТипаЧасов == (int)clsGlobal.HourType.Labour && !hr.IsКурсNull() && hr.Курс <= VerifyParam.Check_Disc_Course)
                                            {
                                                // GetValidHours looks in the new discipline for the
                                                // row with the same course and work type and, where
                                                // set, the same semester and session; only the first
                                                // match is compared. Without a match, a fresh
                                                // detached row from the new table is passed, and
                                                // CheckH reads its null amounts as 0.
                                                drs3 = GetValidHours(newDiscRow, hr, podst.newWS, out sem, out ses);
                                                dsSOLBEFEN.ПланыНовыеЧасыRow newHour = null;
                                                if (drs3.Length > 0)
                                                {
                                                    newHour = (dsSOLBEFEN.ПланыНовыеЧасыRow)drs3[0];
                                                    if (!nowMatches.Contains(newHour.Код))
                                                    {
                                                        nowMatches.Add(newHour.Код);
                                                    }
                                                }
                                                else { newHour = podst.newWS.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow(); }
                                                CheckH(hr, newHour, mask, dRow.Дисциплина, sem, ses, podst, curpodstName);
                                            }
                                        }
                                        foreach (dsSOLBEFEN.ПланыНовыеЧасыRow hr in newDiscRow.GetПланыНовыеЧасыRows())
                                        {
                                            if (hr.RowState != DataRowState.Deleted && !nowMatches.Contains(hr.Код) && !hr.IsКодТипаЧасовNull() && hr.КодТипаЧасов == (int)clsGlobal.HourType.Labour && !hr.IsКурсNull() && hr.Курс <= VerifyParam.Check_Disc_Course)
                                            {
                                                // The old discipline is searched with the same keys;
                                                // a missing partner again becomes a fresh detached
                                                // row, so the old side reads as 0.
                                                drs3 = GetValidHours(dRow, hr, podst.oldWS, out sem, out ses);
                                                dsSOLBEFEN.ПланыНовыеЧасыRow oldHour = null;
                                                if (drs3.Length > 0) { oldHour = (dsSOLBEFEN.ПланыНовыеЧасыRow)drs3[0]; }
                                                else { oldHour = podst.newWS.plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow(); }
                                                CheckH(oldHour, hr, mask, newDiscRow.Дисциплина, sem, ses, podst, curpodstName);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                    // The all-clear line is added only when no entry carries exactly this name.
                    // With a single pair curpodstName equals podst.Name, so earlier specialty,
                    // block or schedule entries also suppress it; with several pairs only entries
                    // for this pair count.
                    if (dtForLogBox.Select("Подстановка = '" + curpodstName.Replace("'", "''") + "'").Length == 0)
                    {
                        AddError(curpodstName, "Планы данной подстановки в полном соответствии по указанным параметрам проверки", 0);
                    }
                }
                return !bRet;
            }
            catch (Exception ex)
            {
                // Any exception inside the checks is logged under podst.Name and ends the run as
                // failed; entries logged before it stay in the log.
                AddError(podst.Name, "Ошибка при проверке текущей подстановки: " + ex.Message, 0);
                return false;
            }
        }

        /// <summary>
        /// Compares the competences linked to one matched discipline in both plans. Returns false
        /// when every code on each side finds a partner on the other side; otherwise logs one type
        /// 11 entry listing both sets and returns true.
        /// </summary>
        private bool CheckCmpt(clsPodstanovka podst, dsSOLBEFEN.ПланыСтрокиRow oldDisc, dsSOLBEFEN.ПланыСтрокиRow newDisc, string podstName, int oldProfID, int newProfID)
        {
            bool bRet = true;
            DataRow[] drsNew = new DataRow[] { };
            DataRow[] drsOld = new DataRow[] { };
            string ids = "";
            // Link rows for this discipline and profile supply competence Код values, joined into
            // an IN list such as "12, 15"; with no links the array stays empty and no IN filter is
            // run.
            foreach (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow cd in podst.newWS.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + newDisc.Код.ToString() + " AND " + podst.newWS.DefFilterOOPCode("КодПрофиля", newProfID)))
            {
                ids += (ids != "" ? ", " : "") + cd.КодКомпетенции.ToString();
            }
            if (ids != "") { drsNew = podst.newWS.plds.ПланыКомпетенции.Select("Код IN (" + ids + ")"); }
            ids = "";
            foreach (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow cd in podst.oldWS.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + oldDisc.Код.ToString() + " AND " + podst.oldWS.DefFilterOOPCode("КодПрофиля", oldProfID)))
            {
                ids += (ids != "" ? ", " : "") + cd.КодКомпетенции.ToString();
            }
            if (ids != "") { drsOld = podst.oldWS.plds.ПланыКомпетенции.Select("Код IN (" + ids + ")"); }
            if (drsNew == null || drsOld == null)
            {
                AddError(podstName, "Ошибка при проверке формирования компетенций для '" + newDisc.Дисциплина + "'", 11);
                return true;
            }
            bool bHaveDif = false;
            // Each new competence must match an old one by ШифрКомпетенции. When both plans have a
            // PParamRow and their ProfStdMode differs, a row also matches when its parent's code
            // equals the other side's code, in either direction. The first unmatched row stops the
            // search.
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow dr in drsNew)
            {
                bHaveDif = true;
                foreach (dsSOLBEFEN.ПланыКомпетенцииRow dr2 in drsOld)
                {
                    if (dr["ШифрКомпетенции"].ToString() == dr2["ШифрКомпетенции"].ToString() ||
                        (podst.newWS.PParamRow != null && podst.oldWS.PParamRow != null && podst.newWS.PParamRow.ProfStdMode != podst.oldWS.PParamRow.ProfStdMode &&
                         ((!dr.IsКодРодителяNull() && podst.newWS.plds.ПланыКомпетенции.FindByКод(dr.КодРодителя)["ШифрКомпетенции"].ToString() == dr2["ШифрКомпетенции"].ToString()) ||
                          (!dr2.IsКодРодителяNull() && podst.oldWS.plds.ПланыКомпетенции.FindByКод(dr2.КодРодителя)["ШифрКомпетенции"].ToString() == dr["ШифрКомпетенции"].ToString()))))
                    {
                        bHaveDif = false;
                        break;
                    }
                }
                if (bHaveDif) { break; }
            }
            // The reverse pass runs only if every new row found a partner. With both lists empty
            // neither loop finds anything and the method returns false, while one empty side
            // against a non-empty side counts as a difference.
            if (!bHaveDif)
            {
                foreach (dsSOLBEFEN.ПланыКомпетенцииRow dr in drsOld)
                {
                    bHaveDif = true;
                    foreach (dsSOLBEFEN.ПланыКомпетенцииRow dr2 in drsNew)
                    {
                        if (dr["ШифрКомпетенции"].ToString() == dr2["ШифрКомпетенции"].ToString() ||
                            (podst.newWS.PParamRow != null && podst.oldWS.PParamRow != null && podst.newWS.PParamRow.ProfStdMode != podst.oldWS.PParamRow.ProfStdMode &&
                             ((!dr2.IsКодРодителяNull() && podst.newWS.plds.ПланыКомпетенции.FindByКод(dr2.КодРодителя)["ШифрКомпетенции"].ToString() == dr["ШифрКомпетенции"].ToString()) ||
                              (!dr.IsКодРодителяNull() && podst.oldWS.plds.ПланыКомпетенции.FindByКод(dr.КодРодителя)["ШифрКомпетенции"].ToString() == dr2["ШифрКомпетенции"].ToString()))))
                        {
                            bHaveDif = false;
                            break;
                        }
                    }
                    if (bHaveDif) { break; }
                }
            }
            if (!bHaveDif) { return false; }
            // For the message, each row with a found parent is written as code(parent code) and
            // sorted by the parent's Номер times 1000 plus its own Номер; for example, parent 2
            // and own 3 give 2003. A row whose parent is not found uses its own Номер as key, and
            // a row without a parent keeps key 0 and sorts first.
            string[] cmptsNew = new string[drsNew.Length];
            string[] cmptsOld = new string[drsOld.Length];
            int[] ndex = new int[drsNew.Length];
            int[] odex = new int[drsOld.Length];
            dsSOLBEFEN.ПланыКомпетенцииRow rd;
            for (int i = 0; i < drsNew.Length; i++)
            {
                cmptsNew[i] = drsNew[i]["ШифрКомпетенции"].ToString();
                if (!drsNew[i].IsNull("КодРодителя"))
                {
                    rd = podst.newWS.plds.ПланыКомпетенции.FindByКод((int)drsNew[i]["КодРодителя"]);
                    if (rd != null)
                    {
                        ndex[i] = (int)Global.GetValueIsDBNull(rd["Номер"]) * 1000 + (int)Global.GetValueIsDBNull(drsNew[i]["Номер"]);
                        cmptsNew[i] += "(" + rd["ШифрКомпетенции"].ToString() + ")";
                    }
                    else { ndex[i] = (int)Global.GetValueIsDBNull(drsNew[i]["Номер"]); }
                }
            }
            for (int i = 0; i < drsOld.Length; i++)
            {
                cmptsOld[i] = drsOld[i]["ШифрКомпетенции"].ToString();
                if (!drsOld[i].IsNull("КодРодителя"))
                {
                    rd = podst.oldWS.plds.ПланыКомпетенции.FindByКод((int)drsOld[i]["КодРодителя"]);
                    if (rd != null)
                    {
                        odex[i] = (int)Global.GetValueIsDBNull(rd["Номер"]) * 1000 + (int)Global.GetValueIsDBNull(drsOld[i]["Номер"]);
                        cmptsOld[i] += "(" + rd["ШифрКомпетенции"].ToString() + ")";
                    }
                    else { odex[i] = (int)Global.GetValueIsDBNull(drsOld[i]["Номер"]); }
                }
            }
            // Array.Sort reorders the code strings together with their keys.
            Array.Sort(ndex, cmptsNew);
            Array.Sort(odex, cmptsOld);
            AddError(podstName, "'" + newDisc.Дисциплина + "' формирует разные компетенции / старый план: " + string.Join(", ", cmptsOld) + "; новый план:" + string.Join(", ", cmptsNew), 11);
            return bRet;
        }

        /// <summary>
        /// Builds a filter for hour rows of Disc that match hr's course, work type (or a null work
        /// type) and the Labour hour type, adding Семестр and Сессия only when hr has them. For
        /// example, Курс 2, КодВидаРаботы 5, Семестр 3 and a null Сессия add "Курс = 2",
        /// "КодВидаРаботы = 5" and "Семестр = 3", with sem set to ", семестр 3" and ses left empty.
        /// </summary>
        private DataRow[] GetValidHours(dsSOLBEFEN.ПланыСтрокиRow Disc, dsSOLBEFEN.ПланыНовыеЧасыRow hr, clsWorkSpace ws, out string sem, out string ses)
        {
            string flt = "КодОбъекта = " + Disc.Код.ToString() + " AND Курс = " + hr.Курс.ToString() + " AND " + (!hr.IsКодВидаРаботыNull() ? "КодВидаРаботы = " + hr.КодВидаРаботы.ToString() : "КодВидаРаботы is null") + " AND " + "КодТипаЧасов = " + ((int)clsGlobal.HourType.Labour).ToString();
            sem = "";
            ses = "";
            if (!hr.IsСеместрNull())
            {
                flt += " AND Семестр = " + hr.Семестр.ToString();
                // A semester or session of 0 still filters but adds no label text.
                if (hr.Семестр > 0) { sem = ", семестр " + hr.Семестр.ToString(); }
            }
            if (!hr.IsСессияNull())
            {
                flt += " AND Сессия = " + hr.Сессия.ToString();
                if (hr.Сессия > 0) { ses = ", сессия " + hr.Сессия.ToString(); }
            }
            return ws.plds.ПланыНовыеЧасы.Select(flt);
        }

        /// <summary>
        /// Compares one old/new hour pair and logs a type 10 entry when Количество, Недель or Дней
        /// differ; returns false after logging, and true when the amounts are equal or the pair is
        /// skipped.
        /// </summary>
        private bool CheckH(dsSOLBEFEN.ПланыНовыеЧасыRow ohr, dsSOLBEFEN.ПланыНовыеЧасыRow nhr, string d_type, string d_name, string sem, string ses, clsPodstanovka podst, string podstName)
        {
            string errStr = "";
            // Labels for work type and course come from the old row unless it is null or detached
            // (a fresh row created for a missing partner), in which case the new row supplies
            // them.
            dsSOLBEFEN.ПланыНовыеЧасыRow dRow = (ohr != null && ohr.RowState != DataRowState.Detached) ? ohr : nhr;
            dsSOLBEFEN.СправочникВидыРаботRow vRow = null;
            string workType = "Вид работ " + (dRow.IsКодВидаРаботыNull() ? "не определен" : dRow.КодВидаРаботы.ToString());
            if (!dRow.IsКодВидаРаботыNull())
            {
                vRow = podst.newWS.plds.СправочникВидыРабот.FindByКод(dRow.КодВидаРаботы);
            }
            // Work types whose КодТипРабот is Block are skipped entirely; the lookup uses the new
            // plan's СправочникВидыРабот for both sides.
            if (vRow != null && !vRow.IsКодТипРаботNull() && vRow.КодТипРабот == (int)clsGlobal.WorkType.Block) { return true; }
            if (vRow != null) { workType = vRow.Название; }
            string hStrCaption = "";
            // Amounts get the " ч." unit unless the work type is Session or its type is unknown,
            // in which case they print without a unit.
            if (vRow != null && !vRow.IsКодТипРаботNull() && vRow.КодТипРабот != (int)clsGlobal.WorkType.Session) { hStrCaption = " ч."; }
            // Null amounts are set to 0 in the rows themselves, so real rows of either plan's hour
            // table are modified as a side effect of the comparison.
            if (ohr.IsКоличествоNull()) { ohr.Количество = 0; }
            if (nhr.IsКоличествоNull()) { nhr.Количество = 0; }
            if (ohr.IsНедельNull()) { ohr.Недель = 0; }
            if (nhr.IsНедельNull()) { nhr.Недель = 0; }
            if (ohr.IsДнейNull()) { ohr.Дней = 0; }
            if (nhr.IsДнейNull()) { nhr.Дней = 0; }
            string crsStr = !dRow.IsКурсNull() ? dRow.Курс.ToString() : "0";
            if (ohr.Количество != nhr.Количество || ohr.Недель != nhr.Недель || ohr.Дней != nhr.Дней)
            {
                errStr = d_type + " / '" + d_name + "' / курс " + crsStr + 
                    sem + ses + " / " + workType + " / старый план: ";
                // Weeks and days take precedence in the message: if any of the four values is
                // nonzero they are shown, for example old "2 нед." against new "2 нед., 3 дн.";
                // otherwise the Количество amounts are shown.
                if (ohr.Недель > 0 || ohr.Дней > 0 || nhr.Недель > 0 || nhr.Дней > 0) 
                { 
                    errStr += ohr.Недель.ToString() + " нед." + (ohr.Дней > 0 ? ", " + ohr.Дней.ToString() + " дн." : "") +
                        "; новый план: " + nhr.Недель.ToString() + " нед." + (nhr.Дней > 0 ? ", " + nhr.Дней.ToString() + " дн." : "");
                }
                else if (ohr.Количество > 0 || nhr.Количество > 0) 
                {
                    errStr += ohr.Количество.ToString() + hStrCaption + "; новый план: " + nhr.Количество.ToString() + hStrCaption;
                }
                AddError(podstName, errStr, 10);
                return false;
            }
            return true;
        }
    }
}
