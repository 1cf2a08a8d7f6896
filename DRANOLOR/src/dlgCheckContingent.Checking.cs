/*
 * Runs a series of consistency checks on one plan held in a workspace and appends each problem it
 * finds as a row to a results table. The sections always run in the same order: contingent,
 * practices, ГИА, course works (Курсовые) and Спец. Each section runs its checks only when the
 * form's checkboxes or the chparam flags enable them. Before running, every section asks the
 * object returned by AccessPlan whether it is hidden; a hidden section adds an access-denied row
 * when lonely_ws is null and is otherwise skipped. All sections share the plan label, the tab name
 * variable, a per-course student map computed once, the role dataset cached in rds and the
 * rows_dek array, which is reused as scratch.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Windows.Forms;
using SOLBEFEN;

namespace DRANOLOR
{
    public partial class dlgCheckContingent : DevExpress.XtraEditors.XtraForm
    {
        /// <summary>
        /// Every row added to res carries four values in this order: plan label, section tab name,
        /// check name (a checkbox text, a fixed phrase, or "-" for access messages) and message
        /// text. res must therefore have four columns that accept these strings. Rows are only
        /// appended; res itself is never replaced, although it is passed by ref.
        /// </summary>
        private void Checking(SOLBEFEN.clsWorkSpace ws, int prof, ref DataTable res)
        {
            // A missing workspace or plan row ends the method with nothing added to res.
            if (ws == null || ws.PRow == null) return;
            // A zero profile means the plan's active ООП is used, read from КодАктивногоООП. If
            // that is also zero, the contingent filters below compare against 0, which matches
            // rows whose КодООП is null or 0.
            if (prof == 0) prof = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]);

            //если выбран профиль, то результаты будем формировать еще и по имени профиля
            string ProfNotation = "";
            // Only an ООП row that has a parent code adds a suffix to the label, and Префикс is
            // preferred over Название. For a plan file "plan" and a child ООП with prefix "A", the
            // label becomes "plan_A"; a top-level ООП leaves the label as the file name alone.
            if (prof != 0)
            {
                SOLBEFEN.dsSOLBEFEN.ООПRow OOPRow = ws.plds.ООП.FindByКод(prof);
                if (OOPRow != null && !OOPRow.IsКодРодительскогоООПNull())
                {
                    if (OOPRow.IsПрефиксNull())
                        ProfNotation = "_" + OOPRow.Название;
                    else
                        ProfNotation = "_" + OOPRow.Префикс;
                }
            }

            String PlanName = ws.PRow.ИмяФайла + ProfNotation;

            //проверяем контингент
            if (rds == null)
            {
                // The role dataset is loaded once and kept in the rds field, so later calls for
                // other plans reuse it. It is then passed to AccessPlan, whose result supplies the
                // Hide flags tested at the start of every section.
                rds = new SOLBEFEN.dsRole();
                SOLBEFEN.Global.GetRoles(rds, 0, "");
            }
            clsFunctions func = SOLBEFEN.Global.AccessPlan(ws.PRow, rds);
            DataRow[] rows_dek = null;
            string xtabName = " Контингент";
            // Access messages are added only when lonely_ws is null; otherwise a hidden section
            // adds nothing at all.
            if (func.HideContingent)
            {
                if (lonely_ws == null)
                    res.Rows.Add(PlanName, xtabName, "-", "Доступ к контингенту запрещен! По поводу выделения прав обращайтесь к администратору системы");

            }
            else
            {
                // Dekanat contingent rows with at least one student, sorted by course. Here they
                // feed only the emptiness test below; the variable is cleared at the end of this
                // block and later reused as a scratch array in the practice block.
                rows_dek = ws.GetContingentDekanat(prof).Select("Учащихся > 0", "Курс ASC");
                // Plan contingent rows for this plan and profile, keeping those with a course
                // above 0 and with groups or students filled. A null КодООП is treated as 0, so
                // prof 0 matches rows without an ООП. Because of the groups-or-students condition,
                // no selected row has both values at zero.
                DataRow[] rows_plan = ws.plds.ПланыКонтингент.Select("КодПлана=" + ws.PRow.Код.ToString() + " AND Курс > 0 " +
                    " AND (ЧислоГрупп > 0 OR ЧислоОбучающихся > 0) " +
                    " AND IsNull(КодООП,0)=" + prof.ToString(), "Курс ASC");
                if (chkContingent_Plan.Checked)
                {
                    if (rows_plan.Length == 0)
                    {
                        res.Rows.Add(PlanName, xtabName, chkContingent_Plan.Text, "В плане не указан контингент");
                    }
                    else
                    {
                        int num_stud_plan = 0;
                        foreach (dsSOLBEFEN.ПланыКонтингентRow w in rows_plan)
                        {
                            int nstd = (int)SOLBEFEN.Global.GetValueIsDBNull(w["ЧислоОбучающихся"]);
                            // Despite its name, num_stud_plan holds the number of groups read from
                            // ЧислоГрупп, not a student count.
                            num_stud_plan = (int)SOLBEFEN.Global.GetValueIsDBNull(w["ЧислоГрупп"]);

                            // Every selected row has groups or students above zero, so a zero
                            // student count means groups exist without students, and a zero group
                            // count means students exist without groups. A row with both filled
                            // adds nothing; groups 2 with students 0 on course 1 reports the first
                            // message for course 1.
                            if (nstd == 0)
                            {
                                res.Rows.Add(PlanName, xtabName, 
                                    chkContingent_Plan.Text, "Курс " + w.Курс.ToString() + ": отсутствует контингент при наличии групп");
                            }
                            else if (num_stud_plan == 0)
                            {
                                res.Rows.Add(PlanName, xtabName, chkContingent_Plan.Text, 
                                    "Курс " + w.Курс.ToString() + ": не указано число групп для имеющегося контингента");
                            }
                        }
                    }
                }

                // rows_dek was filled earlier in this same branch, so the Length test always has
                // an array; an empty dekanat result gives exactly one message.
                if (chkContingent_Dek.Checked && rows_dek.Length == 0)
                {
                    res.Rows.Add(PlanName, xtabName, chkContingent_Dek.Text, "В Деканате не обнаружен контингент по данному плану");
                }

                // The plan-versus-dekanat comparison is left to ws.IsContEquals, which receives
                // res by ref together with the plan label, the tab name and the dekanat checkbox
                // text.
                if (chkEqualsCtg_Plan_Dek.Checked)
                {
                    //проверим соответствие контигента деканата плану
                    ws.IsContEquals(prof, ref res, PlanName, xtabName, chkContingent_Dek.Text);
                }

                if (chkCountInGroup.Checked)
                {
                    //проверяем число обучающихся по плану на соответствие норме количества стедентов в группе
                    int num_stud_plan = 0;
                    int num_std = 0;
                    foreach (dsSOLBEFEN.ПланыКонтингентRow w in rows_plan)
                    {
                        num_std = (int)SOLBEFEN.Global.GetValueIsDBNull(w["ЧислоОбучающихся"]);
                        num_stud_plan = (int)SOLBEFEN.Global.GetValueIsDBNull(w["ЧислоГрупп"]);
                        // A row with zero groups gets the missing-groups message and skips the
                        // size comparison below.
                        if (num_stud_plan == 0)
                        {
                            res.Rows.Add(PlanName, xtabName, chkCountInGroup.Text,
                                "Курс " + w.Курс.ToString() + ": не указано число групп для имеющегося контингента");
                        }
                        else
                            if ((decimal)num_std > (decimal)num_stud_plan * numMaxStudInGr.Value)
                            {
                                res.Rows.Add(PlanName, xtabName, chkCountInGroup.Text,
                                    "Курс " + w.Курс.ToString() + ": число обучающихся (" + num_std.ToString() + ") нарушает установленную норму "
                                    + "(до " + numMaxStudInGr.Value.ToString() + " на группу) "
                                    + "для указанного числа групп " + num_stud_plan.ToString());
                            }
                    }
                }

                // Clearing rows_dek frees it for reuse as a scratch array in the practice block.
                rows_dek = null;
            }

            //проверяем разделы рабочего плана
            xtabName = " Практики";
            // These eight decimals are shared by the practice-norm and ГИА-norm checks. In the
            // practice block, the names without an underscore hold values from the chparam norm
            // rows and the names with an underscore hold the plan's values. The ГИА block uses
            // them the other way round.
            decimal NormaStudPract = 0, NormaGroupPract = 0, NormaStudPractWeek = 0, NormaGroupPractWeek = 0,
                Norma_StudPract = 0, Norma_GroupPract = 0, Norma_StudPractWeek = 0, Norma_GroupPractWeek = 0;
            // The map is computed once, before any section, so the practice, ГИА and Спец checks
            // all index the same data, first by course number and then by a 0 or 1 slot. It is
            // built even when the practice section is hidden.
            Dictionary<int, int[]> CountStudInCourse = GetCountStudList(ws, prof);

            if (func.HidePractice)
            {
                if (lonely_ws == null)
                    res.Rows.Add(PlanName, xtabName, "-", "Доступ к разделу Практики запрещен! По поводу выделения прав обращайтесь к администратору системы");

            }
            else
            {
                // Practice lines of the plan: object type _prac, HideInTabPract not 1, kind
                // wrk_Act or wrk_NAct, and restricted to the profile by the workspace's ООП
                // filter.
                DataRow[] rows_Work = ws.plds.ПланыСтроки.Select("ТипОбъекта=" + ((int)TypePR._prac).ToString() + " and HideInTabPract <> 1" +
                    " and (ВидОбъекта=" + ((int)TypeWork.wrk_Act).ToString() + " or ВидОбъекта=" + ((int)TypeWork.wrk_NAct).ToString() + ")" +
                    " and " + ws.DefFilterOOPCode("КодООП", prof));
                string filter = "КодВидаРаботы=" + ((int)RWTypeWork._practice).ToString() + (rows_Work.Length > 0 ? " and (" : "");
                foreach (DataRow w in rows_Work) filter += (filter.Substring(filter.Length - 1, 1) == "(" ? "КодОбъекта=" : " or КодОбъекта=") + w["Код"]?.ToString();
                if (rows_Work.Length > 0) filter += ")";
                string pnz_Kods = "";
                DataRow[] rows_pnz = ws.plds.ПланыНовыеЧасы.Select(filter); //практики

                // Codes of the matching hours rows are joined with ", " to build an IN list; codes
                // 5 and 8 give "5, 8".
                foreach (dsSOLBEFEN.ПланыНовыеЧасыRow w in rows_pnz)
                    pnz_Kods += (pnz_Kods == "" ? "" : ", ") + w.Код.ToString();

                DataRow[] rows_pr = null;
                // When no hours rows matched, an empty array is used, so no Select runs with an
                // empty IN list.
                if (pnz_Kods != "")
                    rows_pr = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы IN (" + pnz_Kods + ")"); //распределения по практикам
                else
                    rows_pr = new DataRow[0];

                if (chkContingentPract.Checked)
                {
                    // For each hours row, course and semester, these hold the expected student
                    // count, the distribution rows of one duration, and the counts that decide
                    // which comparison applies.
                    int res2 = 0, num_stud_c = 0; List<int> ok_kods = null; DataRow[] rows_plz = null;
                    int count_plz = 0;
                    foreach (dsSOLBEFEN.ПланыНовыеЧасыRow pz in rows_pnz)
                    {
                        // Every course from 1 to ws.CountC and every semester up to ws.CountI() is
                        // tried. An hours row is therefore matched against every course/semester
                        // pair where its distribution rows exist, not just its own course.
                        for (int c = 1; c <= ws.CountC; c++)
                        {
                            // The expected count comes from the course's entry in
                            // CountStudInCourse. Slot 0 is used when the hours row's КодООП
                            // differs from the plan row's КодООП, and slot 1 when they match. Both
                            // values are compared as strings, so two DBNull values, which both
                            // become "", count as a match.
                            num_stud_c = CountStudInCourse[c][pz["КодООП"].ToString() != ws.PRow["КодООП"].ToString() ? 0 : 1];
                            for (int n = 1; n <= ws.CountI(); n++)
                            {
                                // rows_dek now holds the distribution rows that have a department,
                                // for this hours row, course and semester.
                                rows_dek = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + pz.Код.ToString() + " AND Курс = " + c.ToString() + " AND Семестр = " + n.ToString() + " AND КодКафедры is not null");
                                //проверяем, распределены ли обучающиеся по кафедрам
                                if (ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + pz.Код.ToString() + " AND Курс = " + c.ToString() + " AND Семестр = " + n.ToString() + " AND КодКафедры is not null AND IsNull(Суммировать, 0) = 0").Length > 0)
                                {
                                    ok_kods = new List<int>();
                                    foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_dek)
                                    {
                                        // The duration key is weeks × 6 + days, so 2 weeks and 3
                                        // days give 15. Each distinct key is stored once in
                                        // ok_kods.
                                        if (!ok_kods.Contains((int)SOLBEFEN.Global.GetValueIsDBNull(w["Недель"]) * 6 + (int)SOLBEFEN.Global.GetValueIsDBNull(w["Дней"])))
                                        {
                                            ok_kods.Add((int)SOLBEFEN.Global.GetValueIsDBNull(w["Недель"]) * 6 + (int)SOLBEFEN.Global.GetValueIsDBNull(w["Дней"]));
                                        }
                                    }
                                    foreach (int kod in ok_kods)
                                    {
                                        // For one duration key, rows_plz takes all department rows
                                        // with that duration, and count_plz counts how many of
                                        // them have Суммировать = 1.
                                        rows_plz = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + pz.Код.ToString() + " AND Курс = " + c.ToString() + " AND Семестр = " + n.ToString() + " AND КодКафедры is not null AND (IsNull(Недель, 0) * 6 + IsNull(Дней, 0)) = " + kod.ToString());
                                        count_plz = ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + pz.Код.ToString() + " AND Курс = " + c.ToString() + " AND Семестр = " + n.ToString() + " AND КодКафедры is not null AND (IsNull(Недель, 0) * 6 + IsNull(Дней, 0)) = " + kod.ToString() + " AND IsNull(Суммировать, 0) = 1").Length;
                                        // With exactly one summable row, the whole duration group
                                        // counts as one flat placement: the students of all its
                                        // rows are added up and the total must equal the course
                                        // count. For example, rows of 10 and 15 against a
                                        // contingent of 25 pass.
                                        if (count_plz == 1)
                                        {
                                            res2 = 0; //"плоская" практическая подготовка
                                            foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_plz)
                                            {
                                                res2 += (int)SOLBEFEN.Global.GetValueIsDBNull(w["КоличествоСтудентов"]);
                                            }
                                            if (res2 != num_stud_c)
                                            {
                                                res.Rows.Add(PlanName, xtabName, chkContingentPract.Text, pz["Название"].ToString() + " (" + pz["Курс"].ToString() +
                                                    "-й курс, " + pz["Семестр"].ToString() + "-й семестр) / для распределения с продолжительностью " +
                                                    ((int)SOLBEFEN.Global.GetValueIsDBNull(rows_plz[0]["Недель"])).ToString() + " недель и " +
                                                    ((int)SOLBEFEN.Global.GetValueIsDBNull(rows_plz[0]["Дней"])).ToString() +
                                                    " дней число обучающихся не соответствует контингенту на данном курсе (" + res2.ToString() + " <> " + num_stud_c.ToString() + ")");
                                            }
                                        }
                                        else if (count_plz == rows_plz.Length)
                                        {
                                            // When every row of the group is summable and there is
                                            // more than one, each row on its own must equal the
                                            // course count. Each mismatch is reported with the
                                            // department number from GetNumKaf.
                                            foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_plz)
                                            {
                                                res2 = (int)SOLBEFEN.Global.GetValueIsDBNull(w["КоличествоСтудентов"]);
                                                if (res2 != num_stud_c)
                                                {
                                                    res.Rows.Add(PlanName, xtabName, chkContingentPract.Text, pz["Название"].ToString() + " (" + pz["Курс"].ToString() +
                                                        "-й курс, " + pz["Семестр"].ToString() + "-й семестр) /  число обучающихся, указанных для кафедры " +
                                                        GetNumKaf(ws, w.КодКафедры) + ", не соответствует контингенту на данном курсе (" + res2.ToString() + " <> " + num_stud_c.ToString() + ")");
                                                }
                                            }
                                        }
                                        else
                                        {
                                            // Any other mix, such as no summable row at all or two
                                            // summable rows out of three, is not compared. One
                                            // message per duration group asks the user to verify
                                            // it by hand.
                                            res.Rows.Add(PlanName, xtabName, chkContingentPract.Text, pz["Название"].ToString() + " (" + pz["Курс"].ToString() +
                                                "-й курс, " + pz["Семестр"].ToString() + "-й семестр) /  невозможно проверить соответствие контингента для распределения с продолжительностью " +
                                                ((int)SOLBEFEN.Global.GetValueIsDBNull(rows_plz[0]["Недель"])).ToString() + " недель и " +
                                                ((int)SOLBEFEN.Global.GetValueIsDBNull(rows_plz[0]["Дней"])).ToString() + " дней. Проверьте его самостоятельно.");
                                        }
                                    }
                                }
                                else
                                {
                                    // Here no department row has a zero or null Суммировать, and
                                    // each row's student count must equal the course count on its
                                    // own.
                                    foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_dek)
                                    {
                                        res2 = (int)SOLBEFEN.Global.GetValueIsDBNull(w["КоличествоСтудентов"]);
                                        if (res2 != num_stud_c)
                                        {
                                            res.Rows.Add(PlanName, xtabName, chkContingentPract.Text, pz["Название"].ToString() + " (" + pz["Курс"].ToString() +
                                                "-й курс, " + pz["Семестр"].ToString() + "-й семестр) /  число обучающихся, указанных для кафедры " +
                                                GetNumKaf(ws, w.КодКафедры) + ", не соответствует контингенту на данном курсе (" + res2.ToString() + " <> " + num_stud_c.ToString() + ")");
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                if (chkEqualsWeekPract.Checked)
                {
                    //проверяем соответствие недель по разделу плана и по разбиению
                    foreach (dsSOLBEFEN.ПланыНовыеЧасыRow pz in rows_pnz)
                    {
                        // ws.IsEqual is called once per practice hours row, and each false result
                        // adds one row naming the practice, its course and its semester.
                        if (!ws.IsEqual(pz))
                        {
                            res.Rows.Add(PlanName, xtabName, chkEqualsWeekPract.Text, pz["Название"].ToString() + " (" + pz["Курс"].ToString() +
                                "-й курс, " + pz["Семестр"].ToString() + "-й семестр) /  число недель не соответствует значению в Плане");
                        }
                    }
                }

                if (chkNotDistrPract.Checked)
                {
                    //проверяем, распределены ли обучающиеся по кафедрам
                    foreach (dsSOLBEFEN.ПланыНовыеЧасыRow pz in rows_pnz)
                    {
                        // Two or more department rows for one hours row count as a split between
                        // departments; a single department row is accepted.
                        if (ws.plds.ПланыРазбиения.Select("КодКафедры is not null AND КодПланыНовыеЧасы = " + pz.Код.ToString()).Length > 1)
                        {
                            res.Rows.Add(PlanName, xtabName, chkNotDistrPract.Text, pz["Название"].ToString() + " (" + pz["Курс"].ToString() +
                                "-й курс) /  обучающиеся распределены по кафедрам, что недопустимо");
                        }
                    }
                }

                if (chkEqualsKafPract.Checked)
                {
                    //проверяем соответствие кафедры кода, указанного для кафедры в разбиении, кафедре в разделе плана
                    dsSOLBEFEN.ПланыНовыеЧасыRow r_pnz = null; dsSOLBEFEN.ПланыСтрокиRow r_pZap = null;
                    int num_kafStroka = 0; int num_kafRaspr = 0;
                    // For each distribution row with a department, its department Номер is
                    // compared with the Номер of the plan line reached through the hours row's
                    // КодОбъекта. A plan line without a department counts as 0, so any department
                    // in the distribution is then reported. Rows whose hours row or plan line is
                    // not found are skipped.
                    foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_pr)
                    {
                        if (!w.IsКодКафедрыNull())
                        {
                            num_kafRaspr = ws.plds.Кафедры.FindByКод(w.КодКафедры).Номер;
                            r_pnz = ws.plds.ПланыНовыеЧасы.FindByКод(w.КодПланыНовыеЧасы);
                            if (r_pnz != null)
                            {
                                r_pZap = ws.plds.ПланыСтроки.FindByКод(r_pnz.КодОбъекта);
                                if (r_pZap != null)
                                {
                                    if (r_pZap.IsКодКафедрыNull())
                                        num_kafStroka = 0;
                                    else
                                        num_kafStroka = ws.plds.Кафедры.FindByКод(r_pZap.КодКафедры).Номер;
                                    if (num_kafStroka != num_kafRaspr)
                                    {
                                        res.Rows.Add(PlanName, xtabName, chkEqualsKafPract.Text, r_pnz["ДисциплинаКод"]?.ToString() + ". " + w["Название"].ToString() +
                                            " / Код кафедры в распределении (" + num_kafRaspr.ToString() + ") не соответствует коду кафедры в плане (" + num_kafStroka.ToString() + ")");
                                    }
                                }
                            }
                        }
                    }
                }

                if (chparam.Practice_chkNorm)
                {
                    //проверяем указанные в параметрах нормы 
                    foreach (DataRow w in chparam.Practice_dtNorms.Rows)
                    {
                        // Only norm rows whose Sel is set and true are applied. Each one supplies
                        // the four expected values compared below.
                        if (!w.IsNull("Sel") && Convert.ToBoolean(w["Sel"]))
                        {
                            NormaStudPract = (decimal)SOLBEFEN.Global.GetValueIsDBNull(w["НаСтудента"]);
                            NormaStudPractWeek = (decimal)SOLBEFEN.Global.GetValueIsDBNull(w["НаСтудентаВНед"]);
                            NormaGroupPract = (decimal)SOLBEFEN.Global.GetValueIsDBNull(w["НаПодгруппу"]);
                            NormaGroupPractWeek = (decimal)SOLBEFEN.Global.GetValueIsDBNull(w["НаПодгруппуВНед"]);

                            foreach (dsSOLBEFEN.ПланыРазбиенияRow pr in rows_pr)
                            {
                                // With chkOnlyWithCont on, a distribution row is skipped when its
                                // course has no plan contingent for this profile in any of the
                                // five count columns.
                                if (chkOnlyWithCont.Checked)
                                    if (ws.plds.ПланыКонтингент.Select("КодПлана=" + ws.PRow.Код.ToString() + " AND Курс = " + pr["Курс"].ToString()
                                        + " and IsNull(КодООП,0)=" + prof.ToString()
                                        + " AND (ЧислоОбучающихся > 0 OR ЧислоГрупп > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0)").Length == 0) continue;
                                // && binds tighter than ||, which gives three alternatives. Norm
                                // code 7 takes practice kind 7 when the name lacks "преддип". Norm
                                // code 72 takes kind 72 or any name containing "преддип", matched
                                // case-insensitively in the current culture. Any other norm code
                                // takes the practice kind equal to it. A kind-7 row whose name
                                // contains the substring is therefore checked against norm 72, not
                                // norm 7.
                                if ((int)w["Код"] == 7 && Convert.ToInt32(pr["ВидПрактики"]) == 7 && pr["Название"].ToString().IndexOf("преддип", StringComparison.CurrentCultureIgnoreCase) < 0 ||
                                    (int)w["Код"] == 72 && (Convert.ToInt32(pr["ВидПрактики"]) == 72 || pr["Название"].ToString().IndexOf("преддип", StringComparison.CurrentCultureIgnoreCase) >= 0) ||
                                    (int)w["Код"] != 7 && (int)w["Код"] != 72 && (int)w["Код"] == Convert.ToInt32(pr["ВидПрактики"]))
                                {
                                    Norma_StudPract = (decimal)SOLBEFEN.Global.GetValueIsDBNull(pr["НормативНаСтуд"]);
                                    Norma_StudPractWeek = (decimal)SOLBEFEN.Global.GetValueIsDBNull(pr["НормативНаСтудВНед"]);
                                    Norma_GroupPract = (decimal)SOLBEFEN.Global.GetValueIsDBNull(pr["НормативНаПодгр"]);
                                    Norma_GroupPractWeek = (decimal)SOLBEFEN.Global.GetValueIsDBNull(pr["НормативНаПодгрВНед"]);

                                    // Each of the four plan values is compared with its norm
                                    // separately, so one row can add up to four messages. The
                                    // values are decimals, so 1.0 and 1 compare as equal.
                                    if (Norma_StudPract != NormaStudPract)
                                    {
                                        res.Rows.Add(PlanName, xtabName, "Соответствие указанных норм на практики",
                                            pr["Название"].ToString() + " / Значение \"на студента\" (" + Norma_StudPract.ToString() + ") не соответствует указанной норме (" + NormaStudPract.ToString() + ")");
                                    }
                                    if (Norma_StudPractWeek != NormaStudPractWeek)
                                    {
                                        res.Rows.Add(PlanName, xtabName, "Соответствие указанных норм на практики",
                                            pr["Название"].ToString() + " / Значение \"на студента в неделю\" (" + Norma_StudPractWeek.ToString() + ") не соответствует указанной норме (" + NormaStudPractWeek.ToString() + ")");
                                    }
                                    if (Norma_GroupPract != NormaGroupPract)
                                    {
                                        res.Rows.Add(PlanName, xtabName, "Соответствие указанных норм на практики",
                                            pr["Название"].ToString() + " / Значение \"на подгруппу\" (" + Norma_GroupPract.ToString() + ") не соответствует указанной норме (" + NormaGroupPract.ToString() + ")");
                                    }
                                    if (Norma_GroupPractWeek != NormaGroupPractWeek)
                                    {
                                        res.Rows.Add(PlanName, xtabName, "Соответствие указанных норм на практики",
                                            pr["Название"].ToString() + " / Значение \"на подгруппу в неделю\" (" + Norma_GroupPractWeek.ToString() + ") не соответствует указанной норме (" + NormaGroupPractWeek.ToString() + ")");
                                    }
                                }
                            }
                        }
                    }
                }
            }
            //конец блока разделов практики

            // ****************************** ГИА
            xtabName = "ГИА";
            // num_comis starts at 1 and is reassigned before every use. num_work_g has no initial
            // value and is set inside the loops.
            int num_stud_g = 0, num_work_g, num_comis = 1;

            if (func.HideGIA)
            {
                if (lonely_ws == null)
                    res.Rows.Add(PlanName, xtabName, "-", "Доступ к разделу ГИА запрещен! По поводу выделения прав обращайтесь к администратору системы");
            }
            else
            {
                int LastCourse = ws.LastCourseGIA();
                // A last ГИА course of 0 or below, or one beyond ws.CountC, falls back to
                // ws.CountC. With CountC 4 and a result of 0, the contingent of course 4 is used.
                if (LastCourse <= 0 || LastCourse > ws.CountC) LastCourse = ws.CountC;
                // This filter is the base of every later Select and Compute in the ГИА block, with
                // extra conditions appended after " AND ".
                string filter = ws.GetGIAFilter("КодВидаРаботы", prof);
                DataRow[] rows_giaRas = ws.plds.ПланыРазбиения.Select(filter);

                int typeGAK;

                //проверяем соответствия числа обучающихся на этапах ГИА контингенту на последнем курсе
                if (chkContingentGIA.Checked)
                {
                    num_stud_g = 0; num_work_g = 0;
                    int[] CountGia = CountStudInCourse[LastCourse];
                    // Slot 0 of the last course's entry is used when the plan parameters set
                    // GIAforProfil to true. Slot 1 is used otherwise, including when there is no
                    // parameter row or the value is null.
                    int key = ws.PParamRow != null && !ws.PParamRow.IsGIAforProfilNull() && ws.PParamRow.GIAforProfil ? 0 : 1;
                    int num_stud_plan = CountGia[key];
                    Dictionary<int, int> lst_Kods = new Dictionary<int, int>();
                    foreach (dsSOLBEFEN.ПланыРазбиенияRow w_PZ in rows_giaRas)
                    {
                        num_work_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КодВидаРаботы"]);
                        num_stud_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КоличествоСтудентов"]);
                        // Rows with work code 55 are compared one by one. Rows with codes 52, 53,
                        // 54 and 60 are summed per code and compared after the loop, and other
                        // codes are ignored here. Two code-52 rows with 10 and 15 students against
                        // a contingent of 25 pass.
                        if (num_work_g == 55)
                        {
                            if (num_stud_plan != num_stud_g)
                                res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, GetNameSpecWork(ws, num_work_g, w_PZ) +
                                    " / число обучающихся не соответствует контингенту на " + LastCourse.ToString()
                                    + "-м курсе(" + num_stud_g.ToString() + " <> " + num_stud_plan.ToString() + ")");
                        }
                        else
                            if (num_work_g == 52 || num_work_g == 53 || num_work_g == 54 || num_work_g == 60)
                            {
                                if (lst_Kods.ContainsKey(num_work_g))
                                    lst_Kods[num_work_g] += num_stud_g;
                                else
                                    lst_Kods.Add(num_work_g, num_stud_g);
                            }
                    }
                    // Each summed code yields at most one message, and it shows the total next to
                    // the expected count.
                    foreach (int Kod in lst_Kods.Keys)
                    {
                        if (num_stud_plan != lst_Kods[Kod])
                            res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, GetNameSpecWork(ws, Kod, null) +
                             " / суммарное число обучающихся не соответствует контингенту на " + LastCourse.ToString()
                             + "-м курсе(" + lst_Kods[Kod].ToString() + " <> " + num_stud_plan.ToString() + ")");
                    }

                    //должно соответствовать сумме по комиссиям (только когда не предполагается ограничением комиссии)
                    num_comis = 1;
                    // Types 1 to 3 are checked separately. Max(НомерКомиссии) over a type's rows
                    // gives its commission count, and a zero result skips the type.
                    for (int i = 1; i <= 3; i++)
                    {
                        num_comis = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ПланыРазбиения.Compute("Max(НомерКомиссии)", filter + " AND Тип = " + i.ToString()));
                        //контингент может соответствовать сумме по комиссиям только если количество комиссий == 1
                        if (num_comis != 0)
                        {
                            // With one commission, every row except codes 52 to 55 and 60 is
                            // compared with the last-course contingent. Codes 59 and 61 are the
                            // exception: they must carry no student count, and a positive count is
                            // reported with its own message.
                            if (num_comis == 1)
                            {
                                foreach (dsSOLBEFEN.ПланыРазбиенияRow w_PZ in ws.plds.ПланыРазбиения.Select(filter + " AND Тип = " + i.ToString()))
                                {
                                    num_work_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КодВидаРаботы"]);
                                    if (num_work_g != 52 && num_work_g != 53 && num_work_g != 54 &&
                                        num_work_g != 55 && num_work_g != 60)
                                    {
                                        num_stud_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КоличествоСтудентов"]);
                                        if ((num_work_g == 59 || num_work_g == 61) && num_stud_g > 0)
                                        {
                                            res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, ws.GAK_Name(i) + " / " + GetNameSpecWork(ws, num_work_g, w_PZ) +
                                                " / предполагается норма на группу, обучающихся указывать не нужно");
                                        }
                                        else
                                        {
                                            if (num_stud_plan != num_stud_g)
                                                res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, ws.GAK_Name(i) + " / " + GetNameSpecWork(ws, num_work_g, w_PZ) +
                                                    " / число обучающихся не соответствует контингенту на " + LastCourse.ToString() + "-м курсе(" + num_stud_g.ToString() + " <> " + num_stud_plan.ToString() + ")");
                                        }
                                    }
                                }
                            }
                            else if (num_comis > 1)
                            {
                                //количество обучающихся внутри комиссии должно совпадать
                                lst_Kods = new Dictionary<int, int>();
                                bool ok = true;
                                // With several commissions, lst_Kods maps each commission number
                                // to the student count shared by its rows. It starts at -1 until
                                // the first counted row sets it. A row with a different count
                                // reports the commission, sets ok to false and leaves that
                                // commission's loop. Code 59 and 61 rows with students are
                                // reported and skipped by continue.
                                for (int j = 1; j <= num_comis; j++)
                                {
                                    lst_Kods.Add(j, -1);
                                    foreach (dsSOLBEFEN.ПланыРазбиенияRow w_PZ in ws.plds.ПланыРазбиения.Select(filter + " AND Тип = " + i.ToString() + " AND НомерКомиссии = " + j.ToString()))
                                    {
                                        num_work_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КодВидаРаботы"]);
                                        if (num_work_g != 52 && num_work_g != 53 && num_work_g != 54 &&
                                            num_work_g != 55 && num_work_g != 60)
                                        {
                                            num_stud_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КоличествоСтудентов"]);
                                            if ((num_work_g == 59 || num_work_g == 61) && num_stud_g > 0)
                                            {
                                                res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, ws.GAK_Name(i) + " / " + GetNameSpecWork(ws, num_work_g, w_PZ) +
                                                    " / предполагается норма на группу, обучающихся указывать не нужно");
                                                continue;
                                            }
                                            if (lst_Kods[j] == -1) lst_Kods[j] = num_stud_g;
                                            if (lst_Kods[j] != num_stud_g)
                                            {
                                                res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, ws.GAK_Name(i) + " / Комиссия " + j.ToString() +
                                                    " / число обучающихся в пределах комиссии отличается, что недопустимо");
                                                ok = false;
                                                break;
                                            }
                                        }
                                    }
                                }
                                // The per-commission counts are summed and compared with the
                                // contingent only when every commission was uniform. For example,
                                // two commissions of 12 and 13 against 25 pass.
                                if (ok)
                                {
                                    num_stud_g = 0;
                                    foreach (int value in lst_Kods.Values)
                                    {
                                        num_stud_g += value;
                                    }
                                    if (num_stud_plan != num_stud_g)
                                    {
                                        res.Rows.Add(PlanName, xtabName, chkContingentGIA.Text, ws.GAK_Name(i) +
                                           " / суммарное число обучающихся по комиссиям не соответствует контингенту на " + LastCourse.ToString()
                                           + "-м курсе(" + num_stud_g.ToString() + " <> " + num_stud_plan.ToString() + ")");
                                    }
                                }
                            }
                        }
                    }
                }


                //проверяем, несколько ли ГАКов
                if (chkNotDistrGIAComis.Checked)
                {
                    for (int i = 1; i <= 3; i++)
                    {
                        // For each type, any row with a commission number above 1 means there is
                        // more than one commission; this is reported once per type.
                        if (ws.plds.ПланыРазбиения.Select(filter + " AND НомерКомиссии > 1 AND Тип = " + i.ToString()).Length > 0)
                        {
                            res.Rows.Add(PlanName, xtabName, chkNotDistrGIAComis.Text, ws.GAK_Name(i) +
                                " / обнаружено несколько комиссий, что недопустимо!");
                        }
                    }
                }

                //проверяем количество записей, указанных для видов работ, по типам и комиссиям
                //проверяем указанные в параметрах нормы 
                {
                    num_comis = 1; typeGAK = 0;
                    if (chparam.GIA_chkNormGIAWork || chparam.GIA_chkCountGIAWork)
                    {
                        //разворачиваем нормы по типам (ГЭК, ГАК и т.д.)
                        foreach (DataRow w in chparam.GIA_dtNorms.Rows) //по нормам
                        {
                            if (!w.IsNull("Sel") && Convert.ToBoolean(w["Sel"]))
                            {
                                // typeGAK starts at 0, so the first selected norm row always loads
                                // the commission count. After that the count is reloaded only when
                                // Type differs from the previous selected row, so norm rows of one
                                // type are expected to be adjacent. Types 1, 1, 2 cause two
                                // Compute calls; types 1, 2, 1 cause three.
                                if ((int)w["Type"] != typeGAK)
                                {
                                    typeGAK = (int)w["Type"];
                                    num_comis = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ПланыРазбиения.Compute("Max(НомерКомиссии)", filter + " AND Тип = " + typeGAK.ToString()));
                                }
                                // Every commission of the type is checked for this norm's work
                                // code (the norm's ID). A commission with no such rows still takes
                                // part in the count check, with 0 rows.
                                for (int i = 1; i <= num_comis; i++) //по комиссиям в пределах типа
                                {
                                    rows_giaRas = ws.plds.ПланыРазбиения.Select(filter + " AND Тип = " + typeGAK.ToString()
                                        + " AND КодВидаРаботы = " + w["ID"].ToString() + " AND НомерКомиссии = " + i.ToString());

                                    if (chparam.GIA_chkCountGIAWork)
                                    {
                                        //проверяем количество записей, указанных для комиссии для вида работ
                                        if (rows_giaRas.Length < (int)SOLBEFEN.Global.GetValueIsDBNull(w["Min"]) ||
                                            rows_giaRas.Length > (int)SOLBEFEN.Global.GetValueIsDBNull(w["Max"]))
                                        {
                                            res.Rows.Add(PlanName, xtabName, "Соответствие количества членов комиссии ГИА (по видам работ)",
                                                ws.GAK_Name((int)w["Type"]) + " / Комиссия " + i.ToString() + " / " + w["Наименование"].ToString() +
                                                (rows_giaRas.Length > 0 ? " / Число записей указанного вида (" + rows_giaRas.Length.ToString() + ") не соответствует" : " / Отсутствуют записи указанного вида при") +
                                                " норме от " + ((int)SOLBEFEN.Global.GetValueIsDBNull(w["Min"])).ToString() + " до " + ((int)SOLBEFEN.Global.GetValueIsDBNull(w["Max"])).ToString());
                                        }
                                    }
                                    //для выбранных для фильтрации вида работ проверяем нормы за (на) студента
                                    if (chparam.GIA_chkNormGIAWork)
                                    {
                                        // Here Norma_StudPract holds the norm from the parameters
                                        // and NormaStudPract holds each matching row's value.
                                        // Every row that differs from the norm adds its own
                                        // message.
                                        Norma_StudPract = (decimal)SOLBEFEN.Global.GetValueIsDBNull(w["НаСтудента"]);
                                        foreach (DataRow pi in rows_giaRas)
                                        {
                                            NormaStudPract = (decimal)SOLBEFEN.Global.GetValueIsDBNull(pi["НормативНаСтуд"]);
                                            if (NormaStudPract != Norma_StudPract)
                                            {
                                                res.Rows.Add(PlanName, xtabName, "Соответствие указанных норм на ГИА",
                                                   ws.GAK_Name((int)w["Type"]) + " / Комиссия " + i.ToString() + " / " + w["Наименование"].ToString() +
                                                    " / Значение " + NormaStudPract.ToString() + " не соответствует указанной норме (" + Norma_StudPract.ToString() + ")");
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            //конец блока ГИА


            //проверки курсовых работ
            xtabName = "Курсовые";

            if (func.HideKP)
            {
                if (lonely_ws == null) 
                    res.Rows.Add(PlanName, xtabName, "-", "Доступ к разделу Курсовые запрещен! По поводу выделения прав обращайтесь к администратору системы");
            }
            else            
            {
                // The course-work distribution rows for this profile come from GetKPDistr.
                // lst_Prefs and lst_KodsStr are used to report each name/course pair or each hours
                // row only once.
                DataRow[] rows_kpRas = GetKPDistr(ws, prof); List<string> lst_Prefs = null; List<int> lst_KodsStr = null;

                // When KP_chkNoDataKP is set, only the department-distribution check runs and the
                // other course-work checks are skipped. A "name_course" key kept in lst_Prefs
                // stops one pair from being reported twice.
                if (chparam.KP_chkNoDataKP)
                {
                    lst_Prefs = new List<string>();
                    //дисциплины не указаны, а разбиение указано - недопустимо
                    foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_kpRas)
                    {
                        if (!w.IsКодКафедрыNull() && !lst_Prefs.Contains(w["Название"].ToString() + "_" + w["Курс"].ToString()))
                        {
                            res.Rows.Add(PlanName, xtabName, chkNoDataKP.Text, w["Название"].ToString() + " (" + w["Курс"].ToString() +
                                "-й курс) / Обнаружено распределение по кафедрам, что недопустимо!");
                            lst_Prefs.Add(w["Название"].ToString() + "_" + w["Курс"].ToString());
                        }
                    }
                }
                else //иначе дальнейшие проверки без смысла
                {
                    if (chkContingentKP.Checked)
                    {
                        lst_KodsStr = new List<int>();
                        //проверка курсов в плане на соответствие курсам контингента
                        foreach (dsSOLBEFEN.ПланыРазбиенияRow  w in rows_kpRas)
                        {
                            // CalculateStudCount runs for every distribution row, including
                            // repeats of the same hours row. A row is reported when its
                            // Наименование is non-empty after that call, once per
                            // КодПланыНовыеЧасы, with Наименование as the message text.
                            ws.CalculateStudCount(w.КодПланыНовыеЧасы, prof);
                            if (w.Наименование != "" && !lst_KodsStr.Contains(w.КодПланыНовыеЧасы))
                            {
                                lst_KodsStr.Add(w.КодПланыНовыеЧасы);
                                res.Rows.Add(PlanName, xtabName, chkContingentKP.Text, w["Название"].ToString() + " (" + w["Курс"].ToString() +
                                "-й курс) / " + w.Наименование);
                            }
                        }
                    }

                    if (chkMaxStudKafKP.Checked)
                    {
                        lst_Prefs = new List<string>();
                        //проверяем, не слишком ли много обучающихся распределено по кафедрам на данном разделе
                        Dictionary<string, int> ok_Kods = new Dictionary<string, int>();
                        string Pref = "";
                        int sum = 0;
                        // Students are summed per hours row and department under a
                        // "hoursCode_departmentCode" key. The first time a sum passes
                        // numMaxStudKafKP.Value, the key is reported and added to lst_Prefs, and
                        // later rows for that key are no longer added. With a limit of 10, rows of
                        // 6 and 5 report a total of 11 on the second row.
                        foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_kpRas)
                        {
                            if (!w.IsКодКафедрыNull())
                            {
                                Pref = w.КодПланыНовыеЧасы.ToString() + "_" + w.КодКафедры.ToString();
                                if (!ok_Kods.ContainsKey(Pref))
                                {
                                    sum = (int)SOLBEFEN.Global.GetValueIsDBNull(w["КоличествоСтудентов"]);
                                    ok_Kods.Add(Pref, sum);
                                    if ((decimal)sum > numMaxStudKafKP.Value)
                                    {
                                        lst_Prefs.Add(Pref);
                                        res.Rows.Add(PlanName, xtabName, chkMaxStudKafKP.Text,
                                            w["Название"].ToString() + " / Число обучающихся, распределенных на кафедру " + GetNumKaf(ws, w.КодКафедры) + " превышает норму: " + sum.ToString() + " больше " + numMaxStudKafKP.Value.ToString());
                                    }
                                }
                                else
                                    if (!lst_Prefs.Contains(Pref))
                                    {
                                        ok_Kods[Pref] += (int)SOLBEFEN.Global.GetValueIsDBNull(w["КоличествоСтудентов"]);
                                        sum = ok_Kods[Pref];
                                        if ((decimal)sum > numMaxStudKafKP.Value)
                                        {
                                            lst_Prefs.Add(Pref);
                                            res.Rows.Add(PlanName, xtabName, chkMaxStudKafKP.Text,
                                                w["Название"].ToString() + " / Число обучающихся, распределенных на кафедру " + GetNumKaf(ws, w.КодКафедры) + " превышает норму: " + sum.ToString() + " больше " + numMaxStudKafKP.Value.ToString());
                                        }
                                    }
                            }
                        }
                    }

                    if (chkNotDistrKP.Checked)
                    {
                        lst_KodsStr = new List<int>();
                        //проверяем, распределены ли обучающиеся по разным кафедрам
                        Dictionary<int, int> ok_Kods = new Dictionary<int, int>();
                        // The first department met for an hours row is remembered. A later row of
                        // the same hours row with another department is reported once, and
                        // lst_KodsStr tracks which hours rows have already been reported.
                        foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_kpRas)
                        {
                            if (!w.IsКодКафедрыNull())
                            {
                                if (!ok_Kods.ContainsKey(w.КодПланыНовыеЧасы))
                                {
                                    ok_Kods.Add(w.КодПланыНовыеЧасы, w.КодКафедры);
                                }
                                else
                                    if (ok_Kods[w.КодПланыНовыеЧасы] != w.КодКафедры && !lst_KodsStr.Contains(w.КодПланыНовыеЧасы))
                                    {
                                        lst_KodsStr.Add(w.КодПланыНовыеЧасы);
                                        res.Rows.Add(PlanName, xtabName, chkNotDistrKP.Text, w["Название"].ToString() +
                                            " / Обучающиеся распределены по разным кафедрам");
                                    }
                            }
                        }
                    }

                    if (chkEqualsKafKP.Checked)
                    {
                        //проверяем соответствие кафедры кода, указанного для кафедры в разбиении, кафедре в разделе плана
                        dsSOLBEFEN.ПланыНовыеЧасыRow r_pnz = null; dsSOLBEFEN.ПланыСтрокиRow r_pZap = null;
                        int num_kafStroka = 0; int num_kafRaspr = 0;
                        // The same department comparison as in the practice block, applied to the
                        // course-work rows: the distribution's department Номер against the plan
                        // line's, with 0 for a plan line that has no department.
                        foreach (dsSOLBEFEN.ПланыРазбиенияRow w in rows_kpRas)
                        {
                            if (!w.IsКодКафедрыNull())
                            {
                                num_kafRaspr = ws.plds.Кафедры.FindByКод(w.КодКафедры).Номер;
                                r_pnz = ws.plds.ПланыНовыеЧасы.FindByКод(w.КодПланыНовыеЧасы);
                                if (r_pnz != null)
                                {
                                    r_pZap = ws.plds.ПланыСтроки.FindByКод(r_pnz.КодОбъекта);
                                    if (r_pZap != null)
                                    {
                                        if (r_pZap.IsКодКафедрыNull())
                                            num_kafStroka = 0;
                                        else
                                            num_kafStroka = ws.plds.Кафедры.FindByКод(r_pZap.КодКафедры).Номер;
                                        if (num_kafStroka != num_kafRaspr)
                                        {
                                            res.Rows.Add(PlanName, xtabName, chkEqualsKafKP.Text, w["Название"].ToString() +
                                                " / Код кафедры в распределении (" + num_kafRaspr.ToString() + ") не соответствует коду кафедры в плане (" + num_kafStroka.ToString() + ")");
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                rows_kpRas = null;
            }
            //конец блока курсовых

            //проверки спец разделов
            xtabName = "Спец";

            if (func.HideSpec)
            {
                if (lonely_ws == null)
                    res.Rows.Add(PlanName, xtabName, "-", "Доступ к разделу Спец запрещен! По поводу выделения прав обращайтесь к администратору системы");
                // A hidden Спец section returns at once. It is the last section, so no later check
                // is lost.
                return;
            }
            num_comis = 1;
            if (chkContingentSpec.Checked) //Комплексные ФК
            {
                //проверяем соответствия числа обучающихся для спец.КР/ФК контингенту в том конкретном курсе, к которому относится данная запись
                DataRow[] rows_giaRas = ws.plds.КомплексныеФК.Select("КодПлана = " + ws.PRow.Код.ToString()
                    + " AND Тип <> " + ((int)TypeSpec._nchasy).ToString() + " AND " + ws.DefFilterOOPCode("КодООП", prof));

                int num_stud_t = 0, num_stud_c = 0; num_work_g = 0;
                Dictionary<int, int> lst_Kods = new Dictionary<int, int>();

                foreach (dsSOLBEFEN.КомплексныеФКRow w in rows_giaRas)
                {
                    // Rows without a course, or with course 0, are skipped. The expected count
                    // uses the same slot rule as the practice block: slot 0 when the row's КодООП
                    // differs from the plan's, slot 1 otherwise.
                    if (!w.IsКурсNull() && w.Курс != 0)
                    {
                        num_stud_c = CountStudInCourse[w.Курс][w["КодООП"].ToString() != ws.PRow["КодООП"].ToString() ? 0 : 1];

                        // The commission count of one complex ФК is the largest НомерКомиссии
                        // among its commission rows. With one commission, every row except codes
                        // 52 to 55 and 60 is compared on its own.
                        num_comis = (int)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.КомплексныеКомиссии.Compute("Max(НомерКомиссии)", "КодКомплекснойФК = " + w.Код.ToString()));
                        if (num_comis != 0)
                        {
                            if (num_comis == 1)
                            {
                                foreach (dsSOLBEFEN.КомплексныеКомиссииRow w_PZ in ws.plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + w.Код.ToString()))
                                {
                                    num_work_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КодВидаРабот"]);
                                    if (num_work_g != 52 && num_work_g != 53 && num_work_g != 54 &&
                                        num_work_g != 55 && num_work_g != 60)
                                    {
                                        num_stud_t = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КоличествоСтудентов"]);

                                        if (!w.IsКурсNull() && num_stud_c != num_stud_t)
                                        {
                                            res.Rows.Add(PlanName, xtabName, chkContingentSpec.Text, w.Наименование + " / " + GetNameSpecWork(ws, num_work_g, null) +
                                                " / число обучающихся не соответствует контингенту на " + w.Курс.ToString() + "-м курсе (" + num_stud_t.ToString() + " <> " + num_stud_c.ToString() + ")");
                                        }
                                    }
                                }
                            }
                            else if (num_comis > 1)
                            {
                                //количество обучающихся внутри комиссии должно совпадать
                                lst_Kods = new Dictionary<int, int>();
                                bool ok = true;
                                // Same rule as in ГИА: within each commission all counted rows
                                // must share one student count, starting from -1. Only when all
                                // commissions are uniform is their sum compared with the course
                                // contingent. Codes 59 and 61 get no separate handling here.
                                for (int j = 1; j <= num_comis; j++)
                                {
                                    lst_Kods.Add(j, -1);
                                    foreach (dsSOLBEFEN.КомплексныеКомиссииRow w_PZ in ws.plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + w.Код.ToString() + " AND НомерКомиссии = " + j.ToString()))
                                    {
                                        num_work_g = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КодВидаРабот"]);
                                        if (num_work_g != 52 && num_work_g != 53 && num_work_g != 54 &&
                                            num_work_g != 55 && num_work_g != 60)
                                        {
                                            num_stud_t = (int)SOLBEFEN.Global.GetValueIsDBNull(w_PZ["КоличествоСтудентов"]);
                                            if (lst_Kods[j] == -1) lst_Kods[j] = num_stud_t;
                                            if (lst_Kods[j] != num_stud_t)
                                            {
                                                res.Rows.Add(PlanName, xtabName, chkContingentSpec.Text, w.Наименование + " / Комиссия " + j.ToString() +
                                                    " / число обучающихся в пределах комиссии отличается, что недопустимо");
                                                ok = false;
                                                break;
                                            }
                                        }
                                    }
                                }
                                if (ok)
                                {
                                    num_stud_t = 0;
                                    foreach (int value in lst_Kods.Values)
                                    {
                                        num_stud_t += value;
                                    }
                                    if (num_stud_c != num_stud_t)
                                    {
                                        res.Rows.Add(PlanName, xtabName, chkContingentSpec.Text, w.Наименование +
                                           " / суммарное число обучающихся по комиссиям не соответствует контингенту на " + w.Курс.ToString() + "-м курсе (" + num_stud_t.ToString() + " <> " + num_stud_c.ToString() + ")");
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
