/*
 * Reads the SPO plan sections of an XML document into the plds tables and builds the default block
 * trees for SPO plans. importGIASPO picks a practice row of object type 6 for each diplom or
 * spec_exam record and passes each child node that has hours to AddGIASPO. AddGIASPO anchors a
 * component on that row's last course and semester and adds a distribution line through AddDistr.
 * ReadXML_UnitGIASPO and AddDistrPracticeSpo turn CWE counts into weeks and days using the
 * week-part count of plan.GraphFact, or 6 when it is null. FillTableBlocksSPO runs
 * FillBlocksSPO_OOP before FillBlocksSPO_PP, so blocks with step values 1000–4000 are made before
 * those from 5000 up.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Linq;
using System.Xml;
using System.Data.Common;
using SOLBEFEN.Plan;
using FastReport;
using System.Windows.Forms;


namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Adds up to two ПланыРазбиения rows under the ПланыНовыеЧасы row passed in. A
        /// "Руководство" row is added when the hours attribute is positive. A "Норма на контроль"
        /// row is added when a control form is given, hours of the matching kind already exist for
        /// course c and semester i, and ex_hours is positive. Both rows share the department,
        /// weeks, days and student count worked out first.
        /// </summary>
        private void AddDistrPracticeSpo(XmlNode pr_node, clsPlans plan, dsSOLBEFEN.ПланыНовыеЧасыRow rh,
              dsSOLBEFEN.ПланыСтрокиRow pr, int c, int i)
        {
            dsSOLBEFEN.ПланыРазбиенияRow RemR = null;
            DataRow[] fr = null;
            string disc = "";
            int w = 0;
            int d = 0;
            int cnt = 0;


            // The department code comes from the cmk attribute and is reset to 0 when Кафедры has
            // no such key; a 0 leaves КодКафедры unset on the rows below.
            int cmk = (int)Global.GetValAttrib(pr_node, "cmk");
            // проверка кафедры преподавателя
            if (plds.Кафедры.FindByКод(cmk) == null)
            {
                cmk = 0;
            }

            // Only practice kind 72 takes its name and duration from the XML. Other kinds copy
            // Недель/Дней from the hours row and leave disc empty, so their row names get no
            // prefix.
            if (!pr.IsВидПрактикиNull() && pr.ВидПрактики == 72) // уч. практика
            {
                disc = Global.GetStrAttrib(pr_node, "name");
                int cwe = (int)Global.GetValAttrib(pr_node, "CWE");
                int pwc = 6;
                if (plan.GraphFact != null) pwc = plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                // CWE counts week parts: whole weeks are CWE / pwc, and the leftover parts are
                // scaled to days by 6 / pwc. With pwc = 6 and CWE = 20 this gives w = 3 and d = 2.
                // With pwc = 3 and CWE = 7 it gives w = 2, and the leftover 1 times 2 gives d = 2.
                w = cwe / pwc;
                d = ((cwe - w * pwc)) * (6 / pwc);
            }
            else
            {
                w = rh.Недель;
                d = rh.Дней;
            }

            // The student count is taken from the first ПланыКонтингент row for this plan and
            // course. With no such row it stays 0, and КоличествоСтудентов is then not set on the
            // new rows.
            fr = plds.ПланыКонтингент.Select("КодПлана = " + pr.КодПлана.ToString() + " AND Курс = " + rh.Курс.ToString());
            if (fr.Length != 0)
            {
                cnt = (int)Global.GetValueIsDBNull(fr[0]["ЧислоОбучающихся"]);
            }
            else
            {
                cnt = 0;
            }

            decimal dh = (decimal)Global.GetValAttrib(pr_node, "hours");
            // isDistr records whether a Руководство row is added, because dh is reused for
            // ex_hours further down.
            bool isDistr = (dh > 0);
            if (dh > 0)
            {
                RemR = plds.ПланыРазбиения.NewПланыРазбиенияRow();
                RemR.КодПланыНовыеЧасы = rh.Код;
                if (cmk != 0) RemR.КодКафедры = cmk;
                RemR.Наименование = disc + ((disc == "") ? "" : ". ") + "Руководство";
                if (w > 0) RemR.Недель = w;
                if (d > 0) RemR.Дней = d;
                if (cnt > 0) RemR.КоличествоСтудентов = cnt;
                // "на подгр." puts the norm in НормативНаПодгр; any other lead_type value,
                // including a missing one, puts it in НормативНаСтуд.
                if (Global.GetStrAttrib(pr_node, "lead_type") == "на подгр.")
                    RemR.НормативНаПодгр = (double)dh;
                else
                    RemR.НормативНаСтуд = (double)dh;
                RemR.Суммировать = true;
                plds.ПланыРазбиения.AddПланыРазбиенияRow(RemR);
            }

            // An empty control attribute ends the method here, so no control-norm row can be
            // added.
            string ctrl = Global.GetStrAttrib(pr_node, "control");
            if (ctrl == "")
            {
                return;
            }
            int ctrl_work;
            // ДифЗач maps to work kind 3, Зач to 2, and every other non-empty value to 1. The row
            // is only added if ПланыНовыеЧасы already holds hours of that kind for pr in course c,
            // semester i.
            if (ctrl == "ДифЗач")
            {
                ctrl_work = 3;
            }
            else if (ctrl == "Зач")
            {
                ctrl_work = 2;
            }
            else
            {
                ctrl_work = 1;
            }
            fr = plds.ПланыНовыеЧасы.Select("КодОбъекта = " + pr.Код.ToString() + " AND КодВидаРаботы = " + ctrl_work.ToString()
                + " AND Курс = " + c.ToString() + " AND Семестр = " + i.ToString());
            if (fr.Length != 0)
            {
                dh = (decimal)Global.GetValAttrib(pr_node, "ex_hours");
                if (dh > 0)
                {
                    RemR = plds.ПланыРазбиения.NewПланыРазбиенияRow();
                    // The control row also hangs under the hours row passed in, not under the row
                    // found by the select; the select only decides whether the row is added.
                    RemR.КодПланыНовыеЧасы = rh.Код;

                    if (cmk != 0)
                        RemR.КодКафедры = cmk;
                    RemR.Наименование = disc + ((disc == "") ? "" : ". ") + "Норма на контроль";
                    if (w > 0) RemR.Недель = w;
                    if (d > 0) RemR.Дней = d;
                    if (cnt > 0) RemR.КоличествоСтудентов = cnt;
                    if (Global.GetStrAttrib(pr_node, "ex_type") == "на подгр.")
                        RemR.НормативНаПодгр = (double)dh;
                    else
                        RemR.НормативНаСтуд = (double)dh;
                    // The control row is summed only when no Руководство row was added. So when
                    // both rows exist, only the Руководство row has Суммировать set, and at most
                    // one of the two is ever summed.
                    RemR.Суммировать = !isDistr;
                    plds.ПланыРазбиения.AddПланыРазбиенияRow(RemR);
                }
            }
        }



        /// <summary>
        /// Sets the flags and hour totals of the practice row iga from the first item child of
        /// iga_node. Returns at once when iga is null.
        /// </summary>
        private void ReadXML_UnitGIASPO(clsPlans plan, XmlNode iga_node, dsSOLBEFEN.ПланыСтрокиRow iga)
        {
            if (iga == null) return;
            iga.РассредПрактика = false;
            iga.СчитатьВПлане = true;
            iga.ТрудоемкостьКредитов = 0;
            iga.СчитатьБезЗЕТ = true;
            iga.ЧасовВЗЕТ = 0;
            iga.НестандартНедПрактики = true;

            int i = 0;
            int c = 0;
            dsSOLBEFEN.ПланыНовыеЧасыRow rh = null;
            // Only the first child named item is read; the break after it means later items are
            // ignored. With no item child, no hours row is created and only the flags and totals
            // below are set.
            foreach (XmlNode gn in iga_node.ChildNodes)
            {
                if (gn.Name == "item")
                {
                    c = (int)Global.GetValAttrib(gn, "numC"); // курс
                    i = (int)Global.GetValAttrib(gn, "numI"); // семестр
                    int cwe = (int)Global.GetValAttrib(gn, "CWE");

                    // The new hours row gets work kind 51 and hours type 1 for the item's course
                    // and semester. Weeks and days use the same CWE split as AddDistrPracticeSpo.
                    rh = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                    rh.КодОбъекта = iga.Код;
                    rh.КодВидаРаботы = 51;
                    rh.КодТипаЧасов = 1;
                    rh.Курс = (Int16)c;
                    rh.Семестр = (byte)i;
                    int pwc = 6;
                    if (plan.GraphFact != null) pwc = plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                    int w = cwe / pwc;
                    int d = ((cwe - w * pwc)) * (6 / pwc);
                    if (w > 0) rh.Недель = w;
                    if (d > 0) rh.Дней = d;
                    plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(rh);
                    // AddHours gets w * 36 + d * 6 under work kind 1000; for w = 3 and d = 2 that
                    // is 120.
                    AddHours(plan, iga.Код, c, i, 0, 1000, 1, w * 36 + d * 6, false, 0);
                    break;
                }
            }

            // ЧасовПоЗЕТ is filled only when it is still 0, from the sum of Количество over iga's
            // work-kind 1000 rows. Sum over no rows yields DBNull, which leaves it at 0.
            if (iga.ЧасовПоЗЕТ == 0)
            {
                object res = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта = " + iga.Код.ToString() + " AND КодВидаРаботы = " +
                    1000.ToString());
                if (res != System.DBNull.Value) iga.ЧасовПоЗЕТ = Convert.ToInt32(res);
            }
            // The plan and to-study totals are both copied from ЧасовПоЗЕТ, and ЧасовИзучено is
            // reset to 0 whatever was read.
            iga.ЧасовПоПлану = iga.ЧасовПоЗЕТ;
            iga.ПодлежитИзучениюЧасов = iga.ЧасовПоЗЕТ;
            iga.ЧасовИзучено = 0;
        }
        

        /// <summary>
        /// Copies three optional sections of xdoc into the plan: rooms grouped by heading into
        /// ПланыКабинеты, Explanation texts into the plan's Примечание, and Adjust pairs through
        /// AddPersons. A missing section is skipped.
        /// </summary>
        private void ReadExplainSPO(XmlDocument xdoc, clsPlans plan)
        {
            // помещения
            XmlNode xa = xdoc.SelectSingleNode("//Document/Auditoriums");
            if (xa != null)
            {
                Dictionary<string, List<string>> sec = new Dictionary<string, List<string>>();
                List<string> room_name = null;
                // A name counts as a section heading when its raw value starts with a space or
                // contains a colon. A new heading opens a fresh list, and each later non-heading
                // name goes to the most recent list. Names before the first heading are dropped
                // because room_name is still null. A heading already in sec falls through and is
                // stored as a room of the current list.
                foreach (XmlNode xr in xa.ChildNodes)
                {
                    foreach (XmlAttribute xattr in xr.Attributes)
                    {
                        if (xattr.Name == "name" && Global.STrim(xattr.Value) != "")
                        {
                            string name = Global.STrim(xattr.Value);
                            // если первый символ пробел или есть двоеточие
                            if (xattr.Value.Substring(0, 1) == " " || xattr.Value.Contains(":"))
                            {
                                if (!sec.ContainsKey(name))
                                {
                                    room_name = new List<string>();
                                    sec.Add(name, room_name);
                                    continue;
                                }
                            }
                            if (room_name != null)
                            {
                                room_name.Add(name);
                            }
                        }
                    }
                }

                // наполнение по разделам
                int gr = 0;
                // Rooms are numbered gr * 1000 + n, where gr counts sections and n counts rooms
                // within a section, in the dictionary's key order. For example, the third room of
                // the second section gets 2003.
                foreach (string key in sec.Keys)
                {
                    gr++;
                    int n = 0;
                    foreach (string s in sec[key])
                    {
                        n++;
                        dsSOLBEFEN.ПланыКабинетыRow ra = plds.ПланыКабинеты.NewПланыКабинетыRow();
                        ra.КодПлана = plan.ID;
                        ra.Наименование = s;
                        ra.Номер = gr * 1000 + n;
                        ra.Раздел = key;
                        plds.ПланыКабинеты.AddПланыКабинетыRow(ra);
                    }
                }
            }

            // пояснения
            XmlNode xe = xdoc.SelectSingleNode("//Document/Explanation");
            if (xe != null)
            {
                // The heading line is appended whenever the Explanation node exists. A line break
                // is added before it only if Примечание already has text.
                plan.dataR.Примечание += (plan.dataR.Примечание != "" ? "\r\n" : "") + "8. Пояснения к учебному плану";
                foreach (XmlNode xd in xe.ChildNodes)
                {
                    foreach (XmlAttribute xattr in xd.Attributes)
                    {
                        // A text is appended only if the current note plus the trimmed text fits
                        // within a fifth of Примечание's MaxLength; the line break that is added
                        // is not counted. A text that does not fit is skipped, and later shorter
                        // texts may still be added.
                        if (xattr.Name == "text" &&
                            (plan.dataR.Примечание + Global.STrim(xattr.Value)).Length <= plds.Планы.ПримечаниеColumn.MaxLength / 5)
                        {
                            plan.dataR.Примечание += (plan.dataR.Примечание != "" ? "\r\n" : "") + Global.STrim(xattr.Value);
                        }
                    }
                }
            }

            // согласующие лица
            XmlNode xp = xdoc.SelectSingleNode("//Document/Adjust");
            if (xp != null)
            {
                foreach (XmlNode xr in xp.ChildNodes)
                {
                    foreach (XmlAttribute xattr in xr.Attributes)
                    {
                        if (xattr.Name == "text")
                        {
                            // Only text values that split into exactly two parts on '|' are used.
                            // The parts reach AddPersons in reverse order, with pa[1] before
                            // pa[0].
                            string[] pa = xattr.Value.Split(new char[] { '|' });
                            if (pa.Length == 2)
                            {
                                AddPersons(plan, pa[1], pa[0], "", false, default(DateTime), true);
                            }
                        }
                    }
                }
            }
        }


        /// <summary>
        /// Handles each diplom or spec_exam record under SpecWorks that has at least one child with
        /// positive hours: it picks a practice row and records the workloads through AddGIASPO.
        /// Returns at once if SpecWorks is missing.
        /// </summary>
        private void importGIASPO(XmlDocument xdoc, clsPlans plan)
        {
            XmlNode xspo = xdoc.SelectSingleNode("//Document/SpecWorks");
            if (xspo == null)
            {
                return;
            }

            // iga is declared outside the loop, so a record for which neither select finds a row
            // keeps the row chosen for an earlier record.
            dsSOLBEFEN.ПланыСтрокиRow iga = null;
            DataRow[] fr = null;
            foreach (XmlNode rec in xspo.ChildNodes)
            {
                if (rec.Name == "diplom")
                {
                    // A diplom record is used only if some node under work_types, consult or gak
                    // has positive hours. The outer break stops at the first group that has one.
                    bool valid = false;
                    foreach (XmlNode sp in rec.ChildNodes)
                    {
                        if (sp.Name == "work_types" || sp.Name == "consult" || sp.Name == "gak")
                        {
                            foreach (XmlNode ex in sp.ChildNodes)
                            {
                                if (Global.GetValAttrib(ex, "hours") > 0)
                                {
                                    valid = true;
                                    break;
                                }
                            }
                        }
                        if (valid) break;
                    }
                    if (valid)
                    {
                        // используется первая практика с ВД=15, иначе первая практика с очисткой вида
                        fr = plds.ПланыСтроки.Select("ТипОбъекта = " + 6.ToString() +
                            " AND ВидПрактики = " + 15.ToString());
                        if (fr.Length != 0)
                        {
                            iga = fr[0] as dsSOLBEFEN.ПланыСтрокиRow;
                        }
                        else
                        {
                            // The clearing of ВидПрактики applies to every object-type-6 row, not
                            // only to the row that is then chosen.
                            fr = plds.ПланыСтроки.Select("ТипОбъекта = " + 6.ToString());
                            foreach (dsSOLBEFEN.ПланыСтрокиRow pr in fr)
                            {
                                if (!pr.IsВидПрактикиNull()) pr["ВидПрактики"] = System.DBNull.Value;
                            }
                            if (fr.Length != 0)
                            {
                                iga = fr[0] as dsSOLBEFEN.ПланыСтрокиRow;
                            }
                        }

                        if (iga != null)
                        {
                            // загрузка информации, для ГИА в частности
                            foreach (XmlNode sp in rec.ChildNodes)
                            {
                                // Work kinds by node: Руководство 52, Рецензирование 53,
                                // Нормоконтроль 60, any named consult node 55, and gak nodes 56
                                // for ind 0 and 57 otherwise. work_types nodes with other names
                                // are ignored. GAKType 1 is passed for diplom records.
                                switch (sp.Name)
                                {
                                    case "work_types":
                                        foreach (XmlNode n in sp.ChildNodes)
                                        {
                                            string s = Global.GetStrAttrib(n, "name");
                                            if (s == "Руководство")
                                            {
                                                AddGIASPO(plan, iga, n, 52, 1);
                                            }
                                            else if (s == "Рецензирование")
                                            {
                                                AddGIASPO(plan, iga, n, 53, 1);
                                            }
                                            else if (s == "Нормоконтроль")
                                            {
                                                AddGIASPO(plan, iga, n, 60, 1);
                                            }
                                        }
                                        break;
                                    case "consult":
                                        foreach (XmlNode n in sp.ChildNodes)
                                        {
                                            if (Global.GetStrAttrib(n, "name") != "")
                                            {
                                                AddGIASPO(plan, iga, n, 55, 1);
                                            }
                                        }
                                        break;
                                    case "gak":
                                        foreach (XmlNode n in sp.ChildNodes)
                                        {
                                            if ((int)Global.GetValAttrib(n, "ind") == 0)
                                            {
                                                AddGIASPO(plan, iga, n, 56, 1);
                                            }
                                            else
                                            {
                                                AddGIASPO(plan, iga, n, 57, 1);
                                            }
                                        }
                                        break;
                                }
                            }
                        }
                    }
                }
                else if (rec.Name == "spec_exam") // в техникуме
                {
                    // spec_exam checks only its gak group, looks for practice kind 16, and passes
                    // GAKType 2. GetIDComponent is therefore queried with 2 rather than the 1 used
                    // for diplom.
                    bool valid = false;
                    foreach (XmlNode sp in rec.ChildNodes)
                    {
                        if (sp.Name == "gak")
                        {
                            foreach (XmlNode ex in sp.ChildNodes)
                            {
                                if (Global.GetValAttrib(ex, "hours") > 0)
                                {
                                    valid = true;
                                    break;
                                }
                            }
                        }
                        if (valid) break;
                    }
                    if (valid)
                    {
                        // используется первая практика с ВД=16, иначе первая практика с очисткой вида
                        fr = plds.ПланыСтроки.Select("ТипОбъекта = " + 6.ToString() +
                            " AND ВидПрактики = " + 16.ToString());
                        if (fr.Length != 0)
                        {
                            iga = fr[0] as dsSOLBEFEN.ПланыСтрокиRow;
                        }
                        else
                        {
                            fr = plds.ПланыСтроки.Select("ТипОбъекта = " + 6.ToString());
                            foreach (dsSOLBEFEN.ПланыСтрокиRow pr in fr)
                            {
                                if (!pr.IsВидПрактикиNull()) pr["ВидПрактики"] = System.DBNull.Value;
                            }
                            if (fr.Length != 0)
                            {
                                iga = fr[0] as dsSOLBEFEN.ПланыСтрокиRow;
                            }
                        }

                        if (iga != null)
                        {
                            // загрузка информации, для ГИА в частности
                            foreach (XmlNode sp in rec.ChildNodes)
                            {
                                if (sp.Name == "gak")
                                {
                                    foreach (XmlNode n in sp.ChildNodes)
                                    {
                                        if ((int)Global.GetValAttrib(n, "ind") == 0)
                                        {
                                            AddGIASPO(plan, iga, n, 56, 2);
                                        }
                                        else
                                        {
                                            AddGIASPO(plan, iga, n, 57, 2);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds one distribution line for main_node under the component found by ViewWorks and
        /// GAKType. If GetIDComponent returns 0, the component is first created on iga with zero
        /// hours. A node whose hours attribute is zero adds nothing.
        /// </summary>
        private void AddGIASPO(clsPlans plan, dsSOLBEFEN.ПланыСтрокиRow iga, XmlNode main_node, int ViewWorks, int GAKType)
        {
            float hours = Global.GetValAttrib(main_node, "hours");
            if (hours == 0) return;

            int ii_c = 0;
            int ii_s = 0;

            // последний курс в строке
            ii_c = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Max(Курс)", "КодОбъекта = "
                + iga.Код.ToString()));
            ii_s = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Max(Семестр)", "КодОбъекта = "
                + iga.Код.ToString() + " AND Курс = " + ii_c.ToString()));

            // начальные часы 
            if (plan.GetIDComponent(ViewWorks, GAKType) == 0)
            {
                // GetIDComponent is called again below instead of reusing this result, because
                // AddHours may have run in between.
                AddHours(plan, iga.Код, ii_c, ii_s, 0, ViewWorks, 1, 0, false, GAKType);
            }
            // добавить распределение
            String strVal = Global.GetStrAttrib(main_node, "name");
            float f1 = 0f;
            float f2 = 0f;
            // "на чел." sends the hours to AddDistr's fourth argument; any other hours_type sends
            // them to the sixth. The node's name is passed as the last argument.
            if (Global.GetStrAttrib(main_node, "hours_type") == "на чел.")
            {
                f1 = hours;
            }
            else
            {
                f2 = hours;
            }
            AddDistr(plan.GetIDComponent(ViewWorks, GAKType), (int)Global.GetValAttrib(main_node, "cmk"), 0, f1, 0, f2, 0, 0, 0, false, 0, strVal);
        }


        /// <summary>
        /// The one-argument form builds the blocks with modules and edubase 0.
        /// </summary>
        public void FillTableBlocksSPO(dsSOLBEFEN.ПланыRow plr)
        {
            FillTableBlocksSPO(plr, true);
        }
        
        /// <summary>
        /// The OOP blocks are built first, then the PP blocks; edubase only affects the OOP part.
        /// </summary>
        public void FillTableBlocksSPO(dsSOLBEFEN.ПланыRow plr, bool with_moduls, int edubase)
        {
            FillBlocksSPO_OOP(plr, with_moduls, edubase);
            FillBlocksSPO_PP(plr);
        }

        /// <summary>
        /// This form passes edubase 0.
        /// </summary>
        public void FillTableBlocksSPO(dsSOLBEFEN.ПланыRow plr, bool with_moduls) // для всех уровней СПО
        {
            FillTableBlocksSPO(plr, with_moduls, 0);
        }

        public void FillBlocksSPO_OOP(dsSOLBEFEN.ПланыRow plr, bool with_moduls) // для всех уровней СПО
        {
            FillBlocksSPO_OOP(plr, with_moduls, 0);
        }

        /// <summary>
        /// Builds root block 60 and, for education level 4, child blocks 61–63 chosen by edubase,
        /// with modules added by AddModuleInOOP when with_moduls is set. Nothing is built for a
        /// null plr or for edubase 2 or 4. For level 4 with edubase 11, the root gets 62 and 63,
        /// with modules in 63; edubase 0 adds all three.
        /// </summary>
        public void FillBlocksSPO_OOP(dsSOLBEFEN.ПланыRow plr, bool with_moduls, int edubase)
        {
            dsSOLBEFEN.ПланыЦиклыRow row = null;
            dsSOLBEFEN.ПланыЦиклыRow row1 = null;
            if (plr == null || edubase == 2 || edubase == 4) return;
            // Both ТипГОСа branches make the same calls.
            if (plr.ТипГОСа <= 3.75)
            {
                row = AddNewBlock(0, plr.Код, 0, 1, 2, false, 1000, BlockIndexByDefault(60, plr, false), BlockByDefault(60, plr, false),
                    60, false);
                // Level 6 plans get the modules in the root block itself. `&` evaluates both
                // sides, which gives the same result here as `&&`.
                if (plr.КодУровняОбразования == 6 & with_moduls)
                {
                    AddModuleInOOP(plr, row);
                }
                // row1 is overwritten by each child block, and only the row from block 63 receives
                // modules.
                if (plr.КодУровняОбразования == 4 && edubase == 0)
                {
                    row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 2000, BlockIndexByDefault(61, plr, false), BlockByDefault(61, plr, false),
                        61, false);
                }
                if (plr.КодУровняОбразования == 4 && (edubase == 0 || edubase == 11))
                {
                    row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 3000, BlockIndexByDefault(62, plr, false), BlockByDefault(62, plr, false),
                        62, false);
                }
                if (plr.КодУровняОбразования == 4 && (edubase == 0 || edubase == 11 || edubase == 3))
                {
                    row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 4000, BlockIndexByDefault(63, plr, false), BlockByDefault(63, plr, false),
                        63, false);
                    if (with_moduls) AddModuleInOOP(plr, row1);
                }
            }
            else
            {
                row = AddNewBlock(0, plr.Код, 0, 1, 2, false, 1000, BlockIndexByDefault(60, plr, false), BlockByDefault(60, plr, false),
                    60, false);
                if (plr.КодУровняОбразования == 6 & with_moduls)
                {
                    AddModuleInOOP(plr, row);
                }
                if (plr.КодУровняОбразования == 4 && edubase == 0)
                {
                    row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 2000, BlockIndexByDefault(61, plr, false), BlockByDefault(61, plr, false),
                        61, false);
                }
                if (plr.КодУровняОбразования == 4 && (edubase == 0 || edubase == 11))
                {
                    row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 3000, BlockIndexByDefault(62, plr, false), BlockByDefault(62, plr, false),
                        62, false);
                }
                if (plr.КодУровняОбразования == 4 && (edubase == 0 || edubase == 11 || edubase == 3))
                {
                    row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 4000, BlockIndexByDefault(63, plr, false), BlockByDefault(63, plr, false),
                        63, false);
                    if (with_moduls) AddModuleInOOP(plr, row1);
                }
            }
        }

        /// <summary>
        /// Adds the default subject tree to PartRow: group ОУП with subjects ОУП.01–ОУП.13, and
        /// group ДУП holding КВ with two subjects. It is skipped when PartRow is null or the block
        /// already has an object of type 1, so repeated calls don't duplicate it.
        /// </summary>
        private void AddModuleInOOP(dsSOLBEFEN.ПланыRow plr, dsSOLBEFEN.ПланыЦиклыRow PartRow)
        {
            if (PartRow != null)
            {
                if (plds.ПланыСтроки.Select("КодБлока = " + PartRow.Код.ToString() + " AND ТипОбъекта = " +
                    1.ToString()).Length == 0)
                {
                    // Group rows are created with parent 0L and subject rows with the group's Код
                    // as parent. The last string is set per subject, for example "Русский язык и
                    // литература" for both ОУП.01 and ОУП.02.
                    dsSOLBEFEN.ПланыСтрокиRow row1 = AddNewObject(0L, PartRow.Код, 0, plr, 1, 1, 1, "Обязательные учебные предметы", false,
                        "ОУП", false, "");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Русский язык", false,
                        "ОУП.01", true, "Русский язык и литература");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Литература", false,
                        "ОУП.02", true, "Русский язык и литература");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Математика", false,
                        "ОУП.03", true, "Математика и информатика");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Иностранный язык", false,
                        "ОУП.04", true, "Иностранные языки");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Информатика", false,
                        "ОУП.05", true, "Математика и информатика");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Физика", false,
                        "ОУП.06", true, "Естественно-научные предметы");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Химия", false,
                        "ОУП.07", true, "Естественно-научные предметы");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Биология", false,
                        "ОУП.08", true, "Естественно-научные предметы");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "История", false,
                        "ОУП.09", true, "Общественно-научные предметы");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Обществознание", false,
                        "ОУП.10", true, "Общественно-научные предметы");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "География", false,
                        "ОУП.11", true, "Общественно-научные предметы");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Физическая культура", false,
                        "ОУП.12", true, "Физическая культура");
                    AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 2, 1, 2, "Основы безопасности и защиты Родины", false,
                        "ОУП.13", true, "Основы безопасности и защиты Родины");

                    row1 = AddNewObject(0L, PartRow.Код, 0, plr, 1, 1, 1, "Дополнительные учебные предметы, курсы по выбору", false,
                           "ДУП", false, "");
                    // КВ is created with object type 5 under ДУП. Its two subjects are added only
                    // if AddNewObject returned a row, and they differ in the sixth argument, 2
                    // against 3.
                    dsSOLBEFEN.ПланыСтрокиRow row2 = AddNewObject((long)row1.Код, PartRow.Код, 0, plr, 5, 1, 2, "Курсы по выбору", false,
                        "КВ", false, "");
                    if (row2 != null)
                    {
                        AddNewObject((long)row2.Код, PartRow.Код, 0, plr, 2, 2, 3, "Родной язык", false,
                            "КВ.01", true, "Родной язык и родная литература");
                        AddNewObject((long)row2.Код, PartRow.Код, 0, plr, 2, 3, 3, "Родная литература", false,
                            "КВ.02", true, "Родной язык и родная литература");
                    }
                }
            }
        }

        /// <summary>
        /// Builds the PP block tree under root block 66, created with step 5000; which children are
        /// added depends on ТипГОСа and the education level. Returns for a null plr.
        /// </summary>
        public void FillBlocksSPO_PP(dsSOLBEFEN.ПланыRow plr)
        {
            dsSOLBEFEN.ПланыЦиклыRow row = null;
            dsSOLBEFEN.ПланыЦиклыRow row1 = null;
            if (plr == null) return;
            // For ТипГОСа up to 3.75, level 4 gets 67 and 68 under the root and 70 under block 69,
            // while level 6 gets 70 and 4 directly under the root. Every level gets 69, 71 under
            // 69, and 9 under the root.
            if (plr.ТипГОСа <= 3.75)
            {
                row = AddNewBlock(0, plr.Код, 0, 1, 2, false, 5000, BlockIndexByDefault(66, plr, false), BlockByDefault(66, plr, false),
                    66, false);
                if (plr.КодУровняОбразования == 4)
                {
                    AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 6000, BlockIndexByDefault(67, plr, false), BlockByDefault(67, plr, false),
                        67, false);
                }
                if (plr.КодУровняОбразования == 4)
                {
                    AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 7000, BlockIndexByDefault(68, plr, false), BlockByDefault(68, plr, false),
                        68, false);
                }
                if (plr.КодУровняОбразования == 6)
                {
                    AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 7000, BlockIndexByDefault(70, plr, false), BlockByDefault(70, plr, false),
                        70, false);
                }
                // row1 keeps block 69 so that 70 (level 4 only) and 71 can be nested under it.
                row1 = AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 8000, BlockIndexByDefault(69, plr, false), BlockByDefault(69, plr, false),
                    69, false);
                if (plr.КодУровняОбразования == 4)
                {
                    AddNewBlock(row1.Код, plr.Код, 0, 1, 2, false, 9000, BlockIndexByDefault(70, plr, false), BlockByDefault(70, plr, false),
                        70, false);
                }
                // Block 71 passes 4 and 1 where most blocks pass 1 and 2, and block 9 passes 1 and
                // 6.
                AddNewBlock(row1.Код, plr.Код, 0, 4, 1, false, 10000, BlockIndexByDefault(71, plr, false), BlockByDefault(71, plr, false),
                    71, false);
                if (plr.КодУровняОбразования == 6)
                {
                    AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 11000, BlockIndexByDefault(4, plr, false), BlockByDefault(4, plr, false),
                        4, false);
                }
                AddNewBlock(row.Код, plr.Код, 0, 1, 6, false, 12000, BlockIndexByDefault(9, plr, false), BlockByDefault(9, plr, false),
                    9, false);
            }
            else
            {
                // последовательность создания входит в формирование нумерации блоков внутри модулей и практик
                row = AddNewBlock(0, plr.Код, 0, 1, 2, false, 5000, BlockIndexByDefault(66, plr, false), BlockByDefault(66, plr, false),
                    66, false);
                // Above 3.75, 67 is added for level 4 or for ТипГОСа above 4, and 68 only for
                // level 4 with ТипГОСа exactly 4. Blocks 70, 71 and 9 are always added directly
                // under the root, and no 69 block is made. For example, ТипГОСа 4.5 at level 6
                // gives 66 with children 67, 70, 71 and 9.
                if (plr.КодУровняОбразования == 4 || plr.ТипГОСа > 4)
                {
                    AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 6000, BlockIndexByDefault(67, plr, false), BlockByDefault(67, plr, false),
                        67, false);
                }
                if (plr.КодУровняОбразования == 4 && plr.ТипГОСа == 4)
                {
                    AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 7000, BlockIndexByDefault(68, plr, false), BlockByDefault(68, plr, false),
                        68, false);
                }
                AddNewBlock(row.Код, plr.Код, 0, 1, 2, false, 8000, BlockIndexByDefault(70, plr, false), BlockByDefault(70, plr, false),
                    70, false);
                AddNewBlock(row.Код, plr.Код, 0, 4, 1, false, 9000, BlockIndexByDefault(71, plr, false), BlockByDefault(71, plr, false),
                    71, false);
                AddNewBlock(row.Код, plr.Код, 0, 1, 6, false, 10000, BlockIndexByDefault(9, plr, false), BlockByDefault(9, plr, false),
                    9, false);
            }
        }

    }
}
