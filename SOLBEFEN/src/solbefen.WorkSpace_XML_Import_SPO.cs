/*
 * Reads discipline and practice elements of an XML plan into the plds dataset. Each element
 * becomes a new ПланыСтроки row, and its hours, controls, competencies and complex-control links
 * go into the related tables. ReadXML_DiscSPO and ReadXML_PracticeSPO follow the same path. Each
 * adds its row first, so that Код exists, then applies the element's attributes and links
 * competency numbers from Cmptns. Next it walks semesters_info, converting each absolute term
 * number into a course and a term and writing per-term hours with a work-kind 1000 total. For
 * shortened plans it finally records reattested hours through AddReduce. A "complex" attribute is
 * parsed by ReadDiscInComplexSPO, which passes each control/position pair to AddComplexCtrl.
 */
using System;
using System.Data;
using System.Xml;
using SOLBEFEN.Plan;


namespace SOLBEFEN {
    public partial class clsWorkSpace : IDisposable {
        /// <summary>
        /// Builds one discipline row under block row pbrow, which must not be null here because its
        /// Код, КодПлана, ТипОбъекта and Физкультура columns are read directly; prow is the
        /// optional parent row. The row's Код is stored in plan.ID_Disc for later use.
        /// </summary>
        private void ReadXML_DiscSPO(clsPlans plan, XmlNode disc_node, DataRow prow, DataRow pbrow, int vTypeObj, int vVidObj, bool fizra) {
            dsSOLBEFEN.ПланыСтрокиRow newRow = plds.ПланыСтроки.NewПланыСтрокиRow();

            if (prow != null)
                newRow.КодРодителя = (int)prow["Код"];

            newRow.КодБлока = (int)pbrow["Код"];
            newRow.КодПлана = (int)pbrow["КодПлана"];
            newRow.КодООП = plan.dataR.КодООП;
            try {
                // A DBNull ТипОбъекта in prow makes the int cast throw, and the catch then falls
                // back to level 1; parents of type 5 or 1 put the row at level 2.
                if (prow != null && ((int)prow["ТипОбъекта"] == 5 || (int)prow["ТипОбъекта"] == 1))
                    newRow.УровеньВложения = 2;
                else
                    newRow.УровеньВложения = 1;
            } catch {
                newRow.УровеньВложения = 1;
            }
            // Rows inside a block of type 6 take type 6 and practice kind 16 regardless of
            // vTypeObj; in every other block the practice kind is cleared to DBNull.
            if ((int)pbrow["ТипОбъекта"] == 6) {
                newRow.ВидПрактики = 16;
                newRow.ТипОбъекта = 6;
            } else {
                newRow.ТипОбъекта = vTypeObj;
                newRow["ВидПрактики"] = System.DBNull.Value;
            }


            newRow.ВидОбъекта = vVidObj;
            newRow.РассредПрактика = false;
            // The flag is set when either the block is marked Физкультура or the caller passes
            // fizra.
            newRow.ПризнакФизкультуры = (Boolean)pbrow["Физкультура"] || fizra;
            newRow.НестандартНедПрактики = false;

            // Only object kind 3 is excluded from plan totals.
            newRow.СчитатьВПлане = (vVidObj != 3);

            // The row is added before any attribute is read, because competency, complex-control
            // and hours records below are keyed by newRow.Код.
            plds.ПланыСтроки.AddПланыСтрокиRow(newRow);
            SetNumberObject(newRow);

            plan.ID_Disc = newRow.Код;
            newRow.СчитатьБезЗЕТ = true;
            newRow.ТрудоемкостьКредитов = 0;

            object s;

            // Attributes are applied in document order; "complex" therefore sees only the name,
            // index and hours set by attributes that came before it.
            foreach (XmlAttribute disc_attr in disc_node.Attributes) {
                switch (disc_attr.Name) {
                    case "name":
                        newRow.Дисциплина = disc_attr.Value;
                        break;
                    case "index":
                        newRow.ДисциплинаКод = disc_attr.Value;
                        // Indexes containing МДК get two leading spaces, which shifts them
                        // visually under their parent module in the stored index.
                        if (newRow.ДисциплинаКод.Contains("МДК"))
                            newRow.ДисциплинаКод = "  " + newRow.ДисциплинаКод;
                        break;
                    case "cmk_code":
                        // The department code is kept only when Кафедры has a row with that key; a
                        // non-numeric value makes Convert.ToInt32 throw.
                        if (plds.Кафедры.FindByКод(Convert.ToInt32(disc_attr.Value)) != null)
                            newRow.КодКафедры = Convert.ToInt32(disc_attr.Value);

                        break;
                    case "complex":
                        ReadDiscInComplexSPO(disc_attr.Value, plan, newRow);
                        break;
                    case "max_Var":
                        // Values are parsed as float and truncated, so "36.5" becomes 36.
                        newRow.ЧасыВарМакс = (int)Convert.ToSingle(disc_attr.Value);
                        break;
                    case "aud_Var":
                        newRow.ЧасыВарАуд = (int)Convert.ToSingle(disc_attr.Value);
                        break;
                    case "o_maxN":
                        // The total from o_maxN also seeds the planned and to-be-studied hours;
                        // the shortened-plan step at the end may raise it and then subtract
                        // studied hours.
                        newRow.ЧасовПоЗЕТ = (int)Convert.ToSingle(disc_attr.Value);
                        newRow.ЧасовПоПлану = newRow.ЧасовПоЗЕТ;
                        newRow.ПодлежитИзучениюЧасов = newRow.ЧасовПоЗЕТ;
                        newRow.ЧасовИзучено = 0;
                        break;
                }
            }


            // Relies on the name attribute having set Дисциплина. Because && binds tighter than
            // ||, a match needs ФИЗИЧЕСК with one of КУЛЬТУР/ПОДГОТОВК/ВОСПИТАН, or ОГНЕВ with
            // ПОДГОТОВК, or ФИЗВОСПИТАН, or ФИЗКУЛЬТУР alone.
            if (newRow.Дисциплина.ToUpper().Contains("ФИЗИЧЕСК") &&
                (newRow.Дисциплина.ToUpper().Contains("КУЛЬТУР") ||
                 newRow.Дисциплина.ToUpper().Contains("ПОДГОТОВК") ||
                 newRow.Дисциплина.ToUpper().Contains("ВОСПИТАН")) ||
                newRow.Дисциплина.ToUpper().Contains("ОГНЕВ") && newRow.Дисциплина.ToUpper().Contains("ПОДГОТОВК") ||
                newRow.Дисциплина.ToUpper().Contains("ФИЗВОСПИТАН") ||
                newRow.Дисциплина.ToUpper().Contains("ФИЗКУЛЬТУР")
                ){
                    // Only blocks carrying a СтарыйКод can switch off control counting; blocks
                    // with a null one leave НеСчитатьКонтроль untouched.
                    if (!pbrow.IsNull("СтарыйКод")) {
                        var old_cuclCode = (int)pbrow["СтарыйКод"];
                        // Codes 67 and 70 count only together with education level 4 and 6
                        // respectively, while the other listed codes count at any level.
                        if ((old_cuclCode == 67 && PRow.КодУровняОбразования == 4) ||
                            (old_cuclCode == 70 && PRow.КодУровняОбразования == 6) ||
                            (old_cuclCode == 4 || old_cuclCode == 60 || old_cuclCode == 64 || old_cuclCode == 61 || old_cuclCode == 77 || old_cuclCode == 65 || old_cuclCode == 62 || old_cuclCode == 63)) {
                            newRow.НеСчитатьКонтроль = true;
                            }
                    }
                }

            // Cmptns holds competency numbers separated by '&', e.g. "3&7&12"; empty pieces are
            // dropped by the split.
            string str_tmp = Global.GetStrAttrib(disc_node, "Cmptns");
            string[] del = null;
            del = str_tmp.Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
            System.Data.DataRow[] DR;
            for (int i = 0; i < del.Length; i++) {
                try {
                    // Each number is pasted into the filter text, so a non-numeric piece makes
                    // Select throw; the empty catch then skips just that piece. Only the first
                    // matching competency is linked.
                    DR = plds.ПланыКомпетенции.Select("Номер=" + del[i] + " AND КодПлана = " + plan.ID.ToString());
                    if (DR.Length > 0)
                        UpdateInfoCmpt(newRow.Код, (int)DR[0]["Код"]);
                } catch {
                }
            }


            int sem = 0;
            int kr = 0;

            // Unlike the practice reader, every child of semesters_info is treated as a term,
            // whatever its element name.
            foreach (XmlNode node in disc_node.ChildNodes) {
                if (node.Name == "semesters_info") {
                    foreach (XmlNode node_sem in node.ChildNodes) {
                        int num_period = (int)Global.GetValAttrib(node_sem, "num");
                        // Absolute term numbers are turned into course and term within the course;
                        // with 2 terms per course, num 5 gives kr = 4/2+1 = 3 and sem = 5-2*2 = 1,
                        // and num 4 gives kr 2, sem 2.
                        kr = (num_period - 1) / plan.dataR.СеместровНаКурсе + 1;
                        sem = num_period - (kr - 1) * plan.dataR.СеместровНаКурсе;

                        var kol_con_com = 0;
                        var kol_con_red = 0;

                        foreach (XmlNode node_hours in node_sem.ChildNodes) {
                            if (node_hours.Name == "control") {
                                var id_control = (int)Global.GetValAttrib(node_hours, "ID"); ;
                                if (id_control > 0) {
                                    // Control ID 100 is stored as 49.
                                    if (id_control == 100)
                                        id_control = 49;

                                    kol_con_com = (int)Global.GetValAttrib(node_hours, "complete");
                                    kol_con_red = (int)Global.GetValAttrib(node_hours, "reduced");
                                    // complete counts all controls and reduced counts those
                                    // already credited. For example, complete 2 and reduced 1 add
                                    // one ordinary control and one reduced record, while complete
                                    // 1 and reduced 3 add only one reduced record.
                                    if ((kol_con_com - kol_con_red) > 0)
                                        AddContrl(newRow.Код, kr, sem, 0, id_control, (kol_con_com - kol_con_red), false);

                                    for (int kk = 1; kk <= Math.Min(kol_con_com, kol_con_red); kk++)
                                        AddReduce(newRow.Код, id_control, 1, 1, kr, sem, 0, 4);
                                }
                            }
                        }

                        // Each known attribute maps to a work-kind code (101–141) with hour type 1
                        // for this course and term; unknown attributes are ignored.
                        foreach (XmlAttribute hours in node_sem.Attributes) {
                            switch (hours.Name) {
                                case "samN":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 107, 1, Global.CFloat(hours.InnerXml), false); //Самост раб
                                    break;
                                case "lect":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 101, 1, Global.CFloat(hours.InnerXml), false); //Лекции
                                    break;
                                case "lab":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 102, 1, Global.CFloat(hours.InnerXml), false); //Лаб раб
                                    break;
                                case "pr":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 103, 1, Global.CFloat(hours.InnerXml), false); //ПЗ
                                    break;
                                case "hsem":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 104, 1, Global.CFloat(hours.InnerXml), false); //Семинары
                                    break;

                                case "IZ":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 105, 1, Global.CFloat(hours.InnerXml), false); //ИДЗ
                                    break;

