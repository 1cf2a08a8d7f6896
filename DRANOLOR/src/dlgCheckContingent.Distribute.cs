/*
 * Brings one plan's practice, ГИА, course-work and Спец distribution rows into line with its
 * contingent and with the options chosen in the dialog. Each change adds one row to res.
 * Distribute runs its sections in a fixed order: contingent, Практики, ГИА, Курсовые, Спец, then a
 * final step. A section is skipped when the access object hides it, and a denial row is added
 * unless lonely_ws is set. The per-course student counts from GetCountStudList feed the later
 * sections, and the bNeedWriteStatus flag gathered along the way decides whether a plan status of
 * 2 drops to 1 before the plan is saved.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using DevExpress;
using DevExpress.Utils;
using DevExpress.XtraRichEdit;
using DevExpress.XtraEditors;
using DevExpress.XtraTreeList;
using SOLBEFEN;


namespace DRANOLOR
{
    public partial class dlgCheckContingent : DevExpress.XtraEditors.XtraForm
    {
        #region Обработка планов (распределение контингента)
        /// <summary>
        /// Processes one workspace plan and appends result rows of the form name, block, option,
        /// message to res. A prof of 0 means the plan's active ООП is used. res is shared across
        /// calls, so the method counts only the rows it adds itself (from rc_start on) to decide
        /// whether anything changed.
        /// </summary>
        private void Distribute(clsWorkSpace ws, int prof, ref DataTable res)
        {
            // Without a plan row there is nothing to name or check, so nothing is reported.
            if (ws == null || ws.PRow == null) return;
            // The resolved prof is used by every later query and helper call, so the whole run
            // targets one ООП.
            if (prof == 0) prof = (int)Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]);
            string strProf = "";
            if (prof != 0)
            {
                // A suffix is added only for a child ООП, one with a parent code, and the prefix
                // is preferred over the name. For example, ИмяФайла "plan" and Префикс "A" give
                // "plan_A". A root ООП leaves the name unchanged.
                SOLBEFEN.dsSOLBEFEN.ООПRow oopRow = ws.plds.ООП.FindByКод(prof);
                if (oopRow != null && !oopRow.IsКодРодительскогоООПNull())
                    if (oopRow.IsПрефиксNull()) strProf = "_" + oopRow.Название;
                    else strProf = "_" + oopRow.Префикс;
            }

            string sName = ws.PRow.ИмяФайла + strProf;
            string strStatus = "";
            // Returns before rc_start is taken, so a refused plan is never modified or saved; only
            // the refusal row with its status text is added.
            if (!Global.ChkAccessPlan(ws.PRow, DataRowState.Modified, ref strStatus))
            {
                res.Rows.Add(new object[] { sName, "Обработка плана отменена", "-", strStatus });
                return;
            }
            // rds is a form field filled on first use and reused for every later plan in the same
            // dialog.
            if (rds == null)
            {
                rds = new dsRole();
                Global.GetRoles(rds);
            }
            // The Hide* flags of this object gate each section below.
            clsFunctions oDataAccess = Global.AccessPlan(ws.PRow, rds);
            // Marks where this plan's result rows begin in res; the final step compares against it
            // to decide on saving.
            int rc_start = res.Rows.Count;
            // Set when a change touches a course that has contingent; at the end it moves a plan
            // status of 2 back to 1.
            bool bNeedWriteStatus = false;
            string block = " Контингент";
            DataRow[] arrByGIA;
            Dictionary<int, object[]> dictStud;
            // The contingent check only runs when it is not hidden. The rest of the method still
            // uses the counts from GetCountStudList either way.
            if (oDataAccess.HideContingent)
            {
                if (lonely_ws == null)
                    res.Rows.Add(new object[] { sName, block, "-", "Доступ к контингенту запрещен! По поводу выделения прав обращайтесь к администратору системы" });
            }
            else if (chkEqualsCtg_Plan_Dek.Checked)
            {
                dictStud = ws.GetContingentDekanatDict(prof);
                // The plan and Деканат figures are reconciled only when they differ. The third
                // argument is true only when General_ContEqualsMode is 0.
                if (!ws.IsContEquals(dictStud, prof))
                {
                    ws.MakeContEquals(dictStud, prof, chparam.General_ContEqualsMode == 0);
                    res.Rows.Add(new object[] { sName, block, "-", "Согласован контингент в плане и Деканате" });
                    // Changed contingent always marks the status for rewriting, with no per-course
                    // check.
                    bNeedWriteStatus = true;
                }
            }
            // Keyed by course number, each value is an int array. Later code reads index 0 when a
            // row's ООП code differs from the plan's and index 1 otherwise. Every course from 1 to
            // CountC that is looked up must be present, or the dictionary indexer throws.
            Dictionary<int, int[]> dStud = GetCountStudList(ws, prof);
            block = " Практики";
            bool bDistr = false;
            bool bContInclude = false;
            decimal nD = 0, nDW = 0, nKD = 0, nKDW = 0;
            string sB = "";
            DataRow[] arr = null;
            if (oDataAccess.HidePractice)
            {
                if (lonely_ws == null)
                    res.Rows.Add(new object[] { sName, block, "-", "Доступ к разделу Практики запрещен! По поводу выделения прав обращайтесь к администратору системы" });
            }
            else
            {
                // Picks the plan lines flagged as dispersed practice; the result is reused just
                // below for the status check.
                arr = ws.plds.ПланыСтроки.Select("РассредПрактика = 1");
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow oR in arr)
                    if (ws.plds.ПланыНовыеЧасы.Select("КодТипаЧасов = 1 AND КодОбъекта=" + oR.Код + " and КодВидаРаботы=51").Length == 0)
                    {
                        ws.CalculateWDforDiffPr();
                        res.Rows.Add(new object[] { sName, block, "-", "Рассредоточенная практика отображена во вкладке Практики (добавлены данные, необходимые для её отображения)" });
                        break;
                    }

                // Even without edits, the status is marked when a dispersed practice line has
                // positive type-1 hours in a course whose index-0 count is above zero. The inner
                // break and the outer break on the flag end both loops at the first hit.
                if (!bNeedWriteStatus)
                {
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow oR in arr)
                    {
                        foreach (int i in dStud.Keys)
                            if (dStud[i][0] > 0)
                                if (ws.plds.ПланыНовыеЧасы.Select("КодОбъекта = " + oR.Код + " AND Курс = " + i + " AND КодТипаЧасов = 1 AND Количество > 0").Length != 0)
                                {
                                    bNeedWriteStatus = true;
                                    break;
                                }
                        if (bNeedWriteStatus) break;
                    }
                }

                // The practice hour rows for this ООП; every practice option below walks this same
                // set.
                DataRow[] dr = GetPrHours(ws, prof);
                if (chkNotDistrPract.Checked)
                {
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow r in dr)
                    {
                        // Only splits that already have a department count. arr is reused from
                        // here on and no longer holds the dispersed-practice lines.
                        arr = ws.plds.ПланыРазбиения.Select("КодКафедры is not null AND КодПланыНовыеЧасы = " + r.Код);
                        if (arr.Length != 0)
                        {
                            bDistr = false;
                            bContInclude = false;
                            // Walks the Select snapshot backwards, so deleting rows does not shift
                            // the indexes still to be visited. Every split except index 0 is
                            // deleted, and the kept one gets the hour row's full Недель and Дней.
                            for (int i = arr.Length - 1; i >= 0; i--)
                                if (i != 0)
                                {
                                    arr[i].Delete();
                                    bDistr = true;
                                }
                                else if ((int)Global.GetValueIsDBNull(arr[i]["Недель"]) != (int)Global.GetValueIsDBNull(r["Недель"]) || (int)Global.GetValueIsDBNull(arr[i]["Дней"]) != (int)Global.GetValueIsDBNull(r["Дней"]))
                                {
                                    arr[i]["Недель"] = r["Недель"];
                                    arr[i]["Дней"] = r["Дней"];
                                    bContInclude = true;
                                }
                            // The message is built from both flags. With both set it reads
                            // "Удалены все разбиения, кроме одного, в которое внесён полный объём
                            // недель"; with only the weeks change it starts "В строку разбиения".
                            if (bContInclude | bDistr)
                            {
                                res.Rows.Add(new object[] { sName, block, chkNotDistrPract.Text, r["Название"].ToString() + " (" + r["Курс"].ToString() + "-й курс, " + r["Семестр"].ToString() + "-й семестр) / " + (bDistr ? "Удалены все разбиения, кроме одного" : "") + (bContInclude ? (bDistr ? ", в которое" : "В строку разбиения") + " внесён полный объём недель" : "") });
                                if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, (int)Global.GetValueIsDBNull(r["Курс"]));
                            }
                        }
                    }
                }

                int nKafPlan = 0;
                if (chkEqualsKafPract.Checked)
                {
                    SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow oPS = null;
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow r in dr)
                    {
                        // The hour row's plan line supplies the department, and a line without one
                        // (0) is left untouched.
                        oPS = ws.plds.ПланыСтроки.FindByКод(r.КодОбъекта);
                        // кафедра плана
                        nKafPlan = oPS.IsКодКафедрыNull() ? 0 : oPS.КодКафедры;
                        if (nKafPlan != 0) // кафедра плана есть
                        {
                            arr = ws.plds.ПланыРазбиения.Select("КодКафедры is not null AND КодПланыНовыеЧасы = " + r.Код);
                            // With no department split yet, one is created for the plan's
                            // department carrying the hour row's full weeks and days.
                            if (arr.Length == 0)
                            {
                                ws.AddDistr(r.Код, nKafPlan, 0, 0, 0, 0, 0, (int)Global.GetValueIsDBNull(r["Недель"]), (int)Global.GetValueIsDBNull(r["Дней"]), true, 0, "");
                                res.Rows.Add(new object[] { sName, block, chkEqualsKafPract.Text, r["Название"].ToString() + " (" + r["Курс"].ToString() + "-й курс, " + r["Семестр"].ToString() + "-й семестр) / Добавлена запись с кафедрой, указанной в плане, и полным объёмом недель" });
                                if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, (int)Global.GetValueIsDBNull(r["Курс"]));
                            }
                            else
                            {
                                bContInclude = false;
                                // Otherwise every existing split is moved to the plan's
                                // department, and a row is reported only if at least one differed.
                                foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow oR in arr)
                                    if (oR.КодКафедры != nKafPlan)
                                    {
                                        oR.КодКафедры = nKafPlan;
                                        bContInclude = true;
                                    }
                                if (bContInclude)
                                {
                                    res.Rows.Add(new object[] { sName, block, chkEqualsKafPract.Text, r["Название"].ToString() + " (" + r["Курс"].ToString() + "-й курс, " + r["Семестр"].ToString() + "-й семестр) / Во всех разбиениях кафедра приведена в соответствие с кафедрой из плана" });
                                    if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, (int)Global.GetValueIsDBNull(r["Курс"]));
                                }
                            }
                        }
                    }
                }

                if (chkContingentPract.Checked)
                {
                    int nStudCnt = 0;
                    List<int> lstDiffVars = null;
                    DataRow[] arrRozb = null;
                    int nROZCnt = 0;
                    bool bCont = false, bIsDiv = false;
                    // For each practice hour row, each course and each semester, the split student
                    // counts are set to the course count from dStud. Courses with a count of 0 are
                    // skipped entirely.
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow r in dr)
                        for (int i = 1; i <= ws.CountC; i++)
                        {
                            // Index 0 is used when the hour row's ООП differs from the plan's,
                            // index 1 otherwise.
                            nStudCnt = dStud[i][r["КодООП"].ToString() != ws.PRow["КодООП"].ToString() ? 0 : 1];
                            if (nStudCnt != 0)
                            {
                                for (int j = 1; j <= ws.CountI(); j++) // по семестрам
                                {
                                    bCont = false;
                                    bIsDiv = false;
                                    // All department splits for this course and semester; they are
                                    // used as-is when no split in the set has Суммировать null or
                                    // 0.
                                    arr = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код + " AND Курс = " + i + " AND Семестр = " + j + " AND КодКафедры is not null");
                                    // When at least one split is not summed, the splits are
                                    // grouped by duration and each group is handled on its own.
                                    if (ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код + " AND Курс = " + i + " AND Семестр = " + j + " AND КодКафедры is not null AND IsNull(Суммировать, 0) = 0").Length != 0)
                                    {
                                        lstDiffVars = new List<int>();
                                        // Builds the distinct duration keys Недель*6+Дней, with
                                        // nulls as 0. For example, 2 weeks and 3 days give 15.
                                        foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow oR in arr)
                                            if (!lstDiffVars.Contains((int)Global.GetValueIsDBNull(oR["Недель"]) * 6 + (int)Global.GetValueIsDBNull(oR["Дней"])))
                                                lstDiffVars.Add((int)Global.GetValueIsDBNull(oR["Недель"]) * 6 + (int)Global.GetValueIsDBNull(oR["Дней"]));
                                        foreach (int nWD in lstDiffVars)
                                        {
                                            // arrRozb holds the whole group with that key, and
                                            // nROZCnt counts how many of them have Суммировать =
                                            // 1.
                                            arrRozb = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код + " AND Курс = " + i + " AND Семестр = " + j + " AND КодКафедры is not null AND (IsNull(Недель, 0) * 6 + IsNull(Дней, 0)) = " + nWD);
                                            nROZCnt = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код + " AND Курс = " + i + " AND Семестр = " + j + " AND КодКафедры is not null AND (IsNull(Недель, 0) * 6 + IsNull(Дней, 0)) = " + nWD + " AND IsNull(Суммировать, 0) = 1").Length;
                                            // A single summed split gets the count directly.
                                            if (nROZCnt == 1 && arrRozb.Length == 1) // без подгрупп
                                            {
                                                if ((int)Global.GetValueIsDBNull(arrRozb[0]["КоличествоСтудентов"]) != nStudCnt)
                                                {
                                                    arrRozb[0]["КоличествоСтудентов"] = nStudCnt;
                                                    bCont = true;
                                                }
                                            }
                                            else if (nROZCnt == arrRozb.Length) // с кафедрами, но есть подгруппы - просто корректируем контингент
                                            {
                                                foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow oR in arrRozb)
                                                    if ((int)Global.GetValueIsDBNull(oR["КоличествоСтудентов"]) != nStudCnt)
                                                    {
                                                        oR["КоличествоСтудентов"] = nStudCnt;
                                                        bCont = true;
                                                    }
                                            }
                                            else bIsDiv = true;
                                        }
                                    }
                                    else
                                    {
                                        // No split here has Суммировать null or 0, so all of them
                                        // get the count.
                                        foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow oR in arr)
                                            if ((int)Global.GetValueIsDBNull(oR["КоличествоСтудентов"]) != nStudCnt)
                                            {
                                                oR["КоличествоСтудентов"] = nStudCnt;
                                                bCont = true;
                                            }
                                    }
                                    // Reports once per semester that changed. The course and
                                    // semester text in the message come from the hour row, not
                                    // from the loop counters i and j.
                                    if (bCont)
                                    {
                                        res.Rows.Add(new object[] { sName, block, chkContingentPract.Text, r["Название"].ToString() + " (" + r["Курс"].ToString() + "-й курс, " + 
                                            r["Семестр"].ToString() + "-й семестр) / Контингент обновлен" + (bIsDiv ? ", но не везде, т.к. имеется деление на подгруппы" : "") });
                                        if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, (int)Global.GetValueIsDBNull(r["Курс"]));
                                    }
                                    else if (bIsDiv)
                                        res.Rows.Add(new object[] { sName, block, chkContingentPract.Text, r["Название"].ToString() + " (" + r["Курс"].ToString() + "-й курс, " +
                                            r["Семестр"].ToString() + "-й семестр) / Не удалось обновить контингент, т.к. имеется деление на подгруппы" });
                                }
                            }
                        }
                }

                // Applies each selected norm row from Practice_dtNorms to every matching practice
                // split of the hour rows in dr.
                if (chparam.Practice_chkNorm)
                {
                    string sID = "";
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow r in dr) sID += (sID != "" ? ", " : "") + r.Код;
                    DataRow[] arrDistr = null;
                    // When dr is empty an empty array is used, so no filter with an empty IN list
                    // is ever built.
                    if (sID != "") arrDistr = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы IN (" + sID + ")");
                    else arrDistr = new DataRow[0];
                    foreach (DataRow oR in chparam.Practice_dtNorms.Rows)
                        if (!oR.IsNull("Sel") && Convert.ToBoolean(oR["Sel"]))
                        {
                            // The four target norms of this norm row are compared field by field
                            // with each matching split.
                            nD = (decimal)Global.GetValueIsDBNull(oR["НаСтудента"]);
                            nDW = (decimal)Global.GetValueIsDBNull(oR["НаСтудентаВНед"]);
                            nKD = (decimal)Global.GetValueIsDBNull(oR["НаПодгруппу"]);
                            nKDW = (decimal)Global.GetValueIsDBNull(oR["НаПодгруппуВНед"]);
                            foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow rRB in arrDistr)
                            {
                                sB = "";
                                // Only splits with a department are normalised.
                                if (!rRB.IsКодКафедрыNull())
                                {
                                    // With chkOnlyWithCont set, a split is skipped when its course
                                    // has no ПланыКонтингент row for this plan and ООП with any
                                    // positive count.
                                    if (chkOnlyWithCont.Checked && ws.plds.ПланыКонтингент.Select("КодПлана=" + ws.PRow.Код + " AND Курс = " + rRB["Курс"] + " and IsNull(КодООП,0)=" + prof + " AND (ЧислоОбучающихся > 0 OR ЧислоГрупп > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0)").Length == 0)
                                        continue;
                                    // Norm Код 7 matches practice kind 7 only when the name lacks
                                    // "преддип". Norm Код 72 matches kind 72 or any name
                                    // containing "преддип". Every other norm code matches a
                                    // practice kind equal to it.
                                    if ((Convert.ToInt32(oR["Код"]) == 7 && (Convert.ToInt32(rRB["ВидПрактики"]) == 7 && rRB["Название"].ToString().IndexOf("преддип", StringComparison.CurrentCultureIgnoreCase) < 0))||
                                        (Convert.ToInt32(oR["Код"]) == 72 && (Convert.ToInt32(rRB["ВидПрактики"]) == 72 || rRB["Название"].ToString().IndexOf("преддип", StringComparison.CurrentCultureIgnoreCase) >= 0)) ||
                                        ((Convert.ToInt32(oR["Код"]) != 7 && Convert.ToInt32(oR["Код"]) != 72 && Convert.ToInt32(oR["Код"]) == Convert.ToInt32(rRB["ВидПрактики"]))))
                                    {
                                        decimal nDSrc = (decimal)Global.GetValueIsDBNull(rRB["НормативНаСтуд"]),
                                            nDWSrc = (decimal)Global.GetValueIsDBNull(rRB["НормативНаСтудВНед"]),
                                            nKDSrc = (decimal)Global.GetValueIsDBNull(rRB["НормативНаПодгр"]),
                                            nKDWSrc = (decimal)Global.GetValueIsDBNull(rRB["НормативНаПодгрВНед"]);
                                        // sB gathers the names of the fields that changed. For
                                        // example, when only the per-student and per-subgroup
                                        // norms differ it becomes "на студента, на подгруппу", and
                                        // one row is reported for the split.
                                        if (nDSrc != nD)
                                        {
                                            rRB["НормативНаСтуд"] = nD; sB = "на студента";
                                        }
                                        if (nDWSrc != nDW)
                                        {
                                            rRB["НормативНаСтудВНед"] = nDW; sB += (sB != "" ? ", " : "") + "на студента в неделю";
                                        }
                                        if (nKDSrc != nKD)
                                        {
                                            rRB["НормативНаПодгр"] = nKD; sB += (sB != "" ? ", " : "") + "на подгруппу";
                                        }
                                        if (nKDWSrc != nKDW)
                                        {
                                            rRB["НормативНаПодгрВНед"] = nKDW; sB += (sB != "" ? ", " : "") + "на подгруппу в неделю";
                                        }
                                        if (sB != "")
                                        {
                                            res.Rows.Add(new object[] { sName, block, "Соответствие указанных норм на практики", rRB["Название"].ToString() + " / Показатели " + sB + " приведены в соответствие с указанной нормой" });
                                            if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, (int)Global.GetValueIsDBNull(rRB["Курс"]));
                                        }
                                    }
                                }
                            }
                        }
                }
            }

            block = "ГИА";

            if (oDataAccess.HideGIA)
            {
                if (lonely_ws == null)
                    res.Rows.Add(new object[] { sName, block, "-", "Доступ к разделу ГИА запрещен! По поводу выделения прав обращайтесь к администратору системы" });
            }
            else
            {
                // Marks where the ГИА rows start, so that only ГИА changes are checked against the
                // last ГИА course at the end of the block.
                int rc_cur = res.Rows.Count;
                if (chkNotDistrComisVEx.Visible)
                {
                    // Every hour row with ТипКомиссии 3 is deleted; the message is added only when
                    // there was at least one.
                    arr = ws.plds.ПланыНовыеЧасы.Select("ТипКомиссии = 3");
                    if (arr.Length != 0)
                        res.Rows.Add(new object[] { sName, block, "-", "Все комиссии выпускных экзаменов удалены" });
                    for (int i = arr.Length - 1; i >= 0; i--) arr[i].Delete();
                }
                if (chkNotDistrComisVKR.Visible)
                {
                    // Splits of Тип 1 with commission numbers above 1 are deleted, which leaves
                    // only commission 1.
                    arr = ws.plds.ПланыРазбиения.Select("Тип = 1 AND НомерКомиссии > 1");
                    if (arr.Length != 0)
                        res.Rows.Add(new object[] { sName, block, "-", "Оставлена только одна комиссия ВКР" });
                    for (int i = arr.Length - 1; i >= 0; i--) arr[i].Delete();
                }
                if (chkNotDistrComisGos.Visible)
                {
                    // Same as above for Тип 2: only commission 1 stays.
                    arr = ws.plds.ПланыРазбиения.Select("Тип = 2 AND НомерКомиссии > 1");
                    if (arr.Length != 0)
                        res.Rows.Add(new object[] { sName, block, "-", "Оставлена только одна комиссия для гос.экзаменов" });
                    for (int i = arr.Length - 1; i >= 0; i--) arr[i].Delete();
                }

                SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow rGiaOOP = null;
                rGiaOOP = ws.GetGIARow(prof, 0);
                // The department used for new or reassigned ГИА rows starts from the ООП's ГИА
                // row, with 0 when there is none.
                int nKafDefault = (rGiaOOP != null && !rGiaOOP.IsКодКафедрыNull()) ? rGiaOOP.КодКафедры : 0; // кафедра 5
                if (chparam.GIA_KafMoveMode == 0)
                {
                    // In mode 0 a profile row for prof overrides it when one exists with a
                    // department. The plan's КодПрофКафедры is used only when ПланыПрофили is
                    // empty altogether. A non-empty table with no match keeps the ГИА row's
                    // department.
                    if (ws.plds.ПланыПрофили.Count > 0)
                    {
                        arr = ws.plds.ПланыПрофили.Select("КодООП = " + prof);
                        if (arr.Length != 0 && !arr[0].IsNull("КодПодразделения")) nKafDefault = (int)arr[0]["КодПодразделения"]; // кафедра 6 
                    }
                    else if (!ws.PRow.IsКодПрофКафедрыNull()) nKafDefault = ws.PRow.КодПрофКафедры; // кафедра 7
                }
                // Values outside 1..CountC fall back to the last course. For example, with CountC
                // 4, a result of 0 or 5 becomes 4. This keeps the dStud lookup below in range.
                int nLastCourseGIA = ws.LastCourseGIA();
                if (nLastCourseGIA <= 0 || nLastCourseGIA > ws.CountC)
                    nLastCourseGIA = ws.CountC;

                // Selects the ГИА splits of this ООП; it is reused for the member counts, the
                // department and the contingent below.
                string sFilter = ws.GetGIAFilter("КодВидаРаботы", prof);

                if (chparam.GIA_chkNormGIAWork || chparam.GIA_chkCountGIAWork)
                {
                    // Norm rows are walked in table order, and cntGAK is recomputed only when Type
                    // changes from the previous selected row.
                    int GAKType = 0, cntGAK = 1;
                    bool IsAdd = false;
                    foreach (DataRow oR in chparam.GIA_dtNorms.Rows)
                        if (!oR.IsNull("Sel") && Convert.ToBoolean(oR["Sel"]))
                        {
                            if ((int)oR["Type"] != GAKType)
                            {
                                GAKType = (int)oR["Type"];
                                // The number of commissions of this type is the highest
                                // НомерКомиссии among the ГИА splits; when it comes back as 0, one
                                // commission is assumed.
                                cntGAK = (int)Global.GetValueIsDBNull(ws.plds.ПланыРазбиения.Compute("Max(НомерКомиссии)", sFilter + " AND Тип = " + GAKType));
                                if (cntGAK == 0) cntGAK = 1;
                            }
                            for (int i = 1; i <= cntGAK; i++)
                            {
                                // The member rows of one work kind in one commission.
                                arr = ws.plds.ПланыРазбиения.Select(sFilter + " AND Тип = " + GAKType + " AND КодВидаРаботы = " + (int)oR["ID"] + " AND НомерКомиссии = " + i);
                                IsAdd = false;
                                if (chparam.GIA_chkCountGIAWork)
                                {
                                    // Too few rows are topped up to Min with new members in the
                                    // default department. For example, Min 2 with 0 rows adds 2.
                                    if (arr.Length < (int)Global.GetValueIsDBNull(oR["Min"]))
                                    {
                                        IsAdd = true;
                                        for (int j = 1; j <= (int)Global.GetValueIsDBNull(oR["Min"]) - arr.Length; j++)
                                            ws.AddMemberGIA(GAKType, i, (int)oR["ID"], prof, null, nKafDefault);
                                        res.Rows.Add(new object[] { sName, block, "Соответствие количества членов комиссии ГИА (по видам работ)",
                                            ws.GAK_Name((int)oR["Type"]) + " / Комиссия " + i + " / " + oR["Наименование"].ToString() + " / Число записей указанного вида увеличено до указанного минимума - " + (int)Global.GetValueIsDBNull(oR["Min"]) });
                                    }
                                    else if (arr.Length > (int)Global.GetValueIsDBNull(oR["Max"]))
                                    {
                                        IsAdd = true;
                                        // Too many rows are cut back by deleting from the end of
                                        // the snapshot, so the first Max stay. For example, 5 rows
                                        // with Max 3 delete indexes 4 and 3.
                                        for (int j = arr.Length - 1; j >= (int)Global.GetValueIsDBNull(oR["Max"]); j--) arr[j].Delete();
                                        res.Rows.Add(new object[] { sName, block, "Соответствие количества членов комиссии ГИА (по видам работ)", 
                                            ws.GAK_Name((int)oR["Type"]) + " / Комиссия " + i + " / " + oR["Наименование"].ToString() +
                                            " / Число записей указанного вида уменьшено до указанного максимума - " + (int)Global.GetValueIsDBNull(oR["Max"]) });
                                    }
                                }
                                // After adding or deleting, the filter and row set are rebuilt so
                                // the norm step works on the rows that now exist. Deleted rows are
                                // not returned by Select.
                                if (IsAdd)
                                {
                                    sFilter = ws.GetGIAFilter("КодВидаРаботы", prof);
                                    arr = ws.plds.ПланыРазбиения.Select(sFilter + " AND Тип = " + GAKType + " AND КодВидаРаботы = " + (int)oR["ID"] + " AND НомерКомиссии = " + i);
                                }
                                if (chparam.GIA_chkNormGIAWork)
                                {
                                    nD = (decimal)Global.GetValueIsDBNull(oR["НаСтудента"]);
                                    // Each member's per-student norm, and Часов when the table has
                                    // that column, is set to the norm's НаСтудента; each changed
                                    // row is reported separately.
                                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow rRB in arr)
                                        if ((decimal)Global.GetValueIsDBNull(rRB["НормативНаСтуд"]) != nD)
                                        {
                                            rRB["НормативНаСтуд"] = nD;
                                            if (rRB.Table.Columns["Часов"] != null) rRB["Часов"] = nD;
                                            res.Rows.Add(new object[] { sName, block, "Соответствие указанных норм на ГИА",
                                                ws.GAK_Name((int)oR["Type"]) + " / Комиссия " + i + " / " + oR["Наименование"].ToString() + " / Норма часов приведена в соответствие с указанным значением)"});
                                        }
                                }
                            }
                        }
                }

                // Taken after all member changes, so rows added above are included and deleted
                // ones are left out.
                arrByGIA = ws.plds.ПланыРазбиения.Select(sFilter);
                // A default department of 0 disables this step, so rows are never moved to
                // department 0.
                if (chkGIAKafFromPlan.Checked && nKafDefault != 0)
                {
                    bContInclude = false;
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow oR in arrByGIA)
                        if (oR.IsКодКафедрыNull() || oR.КодКафедры != nKafDefault)
                        {
                            oR.КодКафедры = nKafDefault;
                            bContInclude = true;
                        }
                    if (bContInclude)
                        res.Rows.Add(new object[] { sName, block, "-", "Кафедра обновлена во всех комиссиях согласно указанным настройкам" });
                }

                if (chkContingentGIA.Checked)
                {
                    int nVR = 0;
                    // ГИА contingent comes from the last ГИА course clamped above. Index 0 is used
                    // when the plan parameters have GIAforProfil true, index 1 otherwise,
                    // including when PParamRow is missing.
                    int[] vr = dStud[nLastCourseGIA];
                    int nStudCntGIA = vr[(ws.PParamRow != null && !ws.PParamRow.IsGIAforProfilNull() && ws.PParamRow.GIAforProfil) ? 0 : 1];
                    bContInclude = false;
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыРазбиенияRow oR in arrByGIA)
                    {
                        nVR = (int)Global.GetValueIsDBNull(oR["КодВидаРаботы"]);
                        if (nVR == 59 || nVR == 61) // подготовка презентации и защита презентации - 0
                        {
                            if ((int)Global.GetValueIsDBNull(oR["КоличествоСтудентов"]) != 0)
                            {
                                oR["КоличествоСтудентов"] = 0;
                                bContInclude = true;
                            }
                        }
                        else if ((int)Global.GetValueIsDBNull(oR["КоличествоСтудентов"]) != nStudCntGIA)
                        {
                            oR["КоличествоСтудентов"] = nStudCntGIA;
                            bContInclude = true;
                        }
                    }
                    if (bContInclude)
                        res.Rows.Add(new object[] { sName, block, "-", "Во всех комиссиях контингент приведен в соответствие с контингентом плана" });
                }

                // The status is checked only when the ГИА block added at least one row, and then
                // against the last ГИА course.
                if (!bNeedWriteStatus && rc_cur < res.Rows.Count) bNeedWriteStatus = IsCourseWithCont(dStud, nLastCourseGIA);
            }

            block = "Курсовые";
            if (oDataAccess.HideKP)
            {
                if (lonely_ws == null)
                    res.Rows.Add(new object[] { sName, block, "-", "Доступ к разделу Курсовые запрещен! По поводу выделения прав обращайтесь к администратору системы" });
            }
            else if (chkNoDataKP.Checked)
            {
                // Every split returned by GetKPDistr is deleted, deleting backwards through the
                // snapshot.
                arr = GetKPDistr(ws, prof);
                if (arr.Length != 0) res.Rows.Add(new object[] { sName, block, "-", "Вся информация для курсовых очищена!" });
                for (int i = arr.Length - 1; i >= 0; i--) arr[i].Delete();
            }
            else if (chkMoveKafAndCont.Checked)
            {
                DataRow[] dr = GetKPHoursR(ws, prof);
                int kf = 0, stCnt = 0;
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow r in dr)
                    if (r.IsСеместрNull() || r.Семестр == 0) // не указан семестр или семестр равен 0 - такого не должно быть ни при каких условиях
                    {
                        arr = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код);
                        for (int i = arr.Length - 1; i >= 0; i--) arr[i].Delete();
                    }
                    else
                    {
                        // The department comes from the hour row's plan line, and lines without
                        // one (0) are skipped.
                        kf = (int)Global.GetValueIsDBNull(ws.plds.ПланыСтроки.FindByКод(r.КодОбъекта)["КодКафедры"]);
                        if (kf != 0)
                        {
                            // The count comes from the hour row's course, using index 0 when the
                            // line's ООП differs from the plan's and index 1 otherwise.
                            stCnt = dStud[r.Курс][Global.GetValueIsDBNull(ws.plds.ПланыСтроки.FindByКод(r.КодОбъекта)["КодООП"]).ToString() != ws.PRow["КодООП"].ToString() ? 0 : 1];
                            arr = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код + " AND КодКафедры is not null");
                            // When there is no department split yet, or KP_ExistRowMode is 0, all
                            // splits are replaced by a single one carrying the department and
                            // count. The row is reported even if the old values were the same.
                            // Otherwise existing department splits are kept unchanged.
                            if (arr.Length == 0 || chparam.KP_ExistRowMode == 0)
                            {
                                arr = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + r.Код);
                                for (int i = arr.Length - 1; i >= 0; i--) arr[i].Delete();
                                ws.AddDistr(r.Код, kf, stCnt, 0, 0, 0, 0, 0, 0, false, 0, "");
                                res.Rows.Add(new object[] { sName, block, chkMoveKafAndCont.Text, r["Название"].ToString() + " (" + r["Курс"].ToString() + "-й курс, " + r["Семестр"].ToString() + "-й семестр) / Кафедра и контингент обновлены" });
                                if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, (int)Global.GetValueIsDBNull(r["Курс"]));
                            }
                        }
                    }
            }

            block = "Спец";
            if (oDataAccess.HideSpec)
            {
                if (lonely_ws == null)
                    res.Rows.Add(new object[] { sName, block, "-", "Доступ к разделу Спец запрещен! По поводу выделения прав обращайтесь к администратору системы" });
            }
            else if (chkContingentSpec.Checked)
            {
                int iVr = 0, stCnt = 0;
                // Complex forms of this plan and ООП that have a course get their commission
                // counts set from that course.
                arr = ws.plds.КомплексныеФК.Select("КодПлана = " + ws.PRow.Код + " AND Тип <> 1 AND " + ws.DefFilterOOPCode("КодООП", prof)); // исключаем курсовые (для них отдельно)
                foreach (SOLBEFEN.dsSOLBEFEN.КомплексныеФКRow r in arr)
                    if (!r.IsКурсNull() && r.Курс != 0)
                    {
                        // Index 0 is used when the form's ООП differs from the plan's, index 1
                        // otherwise.
                        stCnt = dStud[r.Курс][r["КодООП"].ToString() != ws.PRow["КодООП"].ToString() ? 0 : 1];
                        foreach (SOLBEFEN.dsSOLBEFEN.КомплексныеКомиссииRow rk in ws.plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + r.Код))
                        {
                            iVr = (int)Global.GetValueIsDBNull(rk["КодВидаРабот"]);
                            // A null count is treated as a difference, so it is always filled.
                            if (rk.IsКоличествоСтудентовNull() || rk.КоличествоСтудентов != stCnt)
                            {
                                rk.КоличествоСтудентов = stCnt;
                                res.Rows.Add(new object[] { sName, block, chkContingentSpec.Text, r.Наименование + " / " + GetNameSpecWork(ws, iVr) + " / Обновлен контингент" });
                                if (!bNeedWriteStatus) bNeedWriteStatus = IsCourseWithCont(dStud, r.Курс);
                            }
                        }
                    }
            }
            
            block = "Финальная обработка";
            // Runs only when this plan added rows to res. A denial row alone also counts.
            if (rc_start < res.Rows.Count)
            {
                // Status 2 is dropped to 1 only when a change touched a course with contingent or
                // the contingent itself was reconciled; any other status is kept.
                if (bNeedWriteStatus && !ws.PRow.IsСтатусВНагрузкеNull() && ws.PRow.СтатусВНагрузке == 2)
                {
                    ws.PRow.СтатусВНагрузке = 1;
                    res.Rows.Add(new object[] { sName, block, "-", "Статус плана изменен на '" + Global.GetPlanStatusName(1) + "'" });
                }
                // Saving happens only when lonely_ws is not set. A failed save is reported with
                // the error text and does not stop the caller.
                if (lonely_ws == null)
                {
                    string se = "";
                    if (ws.SaveToDB(true, ref se, true) != Global.SaveStatus.Saved)
                        res.Rows.Add(new object[] { sName, block, "-", "Во время сохранения произошла ошибка: " + se });
                }
            }
        }
        #endregion
    }
}
