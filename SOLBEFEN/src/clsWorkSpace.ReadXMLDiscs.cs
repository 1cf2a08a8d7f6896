/*
 * Builds one curriculum-plan discipline row from an XML discipline node and fills the plan's
 * related tables from its attributes and child nodes. ReadXMLDiscs first creates and inserts the
 * ПланыСтроки row, so that its Код can key everything added later. It then reads common
 * attributes, credit load and hours per credit, and links competences. Next it records hours,
 * credits and controls per semester, and per session for the distance form. After that come
 * physical-education credits per course, reductions from already-studied controls, and course-work
 * distribution across departments. It finishes with calcItog. The oldv flag switches between two
 * XML layouts, and most steps branch on it.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Xml;


namespace SOLBEFEN
{
    /// <summary>
    /// вспомогательный класс, реализующий основные операции с данными текущего плана и рабочей области
    /// не предназначен для использования в пересчетах по студентам
    /// </summary>
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Adds one discipline row under block pbrow and, when prow is not null, under parent row
        /// prow. sIndex is the discipline code, and an empty one is generated. fizra marks physical
        /// education, and plux changes how КСР and КонтрРаб attributes are mapped. pbrow must hold
        /// Код, КодПлана, ТипОбъекта, Физкультура, СтарыйКод and Идентификатор. plan.dataR is
        /// dereferenced without a null check on many paths.
        /// </summary>
        private void ReadXMLDiscs(SOLBEFEN.Plan.clsPlans plan, XmlNode disc_node, DataRow prow, DataRow pbrow, int vTypeObj, int vVidObj, bool oldv, string sIndex, bool fizra, bool plux)
        {
            // The row is filled and added to ПланыСтроки before any hours, controls or competences
            // are written, because all of those are keyed by its Код.
            dsSOLBEFEN.ПланыСтрокиRow row = plds.ПланыСтроки.NewПланыСтрокиRow();

            row.ДисциплинаКод = sIndex;
            // prow is optional: without it the row has no parent and takes its code from the block
            // instead.
            if (prow != null) { row.КодРодителя = (int)prow["Код"]; }
            row.КодБлока = (int)pbrow["Код"];
            row.КодПлана = (int)pbrow["КодПлана"];
            row.КодООП = plan.dataR.КодООП;
            try
            {
                    // When prow is null the cast throws and the catch sets nesting level 1. A
                    // parent of block type mizBlock or mizBlockCompDiscs gives level 2. Any other
                    // parent leaves the level unassigned here.
                    if ((int)prow["ТипОбъекта"] == (int)ELTARIO_Types.otType.mizBlock || (int)prow["ТипОбъекта"] == (int)ELTARIO_Types.otType.mizBlockCompDiscs)
                        row.УровеньВложения = 2;
            }
            catch
            {
                row.УровеньВложения = 1;
            }

            // Rows under a practice block are forced to the practice object type and
            // practice-hours kind whatever vTypeObj says. Every other row takes vTypeObj and
            // clears ВидПрактики to DBNull.
            if ((int)pbrow["ТипОбъекта"] == (int)ELTARIO_Types.otType.mizBlockPractic)
            {
                row.ВидПрактики = (int)ELTARIO_Types.wtType.mizPracticHours;
                row.ТипОбъекта = (int)ELTARIO_Types.otType.mizBlockPractic;
            }
            else
            {
                row.ТипОбъекта = vTypeObj;
                row["ВидПрактики"] = DBNull.Value;
            }
            row.ВидОбъекта = vVidObj;
            row.РассредПрактика = false;
                // The physical-education flag is set if either the block row says so or the caller
                // passed fizra.
                row.ПризнакФизкультуры = (bool)pbrow["Физкультура"] || fizra;
            row.НестандартНедПрактики = false;
            // Linear disciplines (mizLinearDis) are excluded from plan totals. Every other kind is
            // counted.
            row.СчитатьВПлане = vVidObj == (int)ELTARIO_Types.oType.mizLinearDis ? false : true;

            plds.ПланыСтроки.AddПланыСтрокиRow(row);
            // The discipline key is read back only after the row has been added, so plan.ID_Disc
            // holds the value the table has after AddПланыСтрокиRow.
            plan.ID_Disc = row.Код;

            // A code is generated only when no index was supplied.
            if (row["ДисциплинаКод"].ToString() == "")
            {
                if (prow != null)
                {
                    // The suffix counts rows that already carry the same parent key. The new row
                    // was added above with КодРодителя set, so the count includes it.
                    row.ДисциплинаКод = prow["ДисциплинаКод"].ToString() + "." + (plds.ПланыСтроки.Select("КодРодителя = " + prow["Код"]).Length + 1).ToString();
                }
                else
                {
                    // Without a parent, the prefix is the block's Идентификатор from ПланыЦиклы.
                    // The suffix counts rows in the same block with the same object type and
                    // nesting level. This runs only when all three fields are non-null.
                    if (!row.IsКодБлокаNull() && !row.IsУровеньВложенияNull() && !row.IsТипОбъектаNull())
                        row.ДисциплинаКод = plds.ПланыЦиклы.FindByКод(row.КодБлока)["Идентификатор"].ToString() + "."
                            + (plds.ПланыСтроки.Select("КодБлока = " + row.КодБлока
                                + " AND ТипОбъекта = " + row.ТипОбъекта
                                + " AND УровеньВложения = " + row.УровеньВложения).Length + 1).ToString();
                }
            }

            // tmp stays 0 when the attribute is absent or unparsable, which selects the plan-wide
            // fallback below.
            int tmp = 0;
            if (disc_node.Attributes.GetNamedItem("ЧасовВЗЕТ") != null)
                Int32.TryParse(disc_node.Attributes.GetNamedItem("ЧасовВЗЕТ").Value, out tmp);

            // This value is kept only in the old layout for a non-physical-education row with zero
            // credit load. Every other path below overwrites ЧасовВЗЕТ.
            row.ЧасовВЗЕТ = tmp > 0 ? tmp : Convert.ToInt32(plan.dataR.ЧасовВКредите);

            double val;
            short val1;
            int val3;
            string sVal;
            bool bCount, bMissingCtrl;
            int iNterm      // Номер текущий семестра
                , iCurs   // Курс
                , iSem;   // Семестр
            // v3 holds a VZ block's work-kind code, and v4, i1, i2 and i3 hold its hour
            // attributes. i1 to i3 are reused later as control counters and as loop indices in the
            // reduction pass.
            int v3, v4, i1, i2, i3;
            float f1;
            int examDistHours, examIntHours;
            int iCountX;
            //Чтение и запись в БД общих атрибутов
            foreach (XmlAttribute node_attrib in disc_node.Attributes)
            {
                // Single pass over the discipline attributes for fields whose order does not
                // matter. Unknown attribute names are ignored.
                switch (node_attrib.Name)
                {
                    case "Дис":
                        // Names longer than the column's MaxLength are cut to fit instead of
                        // failing on assignment.
                        row.Дисциплина = node_attrib.Value.Length <= plds.ПланыСтроки.ДисциплинаColumn.MaxLength ? node_attrib.Value : node_attrib.Value.Substring(0, plds.ПланыСтроки.ДисциплинаColumn.MaxLength);
                        break;
                    case "ГОС":
                        // Convert.ToSingle followed by an int cast truncates the fraction, so
                        // "72.5" becomes 72. The parse uses the current culture.
                        row.ЧасовПоЗЕТ = (int)Convert.ToSingle(node_attrib.Value);
                        break;
                    case "ПерезачетЧасов":
                        // Any recognised re-credited hours mark the whole plan as shortened, not
                        // only this row.
                        if (plan.dataR != null) plan.dataR.Сокращённое = true;
                        row.ЧасовИзучено = Convert.ToInt32(node_attrib.Value);
                        break;
                    case "Кафедра":
                        // The department code is stored only if it exists in Кафедры. A
                        // non-numeric value throws from Convert.ToInt32.
                        if (plds.Кафедры.FindByКод(Convert.ToInt32(node_attrib.Value)) != null)
                            row.КодКафедры = Convert.ToInt32(node_attrib.Value);
                        break;
                    case "BlockName":
                        try
                        {
                            // A BlockName attribute renames the parent row only when that parent
                            // is a block of mizBlockCompDiscs type. With no parent the exception
                            // is swallowed.
                            if ((int)prow["ТипОбъекта"] == (int)ELTARIO_Types.otType.mizBlockCompDiscs)
                                prow["Название"] = node_attrib.Value;
                        }
                        catch
                        { }
                        break;
                }
            }
            val = Global.GetValAttrib(disc_node, "КредитовНаДисциплину");
            row.ТрудоемкостьКредитов = (float)val;
            // A linear discipline takes its credit load from the first sibling under the same
            // parent whose ВидОбъекта is mizCourses, when such a sibling exists and its value
            // differs.
            if (vVidObj == (int)ELTARIO_Types.oType.mizLinearDis)
            {
                if (plds.ПланыСтроки.Select("КодРодителя=" + row.КодРодителя + " AND " + "ВидОбъекта=" + (int)ELTARIO_Types.oType.mizCourses)
                        .Length > 0)
                {
                    if ((float)plds.ПланыСтроки.Select("КодРодителя=" + row.КодРодителя + " AND " + "ВидОбъекта=" + (int)ELTARIO_Types.oType.mizCourses)[0]["ТрудоемкостьКредитов"]
                        != row.ТрудоемкостьКредитов)
                    {
                        row.ТрудоемкостьКредитов = (float)plds.ПланыСтроки.Select("КодРодителя=" + row.КодРодителя + " AND " + "ВидОбъекта=" + (int)ELTARIO_Types.oType.mizCourses)
                            [0]["ТрудоемкостьКредитов"];
                    }                    
                }
            }

            // Physical education with zero credit load is marked to be counted without credits.
            // That mark later zeroes ЧасовВЗЕТ.
            row.СчитатьБезЗЕТ = fizra && row.ТрудоемкостьКредитов == 0;
            val = Global.GetValAttrib(disc_node, "ПроектЗЕТПерезачтено");
            // For physical education under a standard type above 3, re-credited ЗЕТ is dropped to
            // 0.
            if (fizra && plan.dataR.ТипГОСа > 3)
                val = 0;
            row.ЗЕТизучено = val;
            // The cast to short truncates the value read by Global.GetValAttrib.
            val1 = (short)Global.GetValAttrib(disc_node, "ПодлежитИзучению");
            row.ПодлежитИзучениюЧасов = val1;

            val3 = 0;
            // The old layout derives hours-per-credit. Physical education gets fixed values, and
            // other rows get ГОС hours divided by credit load. For example, ГОС 144 and load 4
            // give 36. The load is a float, so Convert.ToInt32 rounds the quotient. Zero load
            // keeps the earlier value.
            if (oldv)
            {
                if (row.ПризнакФизкультуры)
                {
                    //по физической культуре при считывании из старого ХМЛ заменяем ЧасовВЗЕТ на определенный - 200
                    row.ЧасовВЗЕТ = 200;
                    row.ТрудоемкостьКредитов = 2;                    
                }
                else
                {
                    int ggos = 0;
                    // ggos stays 0 if ГОС is missing or not an integer string, which then yields 0
                    // hours per credit.
                    if (disc_node.Attributes.GetNamedItem("ГОС") != null)
                        Int32.TryParse(disc_node.Attributes.GetNamedItem("ГОС").Value, out ggos);

                    if (row.ТрудоемкостьКредитов != 0)
                        row.ЧасовВЗЕТ = Convert.ToInt32(ggos / row.ТрудоемкостьКредитов);
                }
            }
            else
            {
                // The new layout takes ЧасовВЗЕТ straight from the attribute. A missing or
                // unparsable attribute gives 0, overriding the plan fallback set earlier.
                val3 = 0;
                if (disc_node.Attributes.GetNamedItem("ЧасовВЗЕТ") != null)
                    Int32.TryParse(disc_node.Attributes.GetNamedItem("ЧасовВЗЕТ").Value, out val3);
                row.ЧасовВЗЕТ = val3;
            }

            val3 = 0;
            if (disc_node.Attributes.GetNamedItem("НеСчитатьКонтроль") != null)
                Int32.TryParse(disc_node.Attributes.GetNamedItem("НеСчитатьКонтроль").Value, out val3);
            // Only the exact integer 1 turns the flag on. Any other value, or a missing attribute,
            // leaves it off.
            row.НеСчитатьКонтроль = (val3 == 1);
            // For physical education in plans whose application version number is at most 22429,
            // controls are always excluded from the count.
            if (fizra && plan.dataR.НомерВерсииПриложения <= 22429)
                row.НеСчитатьКонтроль = true;

            // This runs after both format branches, so the zero here wins over any
            // hours-per-credit they set.
            if (row.СчитатьБезЗЕТ)
            {
                row.ЧасовВЗЕТ = 0;
            }
            string ls;
            ls = "";

            // Чтение и запись компетенций дисциплины в БД
            if (oldv)
            {
                // In the old layout, competences come as short ciphers. They are expanded through
                // Global.LongValueCompetence using the block identifier and discipline name. If
                // expansion throws, the raw string is kept.
                if (disc_node.Attributes.GetNamedItem("Компетенции") != null)
                    ls = disc_node.Attributes.GetNamedItem("Компетенции").Value;

                if (ls != "")
                {
                    try { ls = Global.LongValueCompetence(ls, pbrow["Идентификатор"].ToString() + " " + row.Дисциплина, plan); }
                    catch { }
                }
            }
            else
            {
                // In the new layout, competences come as numbers joined by '&'. They are matched
                // by Номер within this plan.
                if (disc_node.Attributes.GetNamedItem("КомпетенцииКоды") != null)
                    ls = disc_node.Attributes.GetNamedItem("КомпетенцииКоды").Value;
            }

            if (oldv)
            {
                string[] arr = null;
                // Old-layout entries are split on ',' or ';' and trimmed. Each is looked up by
                // ШифрКомпетенции, with single quotes doubled so the DataTable filter stays valid.
                arr = ls.Split(new char[] { ',', ';' }, StringSplitOptions.RemoveEmptyEntries);

                bool bFind = false;

                DataRow[] drCmptRow = null;
                for (int i = 0; i < arr.Length; i++)
                {
                    arr[i] = arr[i].Trim();
                    if (arr[i] != String.Empty)
                    {
                        bFind = false;
                        // This lookup has no plan filter, so the first row with the same cipher in
                        // the dataset is linked.
                        drCmptRow = plds.ПланыКомпетенции.Select("ШифрКомпетенции='" + arr[i].Replace("'", "''") + "'");

                        if (drCmptRow.Length > 0)
                        {
                            bFind = true;

                            UpdateInfoCmpt(row.Код, (int)drCmptRow[0]["Код"]);
                        }
                        // An unknown cipher creates a new competence row for the plan and its
                        // educational programme, then links it. So every old-layout entry ends up
                        // linked to some competence row.
                        if (!bFind)
                        {
                            int nOopCmpt = 0;
                            if (plan.dataR != null)
                                nOopCmpt = plan.dataR.КодООП;

                            dsSOLBEFEN.ПланыКомпетенцииRow rowCmpt = AddNewCmpt(plan.ID, nOopCmpt, 0, arr[i], "");
                            UpdateInfoCmpt(row.Код, rowCmpt.Код);
                        }

                    }
                }
            }
            else
            {
                string[] arr = null;
                arr = ls.Split(new char[] { '&' }, StringSplitOptions.RemoveEmptyEntries);

                for (int i = 0; i < arr.Length; i++)
                {
                    try
                    {
                        // Each '&' entry is pasted into the filter as a number. An entry that
                        // breaks the filter expression throws, the exception is swallowed, and
                        // that entry is skipped. Unmatched numbers are ignored, and no competence
                        // is created here.
                        DataRow[] drowCmpt = plds.ПланыКомпетенции.Select("Номер=" + arr[i] + " AND КодПлана = " + plan.ID);
                        if (drowCmpt.Length > 0)
                        {
                            UpdateInfoCmpt(row.Код, (int)drowCmpt[0]["Код"]);
                        }
                    }
                    catch
                    { }
                }
            }

            // bCount becomes false as soon as any Сем or Курс child carries a control attribute,
            // because per-semester controls are then read below. Discipline-level semester strings
            // are used only when no such attribute exists.
            bCount = true;
            // Проверка наличия данных контроля
            foreach (XmlNode semNode in disc_node.ChildNodes)
            {
                if (semNode.Name == "Сем" || semNode.Name == "Курс")
                {
                    foreach (object attrib in semNode.Attributes)
                    {
                        switch (((XmlAttribute)attrib).Name)
                        {
                            case "Экз":
                            case "Зач":
                            case "КП":
                            case "КР":
                            case "ЗачО":
                            case "Оценка":
                            case "Контр":
                            case "РГР":
                            case "Эссе":
                            case "Реф":
                                bCount = false;
                                break;
                        }
                    }
                }
            }
            // A discipline whose re-credited hours equal its ГОС hours, as identical attribute
            // text, also skips the discipline-level control strings.
            if (disc_node.Attributes.GetNamedItem("ПерезачетЧасов") != null && disc_node.Attributes.GetNamedItem("ГОС") != null
                && disc_node.Attributes.GetNamedItem("ПерезачетЧасов").Value == disc_node.Attributes.GetNamedItem("ГОС").Value)
            {
                bCount = false;
            }

            if (bCount)
            {
                // Discipline-level control strings are parsed only when the plan does not record
                // actual controls (fact_ctrl).
                if (!plan.fact_ctrl)
                {
                    foreach (XmlAttribute node_attrib in disc_node.Attributes)
                    {
                        switch (node_attrib.Name)
                        {
                            case "СемЭкз":
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizExam, node_attrib.Value);
                                break;
                            case "СемЗач":
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizCredit, node_attrib.Value);
                                break;
                            // The same СемКП string is registered for five control kinds: course
                            // project, essay, report, control work and take-home work.
                            case "СемКП":
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizKPExam, node_attrib.Value);
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizEssay, node_attrib.Value);
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizRefer, node_attrib.Value);
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizControlHours, node_attrib.Value);
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizTakeHome, node_attrib.Value);
                                break;
                            case "СемКР":
                                GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizKRExam, node_attrib.Value);
                                break;
                        }
                    }
                }
            }

            // fm is reset for each semester and again for each session. It decides whether
            // attribute hours are read, which happens only when the node has no VZ child.
            bool fm;       // True, если найден блок VZ
            bMissingCtrl = false;
            fm = false;
            iNterm = 0; iCurs = 0; iSem = 0;
            // examDistHours and examIntHours are set before the loop and keep the last seen
            // work-kind-108 VZ block across semesters. The session branch uses them to decide
            // whether to keep that block's distance and interactive hours.
            examDistHours = 0; examIntHours = 0;
            foreach (XmlNode semNode in disc_node.ChildNodes)
            {
                if (semNode.Name == "Сем" || semNode.Name == "Курс")
                {
                    // The absolute term number is split using the plan's semesters per course. For
                    // example, with 2 per course, term 5 gives course (4/2)+1 = 3 and semester 5 −
                    // 2·2 = 1.
                    iNterm = (int)Global.GetValAttrib(semNode, "Ном");
                    iCurs = ((iNterm - 1) / plan.dataR.СеместровНаКурсе) + 1;
                    iSem = iNterm - (iCurs - 1) * plan.dataR.СеместровНаКурсе;

                    fm = false;
                    foreach (XmlNode node_sem in semNode.ChildNodes)
                    {
                        if (node_sem.Name == "VZ")
                        {
                            fm = true;
                            v3 = (int)Global.GetValAttrib(node_sem, "ID");
                            v4 = (int)Global.GetValAttrib(node_sem, "H");
                            i1 = (int)Global.GetValAttrib(node_sem, "PjH");
                            i2 = (int)Global.GetValAttrib(node_sem, "IntH");
                            i3 = (int)Global.GetValAttrib(node_sem, "Dist");

                            // A VZ block with no positive ID is skipped entirely. Otherwise the
                            // work kind is checked with CheckContainVZ before any hours are stored
                            // under it.
                            if (v3 > 0)
                            {
                                CheckContainVZ(plan.ID, v3);
                                if (v4 > 0)
                                {
                                    // Each positive hour attribute goes to its own hour kind under
                                    // the same work-kind code: H to classroom lessons, PjH to
                                    // training, IntH to interactive and Dist to distance.
                                    AddHours(plan, row.Код, iCurs, iSem, 0, v3, (int)ELTARIO_Types.wtType.mizclassroomLessons, v4);
                                    // For blocks of work-kind code 108 under a block whose
                                    // СтарыйКод is lType.Take, an exam control is also registered
                                    // for this absolute term. The ЧасЭкз attribute path does the
                                    // same.
                                    if (v3 == 108 && (int)pbrow["СтарыйКод"] == (int)ELTARIO_Types.lType.Take)
                                        GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizExam, (iNterm).ToString());
                                }
                                if (i1 > 0)
                                    AddHours(plan, row.Код, iCurs, iSem, 0, v3, (int)ELTARIO_Types.wtType.mizTrainingLessons, i1);
                                if (i2 > 0)
                                    AddHours(plan, row.Код, iCurs, iSem, 0, v3, (int)ELTARIO_Types.wtType.mizIntLessons, i2);
                                if (i3 > 0)
                                    AddHours(plan, row.Код, iCurs, iSem, 0, v3, (int)ELTARIO_Types.wtType.mizDistanse, i3);
                                if (v3 == 108)
                                {
                                    examDistHours = i3;
                                    examIntHours = i2;
                                }
                            }
                        }
                    }
                    
                    // Проверяем наличие атрибутов - чтение часов дисциплины, если нет блоков VZ
                    foreach (XmlAttribute node_semAttrib in semNode.Attributes)
                    {
                        // Attribute hours are read only when the semester had no VZ child. Each
                        // attribute name maps to a fixed work-kind code and an hour kind.
                        if (!fm)
                        {
                            switch (node_semAttrib.Name)
                            {
                                case "Лек":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 101, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "Сем":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 104, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "Лаб":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 102, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "Пр":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 103, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ГрУ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 109, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ГрЗ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 110, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "Такт":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 111, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "КШУ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 112, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "КСР":
                                    // With plux, КСР goes to code 115. Otherwise it goes to 106 or
                                    // 105, depending on plan.ksr.
                                    if (plux)
                                    {
                                        AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 115, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    }
                                    else
                                    {
                                        AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, plan.ksr ? 106 : 105, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    }
                                    break;
                                case "КонтрРаб":
                                    // КонтрРаб hours are recorded only under plux. Without plux
                                    // the same attribute is read as a control in the switch below.
                                    if (!plux)
                                        break;
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 113, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "КурсР":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 114, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "СРС":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 107, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ЧасЭкз":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 108, (int)ELTARIO_Types.wtType.mizclassroomLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    if ((int)pbrow["СтарыйКод"] == (int)ELTARIO_Types.lType.Take)
                                        GetControlsFact_FromString(plan, row.Код, (int)ELTARIO_Types.otContrl.mizExam, (iNterm).ToString());
                                    break;
                                case "ПроектЛекВНед":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 101, (int)ELTARIO_Types.wtType.mizTrainingLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ПроектЛабВНед":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 102, (int)ELTARIO_Types.wtType.mizTrainingLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ПроектПрВНед":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 103, (int)ELTARIO_Types.wtType.mizTrainingLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ПроектИЗВНед":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 105, (int)ELTARIO_Types.wtType.mizTrainingLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтЛек":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 101, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтЛаб":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 102, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтПр":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 103, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтИЗ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 105, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтСем":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 104, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтГрУ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 109, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтГрЗ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 110, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтТакт":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 111, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                                case "ИнтКШУ":
                                    AddHoursWithCheck(plan, row.Код, iCurs, iSem, 0, 112, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                    break;
                            }
                        }
                        // ЗЕТ and control attributes are read whether or not VZ blocks exist. ЗЕТ
                        // is stored as load (mizLoad), and ПроектЗЕТ as plan (mizPlan). Control
                        // values must be integer strings, or Convert.ToInt32 throws.
                        switch (node_semAttrib.Name)
                        {
                            case "ЗЕТ":
                                AddZET(row.Код, iCurs, iSem, (int)ELTARIO_Types.wtType.mizCredits, (int)ELTARIO_Types.loadType.mizLoad, Global.CFloat(node_semAttrib.InnerXml));
                                break;
                            case "ПроектЗЕТ":
                                AddZET(row.Код, iCurs, iSem, (int)ELTARIO_Types.wtType.mizCredits, (int)ELTARIO_Types.loadType.mizPlan, Global.CFloat(node_semAttrib.InnerXml));
                                break;
                            case "Экз":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizExam, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "Зач":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizCredit, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "ЗачО":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizCreditWMark, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "КП":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizKPExam, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "КР":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizKRExam, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "Реф":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizRefer, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "Эссе":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizEssay, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "Контр":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizControlHours, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "КонтрРаб":
                                // КонтрРаб counts as a control only when the same node has no
                                // Контр attribute and plux is off. This keeps a node that carries
                                // both from recording mizControlHours twice.
                                if (semNode.Attributes.GetNamedItem("Контр") != null || plux)
                                    break;
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizControlHours, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "РГР":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizTakeHome, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                            case "Оценка":
                                AddContrl(row.Код, iCurs, iSem, 0, (int)ELTARIO_Types.otContrl.mizMark, Convert.ToInt32(node_semAttrib.InnerXml));
                                break;
                        }
                    }

                    //Заочная форма - чтение часов и контроля по сессиям
                    if (plan.dataR.КодФормыОбучения == (int)ELTARIO_Types.PlanForm.plan_Distance)
                    {
                        int nIndexSes = 0;                            
                        int mSessions = (int)Global.GetValueIsDBNull(plan.dataR.ЧислоСессий);
                        // With fewer than 3 sessions, session numbers are shifted down by the
                        // shortfall. For example, 2 sessions give a shift of 1, so session 2 is
                        // stored as 1. The shift is applied to every semester, not only the first
                        // course.
                        if(mSessions < 3)
                        {
                            //Проверить нужно только первый курс
                            nIndexSes = 3 - mSessions;
                        }                                
                        // This collects the session's classroom-kind hours for work-kind codes
                        // between 100 and 1000 exclusive. A positive total is stored under code
                        // 1000.
                        float cur_sem_spec_hours = 0;  //общее количество часов с учетом специальностей - по семестру
                        foreach (XmlNode sesNode in semNode.ChildNodes)
                        {
                            if (sesNode.Name == "Сессия")
                            {
                                cur_sem_spec_hours = 0;
                                iNterm = (int)Global.GetValAttrib(sesNode, "Ном");
                                // Only iNterm is reassigned here. iCurs and iSem keep the
                                // enclosing semester's values, which the ЗЕТ calculation after
                                // this branch depends on.
                                iNterm -= nIndexSes;  //Учтем первый курс, если план начался со сборов
                                fm = false;
                                foreach (XmlNode node_sem in sesNode.ChildNodes)
                                {
                                    if (node_sem.Name == "VZ")
                                    {
                                        fm = true;
                                        v3 = (int)Global.GetValAttrib(node_sem, "ID");
                                        v4 = (int)Global.GetValAttrib(node_sem, "H");
                                        f1 = Global.GetValAttrib(node_sem, "PjH");
                                        i2 = (int)Global.GetValAttrib(node_sem, "IntH");
                                        i3 = (int)Global.GetValAttrib(node_sem, "Dist");
                                        // For code 108, session interactive and distance hours are
                                        // dropped whenever the corresponding semester-level 108
                                        // value recorded earlier is 0.
                                        if (v3 == 108)
                                        {
                                            //не считали с/у и с/р, тогда и не считаем ее
                                            if(examDistHours == 0)
                                            {
                                                i3 = 0;
                                            }
                                            if (examIntHours == 0)
                                            {
                                                i2 = 0;
                                            }
                                        }
                                        if (v3 > 0)
                                        {
                                            CheckContainVZ(plan.ID, v3);
                                            if (v4 > 0)
                                            {
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, v3, (int)ELTARIO_Types.wtType.mizclassroomLessons, v4);
                                            }
                                            if (f1 > 0)
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, v3, (int)ELTARIO_Types.wtType.mizTrainingLessons, f1);
                                            if (i2 > 0)
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, v3, (int)ELTARIO_Types.wtType.mizIntLessons, i2);
                                            if (i3 > 0)
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, v3, (int)ELTARIO_Types.wtType.mizDistanse, i3);
                                            if (v3 > 100 && v3 < 1000)           //Не брать часы ГОСов в расчет 					
                                            {
                                                cur_sem_spec_hours += v4;
                                            }
                                        }
                                    }
                                }

                                float f2;
                                // The attribute fallback runs only for sessions without VZ blocks.
                                // Interactive attributes are stored but not added to the session
                                // total.
                                if (!fm)
                                {
                                    f2 = 0;
                                    foreach (XmlAttribute node_semAttrib in sesNode.Attributes)
                                    {
                                        switch (node_semAttrib.Name)
                                        {
                                            case "Лек":
                                                CheckContainVZ(plan.ID, 101);
                                                f2 = Global.CFloat(node_semAttrib.InnerXml);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 101, (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                                cur_sem_spec_hours += f2;
                                                break;
                                            case "Лаб":
                                                CheckContainVZ(plan.ID, 102);
                                                f2 = Global.CFloat(node_semAttrib.InnerXml);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 102, (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                                cur_sem_spec_hours += f2;
                                                break;
                                            case "Пр":
                                                CheckContainVZ(plan.ID, 103);
                                                f2 = Global.CFloat(node_semAttrib.InnerXml);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 103, (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                                cur_sem_spec_hours += f2;
                                                break;
                                            case "КСР":
                                                CheckContainVZ(plan.ID, plan.ksr ? 106 : 105);
                                                f2 = Global.CFloat(node_semAttrib.InnerXml);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, plan.ksr ? 106 : 105, 
                                                        (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                                cur_sem_spec_hours += f2;
                                                break;
                                            case "СРС":
                                                CheckContainVZ(plan.ID, 107);
                                                f2 = Global.CFloat(node_semAttrib.InnerXml);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 107, (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                                cur_sem_spec_hours += f2;
                                                break;
                                            case "ЧасЭкз":
                                                CheckContainVZ(plan.ID, 108);
                                                f2 = Global.CFloat(node_semAttrib.InnerXml);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 108, (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                                cur_sem_spec_hours += f2;
                                                break;
                                            case "ИнтЛек":
                                                CheckContainVZ(plan.ID, 101);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 101, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                                break;
                                            case "ИнтЛаб":
                                                CheckContainVZ(plan.ID, 102);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 102, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                                break;
                                            case "ИнтПр":
                                                CheckContainVZ(plan.ID, 103);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 103, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                                break;
                                            case "ИнтКСР":
                                                CheckContainVZ(plan.ID, 105);
                                                AddHours(plan, row.Код, iCurs, 0, iNterm, 105, (int)ELTARIO_Types.wtType.mizIntLessons, Global.CFloat(node_semAttrib.InnerXml));
                                                break;
                                        }
                                    }
                                }

                                // i1, i2 and i3 now count exams, credits and graded credits in
                                // this session. They feed the exam-hours estimate below.
                                i1 = 0;
                                i2 = 0;
                                i3 = 0;
                                foreach (XmlAttribute node_semAttrib in sesNode.Attributes)
                                {
                                    switch (node_semAttrib.Name)
                                    {
                                        case "Экз":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizExam, Convert.ToInt32(node_semAttrib.InnerXml));
                                            i1 += Convert.ToInt32(node_semAttrib.InnerText);
                                            break;
                                        case "Зач":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizCredit, Convert.ToInt32(node_semAttrib.InnerXml));
                                            i2 += Convert.ToInt32(node_semAttrib.InnerText);
                                            break;
                                        case "ЗачО":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizCreditWMark, Convert.ToInt32(node_semAttrib.InnerXml));
                                            i3 += Convert.ToInt32(node_semAttrib.InnerText);
                                            break;
                                        case "КП":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizKPExam, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                        case "КР":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizKRExam, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                        case "Реф":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizRefer, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                        case "Эссе":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizEssay, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                        case "Контр":
                                        case "КонтрРаб":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizControlHours, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                        case "РГР":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizTakeHome, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                        case "Оценка":
                                            AddContrl(row.Код, iCurs, 0, iNterm, (int)ELTARIO_Types.otContrl.mizMark, Convert.ToInt32(node_semAttrib.InnerXml));
                                            break;
                                    }
                                }
                                // Without VZ blocks, hours for code 108 are estimated from control
                                // counts times per-kind norms. The defaults are 9, 4 and 4 when
                                // the norms are null. For example, 1 exam and 2 credits give 9 +
                                // 2·4 = 17. This runs even when the total is 0.
                                if (!fm)
                                {
                                    //id 108 - сумма часов по экзаменам, зачетам и зачетам с оценкой
                                    f2 = i1 * (plan.dataRParam.IsNormHoursExNull() ? 9f : plan.dataRParam.NormHoursEx) +
                                        i2 * (plan.dataRParam.IsNormHoursZNull() ? 4f : plan.dataRParam.NormHoursZ) +
                                        i3 * (plan.dataRParam.IsNormHoursZoNull() ? 4f : plan.dataRParam.NormHoursZo);
                                    AddHours(plan, row.Код, iCurs, 0, iNterm, 108, (int)ELTARIO_Types.wtType.mizclassroomLessons, f2);
                                            cur_sem_spec_hours += f2;
                                }

                                if (cur_sem_spec_hours > 0)
                                {
                                    AddHours(plan, row.Код, iCurs, 0, iNterm,
                                        1000,
                                        (int)ELTARIO_Types.wtType.mizclassroomLessons, cur_sem_spec_hours);
                                }
                            }
                        }
                    }
                    

                    // A semester without its own ЗЕТ attribute gets credits computed from its
                    // load. Physical education is skipped, and so is any row whose
                    // hours-per-credit is 0.
                    if (semNode.Attributes.GetNamedItem("ЗЕТ") == null && !row.ПризнакФизкультуры)
                    {
                        float fval = 0;
                        if (row.ЧасовВЗЕТ > 0)
                        {
                            // The sum covers load hours for codes 101 to 999 in this course and
                            // semester outside sessions, divided by hours-per-credit and rounded
                            // to 2 places. For example, 108 hours at 36 per credit give 3.00. With
                            // no matching rows, 0 is stored.
                            object obj = plds.ПланыНовыеЧасы.
                                 Compute("Sum(Количество)", "КодОбъекта=" + row.Код + " and КодВидаРаботы > 100 and КодВидаРаботы < 1000 and КодТипаЧасов=" + +(int)ELTARIO_Types.loadType.mizLoad +
                                 " and " + String.IsNullOrEmpty("Количество").ToString() + "=false and Курс=" + iCurs + " and Семестр=" + iSem + " and ((Сессия is null) or (Сессия = 0))");
                            //Считаем суммарную нагрузку в часах за семестр
                            if (!Convert.IsDBNull(obj))
                                fval = Convert.ToSingle(Math.Round(Convert.ToSingle(obj) / row.ЧасовВЗЕТ, 2));
                            //добавляем ЗЕТ в таблицу тоже
                            AddZET(row.Код, iCurs, iSem, (int)ELTARIO_Types.wtType.mizCredits, (int)ELTARIO_Types.loadType.mizLoad, fval);
                        }
                    }

                    // For physical education, bMissingCtrl starts true and becomes false only in
                    // the new layout, when plan.nodeAPP has a course node and child node whose Ном
                    // values match this semester. It is reassigned for each semester, so only the
                    // last semester's result reaches the check after the loop.
                    if (row.ПризнакФизкультуры)
                    {
                        bMissingCtrl = true;
                        if (plan.nodeAPP != null)
                        {
                            foreach (XmlNode curNode in plan.nodeAPP.ChildNodes)
                            {
                                foreach (XmlNode secNode in curNode.ChildNodes)
                                {
                                    int cur = (int)Global.GetValAttrib(curNode, "Ном");
                                    int sec = (int)Global.GetValAttrib(secNode, "Ном");
                                    if (cur == iCurs && sec == iSem && !oldv)
                                    {
                                        bMissingCtrl = false;
                                        break;
                                    }
                                }
                                if (!bMissingCtrl)
                                    break;
                            }
                        }
                    }

                }
            }
            // Распределение ЗЕТ физкультуры по курсам
            if (row.ПризнакФизкультуры && bMissingCtrl)
            {
                foreach (XmlNode credNode in disc_node.ChildNodes)
                {
                    if (credNode.Name == "КредитовПоКурсам")
                    {
                        foreach (XmlNode curNode in credNode.ChildNodes)
                        {
                            int curNum = (int)Global.GetValAttrib(curNode, "Ном");
                            if (curNum > 0 && curNum <= plan.dataR.ЧислоКурсов)
                            {
                                float curVal = Global.GetValAttrib(curNode, "ЗЕТ");
                                for (int curSem = plan.dataR.СеместровНаКурсе; curSem >= 1; curSem--)
                                {
                                    if (plds.ПланыНовыеЧасы.Select("КодОбъекта=" + row.Код + " and КодТипаЧасов=" + (int)ELTARIO_Types.loadType.mizLoad +
                                        " and Курс=" + curNum + " and Семестр=" + curSem +
                                        " and " + String.IsNullOrEmpty("Количество").ToString() + "=false and ((Сессия is null) or (Сессия = 0))").Length > 0)
                                    {
                                        AddZET(row.Код, curNum, curSem, (int)ELTARIO_Types.wtType.mizCredits, (int)ELTARIO_Types.loadType.mizLoad, curVal);
                                        break;
                                    }
                                }
                            }
                        }
                    }
                }
            }

            //Проверяем сокращения
            iCountX = 0;
            // Each Изучено attribute maps to a control kind, and names that do not match reset
            // iCountX to 0. Both spellings of the essay attribute map to the same kind.
            foreach (XmlAttribute node_attrib in disc_node.Attributes)
            {
                switch (node_attrib.Name)
                {
                    case "ИзученоЭкз":
                        iCountX = (int)ELTARIO_Types.otContrl.mizExam;
                        break;
                    case "ИзученоЗач":
                        iCountX = (int)ELTARIO_Types.otContrl.mizCredit;
                        break;
                    case "ИзученоЗачО":
                        iCountX = (int)ELTARIO_Types.otContrl.mizCreditWMark;
                        break;
                    case "ИзученоКП":
                        iCountX = (int)ELTARIO_Types.otContrl.mizKPExam;
                        break;
                    case "ИзученоКР":
                        iCountX = (int)ELTARIO_Types.otContrl.mizKRExam;
                        break;
                    case "ИзученоОц":
                        iCountX = (int)ELTARIO_Types.otContrl.mizMark;
                        break;
                    case "ИзученоЭссе":
                    case "ИзученоЕссе":
                        iCountX = (int)ELTARIO_Types.otContrl.mizEssay;
                        break;
                    case "ИзученоРеф":
                        iCountX = (int)ELTARIO_Types.otContrl.mizRefer;
                        break;
                    case "ИзученоКонтрРаб":
                        iCountX = (int)ELTARIO_Types.otContrl.mizControlHours;
                        break;
                    case "ИзученоРГР":
                        iCountX = (int)ELTARIO_Types.otContrl.mizTakeHome;
                        break;
                    default:
                        iCountX = 0;
                        break;
                }
                if (iCountX > 0)
                {
                    plan.dataR.Сокращённое = true;
                    // A matched attribute marks the plan as shortened and registers one control of
                    // that kind with course, semester and session 0, passing the extra true flag.
                    AddContrl(row.Код, 0, 0, 0, iCountX, 1, true);
                    //Если план не указал факт контроля - ищем по семестровому
                    if (!plan.fact_ctrl)
                    {
                        // When the plan has no actual-control data, the attribute value is read as
                        // a string of term symbols. Each course and semester pair builds its
                        // symbol with Global.GetStrImestrNum from the absolute term number.
                        for (i1 = 1; i1 <= plan.dataR.ЧислоКурсов; i1++)
                        {
                            for (i2 = 1; i2 <= plan.dataR.СеместровНаКурсе; i2++)
                            {
                                string str = node_attrib.InnerXml.ToUpper();
                                sVal = Global.GetStrImestrNum((i1 - 1) * plan.dataR.СеместровНаКурсе + i2);
                                // Course projects go through the per-character path only in the
                                // distance form. Every other kind always does.
                                if ((iCountX == (int)ELTARIO_Types.otContrl.mizKPExam && plan.dataR.КодФормыОбучения == (int)ELTARIO_Types.PlanForm.plan_Distance)
                                    || iCountX != (int)ELTARIO_Types.otContrl.mizKPExam)
                                {
                                    for (i3 = 0; i3 < str.Length; i3++)
                                    {
                                        if (str.Substring(i3, 1) == sVal)
                                        {
                                            DataRow[] dre = plds.ПланыНовыеЧасы.Select("КодОбъекта=" + row.Код + " and КодВидаРаботы=" + iCountX + " and Курс=" + i1 + " and Семестр=" + i2 +
                                                " and " + String.IsNullOrEmpty("Количество").ToString() + "=false and ((Сессия is null) or (Сессия = 0))");
                                            // The control row is reduced only when exactly one row
                                            // matches. A count above 1 is decremented, and a count
                                            // of 1 deletes the row, so later lookups in this pass
                                            // no longer see it.
                                            if (dre.Length == 1)
                                            {
                                                if ((int)dre[0]["Количество"] > 1)
                                                    dre[0]["Количество"] = (int)dre[0]["Количество"] - 1;
                                                else
                                                    dre[0].Delete();
                                            }
                                        }
                                    }
                                }
                                else if (iCountX == (int)ELTARIO_Types.otContrl.mizKPExam)
                                {
                                    // For course projects outside the distance form, the string is
                                    // scanned from its first character. The loop stops early under
                                    // the letter test, and each character equal to the term symbol
                                    // gets the same decrement-or-delete step.
                                    for (i3 = 1; i3 <= str.Length; i3++)
                                    {
                                        if (i3 < str.Length && (
                                            (str.Substring(i3) == "К") || (str.Substring(i3) == "Э") 
                                                || (str.Substring(i3) == "Р") || (str.Substring(i3) == "Г")))
                                            break;
                                        else
                                        {
                                            if (str.Substring(i3 - 1, 1) == sVal)
                                            {
                                                DataRow[] dre = plds.ПланыНовыеЧасы.Select("КодОбъекта=" + row.Код + " and КодВидаРаботы=" + iCountX + " and Курс=" + i1 + " and Семестр=" + i2 +
                                                    " and " + String.IsNullOrEmpty("Количество").ToString() + "=false and ((Сессия is null) or (Сессия = 0))");
                                                if (dre.Length == 1)
                                                {
                                                    if ((int)dre[0]["Количество"] > 1)
                                                        dre[0]["Количество"] = (int)dre[0]["Количество"] - 1;
                                                    else
                                                        dre[0].Delete();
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
            //Распределение курсовиков и работ по кафедрам
            foreach (XmlNode cRabotaNode in disc_node.ChildNodes)
            {
                // Course projects and course works are distributed across departments. Each
                // Семестр child is read from its "Курс" attribute in the distance form and from
                // "Сем" otherwise, and that term is split into course and semester.
                if (cRabotaNode.Name == "КурсовойПроект" || cRabotaNode.Name == "КурсоваяРабота")
                {
                    int curWorkType = cRabotaNode.Name == "КурсовойПроект" ? (int)ELTARIO_Types.otContrl.mizKPExam
                        : (int)ELTARIO_Types.otContrl.mizKRExam;
                    foreach (XmlNode cSemNode in cRabotaNode.ChildNodes)
                    {
                        if (cSemNode.Name == "Семестр")
                        {
                            iNterm = (int)Global.GetValAttrib(cSemNode, plan.dataR.КодФормыОбучения == (int)ELTARIO_Types.PlanForm.plan_Distance ? "Курс" : "Сем");
                            iCurs = ((iNterm - 1) / plan.dataR.СеместровНаКурсе) + 1;
                            iSem = iNterm - (iCurs - 1) * plan.dataR.СеместровНаКурсе;
                            DataRow[] cRabRow = plds.ПланыНовыеЧасы.
                                Select("КодОбъекта=" + row.Код + " and КодВидаРаботы=" + curWorkType + " and Курс=" + iCurs + " and Семестр=" + iSem + 
                                    " and " + String.IsNullOrEmpty("Количество").ToString() + "=false and ((Сессия is null) or (Сессия = 0))");
                            if (cRabRow.Length > 0)
                            {
                                // Ном selects which matching control row receives the
                                // distribution, counted from 1, and 0 is treated as 1. A number
                                // beyond the matched rows adds nothing.
                                int cRabNum = (int)Global.GetValAttrib(cSemNode, "Ном");
                                if (cRabNum == 0)
                                    cRabNum = 1;
                                foreach (XmlNode cRaspNode in cSemNode.ChildNodes)
                                {
                                    if (cRaspNode.Name == "РаспределениеСтудентовПоКафедрам")
                                    {
                                        int cafNum = (int)Global.GetValAttrib(cRaspNode, "Кафедра");
                                        int stdNum = (int)Global.GetValAttrib(cRaspNode, "Студентов");
                                        // Each РаспределениеСтудентовПоКафедрам child adds one
                                        // distribution of students to a department under the
                                        // chosen control row's Код.
                                        if (cRabNum <= cRabRow.Length && cRabRow[cRabNum - 1] != null)
                                            AddDistr((int)cRabRow[cRabNum - 1]["Код"], cafNum, stdNum, 0,
                                                0, 0, 0, 0, 0, false, 0, "");
                                    }
                                }
                            }
                        }
                    }
                }
            }
            // For an old-layout discipline other than physical education that ended with zero
            // credit load, the load is taken as the sum of its code-50 load rows outside sessions.
            // It stays 0 when there are none.
            if (!row.ПризнакФизкультуры & oldv && row.ТрудоемкостьКредитов == 0)
            {
                object tmp3 = plds.ПланыНовыеЧасы.
                             Compute("Sum(Количество)", "КодОбъекта=" + row.Код + " and КодВидаРаботы=50 and КодТипаЧасов=" + +(int)ELTARIO_Types.loadType.mizLoad +
                             " and " + String.IsNullOrEmpty("Количество").ToString() + "=false and ((Сессия is null) or (Сессия = 0))");
                if (!Convert.IsDBNull(tmp3))
                    row.ТрудоемкостьКредитов = Convert.ToSingle(tmp3);
            }
            // calcItog runs last, after every hour, credit and control row for this discipline has
            // been written.
            calcItog(row);
        }
    }
}