                                case "GrZ":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 139, 1, Global.CFloat(hours.InnerXml), false); //Курс работа
                                    break;
                                case "KP":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 114, 1, Global.CFloat(hours.InnerXml), false); //Курс проект
                                    break;
                                case "IP":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 140, 1, Global.CFloat(hours.InnerXml), false); //Индивид проект
                                    break;
                                case "att":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 108, 1, Global.CFloat(hours.InnerXml), false); //Аттестация
                                    break;
                                case "consult_h":
                                    //только для серии УГС или УГС и обычного
                                    if (plan.dataR != null && !plan.dataR.IsТипГОСаNull() && plan.dataR.ТипГОСа <= 3)
                                        AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 141, 1, Global.CFloat(hours.InnerXml), false); //Консультации
                                    break;
                                // consult and newCons are stored under the same kind 141 as
                                // consult_h, but without the ТипГОСа condition.
                                case "consult":
                                case "newCons":
                                    AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 141, 1, Global.CFloat(hours.InnerXml), false); //Консультации
                                    break;
                            }
                        }

                        // Sums every hour row of this object for this course and term whose kind
                        // lies strictly between 100 and 1000, which leaves out the 1000 total
                        // itself.
                        s = plds.ПланыНовыеЧасы.Compute("Sum(Количество)",
                            "КодОбъекта = " + newRow.Код.ToString()
                              +
                              " AND КодВидаРаботы > 100 AND КодВидаРаботы < 1000 AND Курс = " + kr.ToString() +
                              " AND Семестр = " + sem.ToString()
                            );
                        // Compute returns DBNull when no row matches, so a term without hours gets
                        // no 1000 total.
                        if (s != DBNull.Value) {
                            AddHours(plan, newRow.Код, kr, sem, 0, 1000, 1, Convert.ToInt32(s), false);
                        }
                    }
                }
            }


            // Shortened plans carry extra totals: o_maxN_F can only raise the total hours, and
            // o_maxN_P gives the hours already studied.
            if (!plan.dataR.IsСокращённоеNull() && plan.dataR.Сокращённое) {
                float tmp_o_maxN_F = Global.GetValAttrib(disc_node, "o_maxN_F");
                // For example, ЧасовПоЗЕТ 100, o_maxN_F 120 and o_maxN_P 40 give a total of 120
                // and 80 hours still to study.
                if (newRow.ЧасовПоЗЕТ < tmp_o_maxN_F)
                    newRow.ЧасовПоЗЕТ = tmp_o_maxN_F;
                newRow.ЧасовИзучено = Global.GetValAttrib(disc_node, "o_maxN_P");
                newRow.ПодлежитИзучениюЧасов = newRow.ЧасовПоЗЕТ - newRow.ЧасовИзучено;


                kr = 1; //Курс
                sem = 1;
                // The reduction is dated to the earliest course with reattestation details for
                // this row, then the earliest term within that course; with no details it stays at
                // course 1, term 1.
                s = plds.ПереаттестацияДетали.Compute("MIN(Курс)", "КодСтроки = " + newRow.Код.ToString());
                if (s != DBNull.Value)
                    kr = Convert.ToInt32(s);
                s = plds.ПереаттестацияДетали.Compute("MIN(Семестр)", "КодСтроки = " + newRow.Код.ToString() + " AND Курс = " + kr.ToString());
                if (s != DBNull.Value)
                    sem = Convert.ToInt32(s);

                // Records the reduction against the 1000 total using the full and already-studied
                // hours computed above.
                AddReduce(newRow.Код, 1000, newRow.ЧасовПоЗЕТ, newRow.ЧасовИзучено, kr, sem, 0, 4);
            }

        }

        /// <summary>
        /// attr_val has the form "control-position;control-position", e.g. "3-0;5-2" yields
        /// AddComplexCtrl(3,0) and (5,2). Pieces with fewer than two parts are skipped. A part that
        /// fails int.TryParse becomes 0, and a control number of 0 or less is ignored.
        /// </summary>
        private void ReadDiscInComplexSPO(string attr_val, clsPlans plan, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow unit) {
            string[] del = attr_val.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
            string[] one_complex = null;
            int num_ctrl = 0, num_disc = 0;
            for (int i = 0; i < del.Length; i++) {
                one_complex = del[i].Split(new char[] { '-' }, StringSplitOptions.RemoveEmptyEntries);
                if (one_complex.Length > 1) {
                    int.TryParse(one_complex[0], out num_ctrl);
                    int.TryParse(one_complex[1], out num_disc);
                    if (num_ctrl > 0)
                        AddComplexCtrl(num_ctrl, num_disc, plan, unit);
                }
            }
        }

        /// <summary>
        /// Links row unit to complex control number num_ctrl of this plan, and returns without any
        /// change when the plan has no such control. num_disc selects one character of the plan's
        /// CxCData string, which supplies the term.
        /// </summary>
        private void AddComplexCtrl(int num_ctrl, int num_disc, clsPlans plan, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow unit) {
            var dtComplex = plds.КомплексныеФК;
            DataRow[] _dr = dtComplex.Select("КодПлана = " + plan.ID.ToString() + " AND Номер = " + num_ctrl.ToString());
            if (_dr.Length == 0)
                return;
            var dr_ck_fk = _dr[0] as dsSOLBEFEN.КомплексныеФКRow;
            dsSOLBEFEN.Строки_КомплексныеФКRow dr_unit_ck_fk = null;

            // For a type 1 row the link goes to its first type 4 child that has unreattested hours
            // of the control's work kind, with a course and a term each no later than the
            // control's. If no child qualifies, the type 1 row itself is linked.
            if (unit.ТипОбъекта == 1) {
                //Если это Модуль, а не дисциплина входящая в него, требуется искать подходящую дисциплину
                _dr = plds.ПланыСтроки.Select("КодРодителя = " + unit.Код.ToString() + " AND ТипОбъекта = " + 4);
                foreach (dsSOLBEFEN.ПланыСтрокиRow drloop in _dr) {
                    if (plds.ПланыНовыеЧасы.Select("КодОбъекта = " + drloop.Код.ToString() +
                                                   " AND КодВидаРаботы = " + dr_ck_fk.КодВидаРабот +
                                                   " AND Курс <= " + dr_ck_fk.Курс +
                                                   " AND Семестр <= " + dr_ck_fk.Семестр + " AND ISNULL(Переаттестовано, 0) = " + 0
                                                   ).Length != 0) {
                        unit = drloop;
                        break;
                    }
                }
            }
            // An existing link row for this control is reused when it has no row yet or already
            // points to this unit, so an unassigned link row is claimed before a new one is
            // created.
            _dr = plds.Строки_КомплексныеФК.Select("КодКомплекснойФК = " + dr_ck_fk.Код + " AND (КодСтроки is null OR КодСтроки = " + unit.Код + ")" );
            if (_dr.Length != 0)
                dr_unit_ck_fk = _dr[0] as dsSOLBEFEN.Строки_КомплексныеФКRow;
            else {
                dr_unit_ck_fk = plds.Строки_КомплексныеФК.NewСтроки_КомплексныеФКRow();
            }
            dr_unit_ck_fk.КодКомплекснойФК = dr_ck_fk.Код;
            dr_unit_ck_fk.КодСтроки = unit.Код;
            // Without CxCData for this control, or with a string no longer than num_disc, the link
            // keeps whatever course and term it already had.
            if (plan.CxCData.ContainsKey(dr_ck_fk.Код)) {
                string s = plan.CxCData[dr_ck_fk.Код];
                if (s.Length > num_disc) {
                    int i_sem = 0;
                    // The character at position num_disc is turned into an absolute term number by
                    // Global.GetNumImestrStr; only positive results set course and term.
                    i_sem = Global.GetNumImestrStr(s.Substring(num_disc, 1));
                    if (i_sem > 0) {
                        // Same conversion as for semesters: with 2 terms per course, term 3 gives
                        // course 2, term 1.
                        dr_unit_ck_fk.Курс = (short)((i_sem - 1) / plan.dataR.СеместровНаКурсе + 1);
                        dr_unit_ck_fk.Семестр = (short)(i_sem - (dr_unit_ck_fk.Курс - 1) * plan.dataR.СеместровНаКурсе);
                    }
                }
            }

            // Only a newly created link row is still Detached and needs adding; a reused row is
            // already in the table.
            if (dr_unit_ck_fk.RowState == DataRowState.Detached)
                plds.Строки_КомплексныеФК.AddСтроки_КомплексныеФКRow(dr_unit_ck_fk);
        }

        /// <summary>
        /// Builds one practice row of practice kind vVidPr and returns it. Here prow and pbrow are
        /// both optional. Weeks from CWE attributes become kind 51 rows, which are then distributed
        /// through the document's SpecPractices section via AddDistrPracticeSpo.
        /// </summary>
        private dsSOLBEFEN.ПланыСтрокиRow ReadXML_PracticeSPO(XmlDocument xdoc, clsPlans plan, XmlNode pr_node, DataRow prow, DataRow pbrow, int vTypeObj, int vVidPr) {
            // A type of 0 is replaced by 3.
            if (vTypeObj == 0)
                vTypeObj = 3;
            dsSOLBEFEN.ПланыСтрокиRow newRow = plds.ПланыСтроки.NewПланыСтрокиRow();

            if (prow != null) {
                newRow.УровеньВложения = 2;
                newRow.КодРодителя = (int)prow["Код"];
            } else {
                newRow.УровеньВложения = 1;
            }

            if (pbrow != null)
                newRow.КодБлока = (int)pbrow["Код"];
            newRow.КодПлана = plan.ID;
            // If the plan row is not found or has no ООП, the exception is swallowed and КодООП is
            // left unset.
            try {
                newRow.КодООП = plds.Планы.FindByКод(plan.ID).КодООП;
            } catch { }
            newRow.ТипОбъекта = vTypeObj;
            newRow.ВидОбъекта = 1;
            newRow.ВидПрактики = vVidPr;
            // Only the exact string "True" marks a dispersed practice; this flag decides below
            // which hours are counted as practical classes.
            newRow.РассредПрактика = (Global.GetStrAttrib(pr_node, "isDif") == "True" ? 1 : 0) != 0;
            newRow.СчитатьВПлане = true;
            newRow.ТрудоемкостьКредитов = 0;
            newRow.ЧасовПоЗЕТ = 0;
            newRow.СчитатьБезЗЕТ = true;
            newRow.ЧасовВЗЕТ = 0;

            plds.ПланыСтроки.AddПланыСтрокиRow(newRow);
            SetNumberObject(newRow);

            // As for disciplines, the row is added before attributes are read so that "complex"
            // and the hours calls can use newRow.Код.
            foreach (XmlAttribute num2 in pr_node.Attributes) {
                switch (num2.Name) {
                    case "name":
                        newRow.Дисциплина = num2.Value;
                        break;
                    case "index":
                        newRow.ДисциплинаКод = num2.Value;
                        // Indexes with УП get two leading spaces and those with ПП one; a value
                        // containing both gets only the two.
                        if (newRow.ДисциплинаКод.Contains("УП"))
                            newRow.ДисциплинаКод = "  " + newRow.ДисциплинаКод;
                        else if (newRow.ДисциплинаКод.Contains("ПП"))
                            newRow.ДисциплинаКод = " " + newRow.ДисциплинаКод;
                        break;
                    case "cmk_code":
                        if (plds.Кафедры.FindByКод(Convert.ToInt32(num2.Value)) != null)
                            newRow.КодКафедры = Convert.ToInt32(num2.Value);
                        break;
                    case "complex":
                        ReadDiscInComplexSPO(num2.Value, plan, newRow);
                        break;
                    case "max_Var":
                        newRow.ЧасыВарМакс = (int)Convert.ToSingle(num2.Value);
                        break;
                    case "aud_Var":
                        newRow.ЧасыВарАуд = (int)Convert.ToSingle(num2.Value);
                        break;
                    case "o_maxN":
                        // Unlike the discipline reader, o_maxN sets only the total here; planned
                        // and to-be-studied hours are derived after all terms are read.
                        newRow.ЧасовПоЗЕТ = (int)Convert.ToSingle(num2.Value);
                        break;
                }
            }
            string str_tmp = Global.GetStrAttrib(pr_node, "Cmptns");
            string[] del = null;
            del = str_tmp.Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);
            System.Data.DataRow[] DR;
            for (int i = 0; i < del.Length; i++) {
                try {
                    DR = plds.ПланыКомпетенции.Select("Номер=" + del[i] + " AND КодПлана = " + plan.ID.ToString());
                    if (DR.Length > 0)
                        UpdateInfoCmpt(newRow.Код, (int)DR[0]["Код"]);
                } catch {
                }
            }

            System.Data.DataRow[] DR_чс;
            dsSOLBEFEN.ПланыНовыеЧасыRow newRow_nh;
            int kr, sem;
            bool podr_kontrl;
            int wk; int dy;
            float hr_srs; float hr_c;
            object s;

            foreach (XmlNode node in pr_node.ChildNodes) {
                if (node.Name == "semesters_info") {
                    foreach (XmlNode node_sem in node.ChildNodes) {
                        // Only elements named "semester" are read, other children are skipped.
                        if (node_sem.Name == "semester") {
                            int num_period = (int)Global.GetValAttrib(node_sem, "num");
                            kr = (num_period - 1) / plan.dataR.СеместровНаКурсе + 1;
                            sem = num_period - (kr - 1) * plan.dataR.СеместровНаКурсе;
                            // podr_kontrl records whether the term has any control element, even
                            // one with ID 0; if so, the count_ex, count_z and count_zdif
                            // attributes are ignored for this term.
                            podr_kontrl = false;

                            int kol_con_com = 0;
                            int kol_con_red = 0;

                            foreach (XmlNode node_hours in node_sem.ChildNodes) {
                                if (node_hours.Name == "control") {
                                    podr_kontrl = true;
                                    int id_control = (int)Global.GetValAttrib(node_hours, "ID");
                                    if (id_control > 0) {
                                        if (id_control == 100)
                                            id_control = 49;

                                        kol_con_com = (int)Global.GetValAttrib(node_hours, "complete");
                                        kol_con_red = (int)Global.GetValAttrib(node_hours, "reduced");
                                        if ((kol_con_com - kol_con_red) > 0)
                                            AddContrl(newRow.Код, kr, sem, 0, id_control, (kol_con_com - kol_con_red), false);

                                        for (int kk = 1; kk <= Math.Min(kol_con_com, kol_con_red); kk++)
                                            AddReduce(newRow.Код, id_control, 1, 1, kr, sem, 0, 4);
                                    }
                                }
                            }

                            // Weeks, days, independent-work and consultation hours are reset per
                            // term and feed this term's 1000 total.
                            wk = 0; dy = 0;
                            hr_srs = 0; hr_c = 0;
                            foreach (XmlAttribute attr in node_sem.Attributes) {
                                switch (attr.Name) {
                                    case "hours":
                                        if (newRow.РассредПрактика)
                                            AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 103, 1, Global.CFloat(attr.InnerXml), false); //ПЗ
                                        break;
                                    case "hours_srs":
                                        // Independent-work hours count only for a dispersed
                                        // practice with YPrWithTO set; otherwise kind 107 is still
                                        // written, with 0 hours.
                                        if (newRow.РассредПрактика && plan.dataRParam.YPrWithTO)
                                            hr_srs = Global.CFloat(attr.InnerXml);
                                        AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 107, 1, hr_srs, false); //Самост раб
                                        break;
                                    case "consult_h":
                                        //только для серии УГС или УГС и обычного
                                        if (plan.dataR != null && !plan.dataR.IsТипГОСаNull() && plan.dataR.ТипГОСа <= 3)
                                            AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 141, 1, Global.CFloat(attr.InnerXml), false); //Консультации
                                        break;
                                    case "consult":
                                    case "newCons":
                                        // Only consult/newCons hours go into hr_c and thus into
                                        // the total; consult_h hours are stored but not added.
                                        hr_c = Global.CFloat(attr.InnerXml);
                                        AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 141, 1, hr_c, false); //Консультации
                                        break;
                                    // CWE gives the practice length in parts of a week. Each
                                    // occurrence adds its own kind 51 row for this course and
                                    // term.
                                    case "CWE":
                                        newRow_nh = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                                        newRow_nh.КодОбъекта = newRow.Код;
                                        newRow_nh.КодВидаРаботы = 51;
                                        newRow_nh.КодТипаЧасов = 1;
                                        newRow_nh.Курс = (short)kr;
                                        newRow_nh.Семестр = (byte)sem;

                                        // dw is the number of parts per week, 6 by default or
                                        // taken from the actual schedule.
                                        int kol_wk = System.Convert.ToInt32(attr.InnerXml);
                                        int dw = 6;
                                        if (plan.GraphFact != null)
                                            dw = plan.GraphFact.dataR.КоличествоЧастейВНеделе;
                                        // With dw 6, CWE 14 gives 2 weeks and 2 days. With dw 2,
                                        // CWE 5 gives 2 weeks and the remaining half-week becomes
                                        // 1*(6/2) = 3 days.
                                        wk = kol_wk / dw;
                                        dy = (kol_wk - wk * dw) * (6 / dw);
                                        // Weeks and days are written only when positive, so a zero
                                        // leaves the column at its default.
                                        if (wk > 0)
                                            newRow_nh.Недель = wk;
                                        if (dy > 0)
                                            newRow_nh.Дней = dy;

                                        plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(newRow_nh);
                                        break;
                                }

                                // Exam (1), credit (2) and graded credit (3) counts come from
                                // attributes only when the term had no control elements.
                                if (!podr_kontrl) {
                                    switch (attr.Name) {
                                        case "count_ex":
                                            AddContrl(newRow.Код, kr, sem, 0, 1, Convert.ToInt32(attr.InnerXml), false);
                                            break;
                                        case "count_z":
                                            AddContrl(newRow.Код, kr, sem, 0, 2, Convert.ToInt32(attr.InnerXml), false);
                                            break;
                                        case "count_zdif":
                                            AddContrl(newRow.Код, kr, sem, 0, 3, Convert.ToInt32(attr.InnerXml), false);
                                            break;
                                    }
                                }
                            }
                            // Weeks count 36 hours and days 6: 2 weeks, 2 days, 4 consultation
                            // hours and no independent work give 72+12+4 = 88.
                            AddHours(plan, newRow.Код, kr, sem, 0, 1000, 1, wk * 36 + dy * 6 + hr_c + hr_srs, false);
                            // A concentrated practice gets its week/day hours as practical classes
                            // (kind 103); a dispersed one got them from the "hours" attribute
                            // instead.
                            if (!newRow.РассредПрактика)
                                AddHoursWithCheck(plan, newRow.Код, kr, sem, 0, 103, 1, wk * 36 + dy * 6, false); //ПЗ
                            // The query spans every term of this row, not just the current one, so
                            // the flag is true once any term holds positive kind 107 or 141 hours.
                            if (!newRow.РассредПрактика)
                                newRow.НестандартНедПрактики = plds.ПланыНовыеЧасы.Select("КодОбъекта = " + newRow.Код.ToString() + " AND КодВидаРаботы IN (" + 107 + ", " + 141 + ") AND Количество > 0").Length != 0;
                                

                            // Distribution happens only when this term produced a kind 51 row; the
                            // first one found is passed on.
                            DR_чс = plds.ПланыНовыеЧасы.Select("КодОбъекта = " + newRow.Код.ToString() + " AND КодВидаРаботы = " + 51
                                + " AND Курс = " + kr.ToString() + " AND Семестр = " + sem.ToString());
                            if (DR_чс.Length > 0) {
                                // For kind 72 every practice03 entry of the same absolute term is
                                // distributed.
                                if (vVidPr == 72) { //ПДП
                                    XmlNode node_prs = xdoc.SelectSingleNode("Document/SpecPractices/practice03");
                                    if (node_prs != null) {
                                        foreach (XmlNode node_pr in node_prs.ChildNodes) {
                                            // The absolute term number is rebuilt from course and
                                            // term, e.g. course 2, term 1 with 2 terms per course
                                            // gives 3.
                                            if (Global.GetValAttrib(node_pr, "semester") == ((kr - 1) * plan.dataR.СеместровНаКурсе + sem))
                                                AddDistrPracticeSpo(node_pr, plan, (dsSOLBEFEN.ПланыНовыеЧасыRow)DR_чс[0], newRow, kr, sem);
                                        }
                                    }
                                }
                                else {
                                    // Kind 6 reads practice01 and every other kind practice02;
                                    // only the first entry matching term, name and index is used.
                                    XmlNode node_prs = xdoc.SelectSingleNode("Document/SpecPractices/practice0" + ((vVidPr == 6) ? "1" : "2"));
                                    if (node_prs != null) {
                                        foreach (XmlNode node_pr in node_prs.ChildNodes) {
                                            // The stored index may carry the leading spaces added
                                            // above while the XML one does not; both go through
                                            // Global.STrim before the comparison.
                                            if (Global.GetValAttrib(node_pr, "semester") == ((kr - 1) * plan.dataR.СеместровНаКурсе + sem)
                                                && Global.GetStrAttrib(node_pr, "name") == newRow.Дисциплина
                                                && Global.STrim( Global.GetStrAttrib(node_pr, "ind"))  == Global.STrim(newRow.ДисциплинаКод)) {
                                                AddDistrPracticeSpo(node_pr, plan, (dsSOLBEFEN.ПланыНовыеЧасыRow)DR_чс[0], newRow, kr, sem);
                                                break;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }


            //ПДП по нормативному графику учебного процесса, а не по блоку 2, так как от нее ничего не зависит
            if (vVidPr == 72 && plan.dataR.НомерВерсииПриложения < 30720)
            {
                // Rows without a name get a fixed name and index.
                if (newRow.Дисциплина == "") {
                    newRow.Дисциплина = "ПРОИЗВОДСТВЕННАЯ ПРАКТИКА (ПРЕДДИПЛОМНАЯ)";
                    newRow.ДисциплинаКод = "ПДП";
                }
                int all_wk = 0;
                if (plan.GraphFact != null){
                    // For pre-diploma practice under older application versions, the weeks come
                    // from the schedule cells of activity 45. all_wk is counted in days and is
                    // counted afresh for each term.
                    for (kr = 1; kr <= plan.dataR.ЧислоКурсов; kr++) {
                        for (sem = 1; sem <= plan.dataR.СеместровНаКурсе; sem++) {
                            DR_чс = plds.ПланыГрафикиЯчейки.Select("КодГрафика = " + plan.GraphFact.ID + " AND Курс = " + kr + " AND Семестр = " + sem
                                + " AND КодВидаДеятельности = " + 45);
                            if (DR_чс.Length > 0) {
                                //Не ведется учет по неделям, так как нужно суммировать по разным графикам
                                all_wk = 0;
                                // A cell adds 6 divided by its parts per week in days: three cells
                                // of 2 parts give 9 days.
                                foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow DR_pg in DR_чс)
                                    all_wk += 6 / DR_pg.КоличествоЧастейВНеделе;
                                newRow_nh = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                                newRow_nh.КодОбъекта = newRow.Код;
                                newRow_nh.КодВидаРаботы = 51;
                                newRow_nh.КодТипаЧасов = 1;
                                newRow_nh.Курс = (short)kr;
                                newRow_nh.Семестр = (byte)sem;
                                // 9 days become 1 week and 3 days, and the total written below is
                                // 1*36+3*6 = 54 hours.
                                newRow_nh.Недель = all_wk / 6;
                                newRow_nh.Дней = all_wk - newRow_nh.Недель * 6;
                                plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(newRow_nh);
                                AddHours(plan, newRow.Код, kr, sem, 0, 1000, 1, newRow_nh.Недель * 36 + newRow_nh.Дней * 6, false);

                                // Every practice03 entry of this absolute term is distributed
                                // against the kind 51 row just made.
                                XmlNode node_prs = xdoc.SelectSingleNode("Document/SpecPractices/practice03");
                                if (node_prs != null) {
                                    foreach (XmlNode node_pr in node_prs.ChildNodes) {
                                        if (Global.GetValAttrib(node_pr, "semester") == ((kr - 1) * plan.dataR.СеместровНаКурсе + sem))
                                            AddDistrPracticeSpo(node_pr, plan, newRow_nh, newRow, kr, sem);
                                    }
                                }
                            }
                        }
                    }
                }
            }
    
            s = null;
            // Without an o_maxN total, the total is the sum of all 1000 rows of this row over
            // every term; an empty sum leaves it 0.
            if (newRow.ЧасовПоЗЕТ == 0) {
                s = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта = " + newRow.Код.ToString() + " AND КодВидаРаботы = " + 1000);
                if (s != DBNull.Value)
                    newRow.ЧасовПоЗЕТ = Convert.ToInt32(s);
            }
            // Planned and to-be-studied hours start equal to the total, with nothing studied,
            // before any shortened-plan adjustment.
            newRow.ЧасовПоПлану = newRow.ЧасовПоЗЕТ;
            newRow.ПодлежитИзучениюЧасов = newRow.ЧасовПоЗЕТ;
            newRow.ЧасовИзучено = 0;

            if (!plan.dataR.IsСокращённоеNull() && plan.dataR.Сокращённое) {
                // o_maxN_P is taken as hours for a dispersed practice and multiplied by 6, the
                // same hours-per-day factor used above, for a concentrated one.
                newRow.ЧасовИзучено = Global.GetValAttrib(pr_node, "o_maxN_P") * (newRow.РассредПрактика ? 1 : 6);
                // Studied hours are added on top of the total, so the hours still to study stay at
                // the earlier total: 72 plus 4 days * 6 = 24 gives 96, of which 72 remain.
                newRow.ЧасовПоЗЕТ += newRow.ЧасовИзучено;
                newRow.ПодлежитИзучениюЧасов = newRow.ЧасовПоЗЕТ - newRow.ЧасовИзучено;

                kr = 1; //Курс
                sem = 1;
                // Same earliest-course-then-term lookup as for disciplines, defaulting to course
                // 1, term 1.
                s = plds.ПереаттестацияДетали.Compute("MIN(Курс)", "КодСтроки = " + newRow.Код.ToString());
                if (s != DBNull.Value)
                    kr = Convert.ToInt32(s);
                s = plds.ПереаттестацияДетали.Compute("MIN(Семестр)", "КодСтроки = " + newRow.Код.ToString() + " AND Курс = " + kr.ToString());
                if (s != DBNull.Value)
                    sem = Convert.ToInt32(s);

                AddReduce(newRow.Код, 1000, newRow.ЧасовПоЗЕТ, newRow.ЧасовИзучено, kr, sem, 0, 4);
            }
            
            // The row is returned after being added to ПланыСтроки and filled in.
            return newRow;
        }
    }
}
