/*
 * Builds one new plan in the plds dataset from an XML curriculum document, loaded from file_name
 * unless a parsed XmlDocument is passed in. ReadXML_SPO creates the plan and parameter rows and
 * sets defaults by file extension. It then passes the same document and clsPlans object to readers
 * for the Document attributes, Title page, GYP schedule, competences, complex controls and Plan
 * units. Afterwards it adjusts state-exam rows, schedule cells, hidden work types and view
 * parameters. The readers share state through plds and plan.dataR/dataRParam, so their order
 * matters: ReadInfoSPO stores НомерВерсииПриложения, which later selects how IGA and kv_exams
 * nodes are handled.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Xml;
using FastReport;
using System.Windows.Forms;
using System.IO;
using Microsoft.VisualBasic;
using SOLBEFEN.Plan;

namespace SOLBEFEN
{
public partial class clsWorkSpace : IDisposable
{
        /// <summary>
        /// Returns importPlanSPO's result through a double negation. flOk holds its negation and
        /// !flOk is returned, so the result is true exactly when the Title node was found. A
        /// constraint failure at the end is only shown to the user and does not change the result.
        /// file_name is still used for the stored name and write time when xdoc is passed in.
        /// </summary>
        private bool ReadXML_SPO(string file_name, XmlDocument xdoc = null)
        {
            bool flOk = false;
            if (xdoc == null)
            {
                xdoc = new XmlDocument();
                // With a null XmlResolver the loader does not fetch external resources, such as
                // DTDs or entities, that the file refers to.
                xdoc.XmlResolver = null;
                xdoc.Load(file_name);
            }
            // Constraints stay off while rows are added, so rows can exist before their related
            // rows and required values are filled in. They are switched back on near the end,
            // where violations are reported.
            plds.EnforceConstraints = false;
            // The plan row is added to Планы at once, so that its Код can be copied into the
            // parameter row below.
            clsPlans plan = new clsPlans(this, true);
            plan.dataR = plds.Планы.NewПланыRow();
            plds.Планы.AddПланыRow(plan.dataR);
            // The parameter row is tied to the plan through КодПлана, and these flags are set the
            // same way for every import.
            plan.dataRParam = plds.ПараметрыПлана.NewПараметрыПланаRow();
            plan.dataRParam.КодПлана = plan.dataR.Код;
            plan.dataRParam.IsWithoutZE = true;
            plan.dataRParam.TypeViewIndex = 2;
            plan.dataRParam.FlagCmptParentByChilds = true;
            plan.dataRParam.ElectDiscInBasePart = true;
            plds.ПараметрыПлана.AddПараметрыПланаRow(plan.dataRParam);

            // Extensions are compared after ToUpper, so ".osf" and ".OSF" both match, and any
            // other extension keeps the column defaults. ТипГОСа set here is overwritten by
            // ReadInfoSPO whenever a Document node exists. КодФормыОбучения is overwritten by
            // importPlanSPO whenever a Title node exists; a .ZSF file without ed_form therefore
            // ends up with form 1.
            if (Path.GetExtension(file_name).ToUpper() == ".OSF")
            {
                plan.dataR.КодФормыОбучения = 1;
                plan.dataR.КодУровняОбразования = 4;
                plan.dataR.ТипГОСа = 3f;
                plan.dataR.ЧислоКурсов = 11;
                plan.dataR.СеместровНаКурсе = 2;
            }
            else if (Path.GetExtension(file_name).ToUpper() == ".ZSF")
            {
                // Starts with one semester per course; importPlanSPO raises this to 2 when the
                // Title has z_sem equal to 1.
                plan.dataR.КодФормыОбучения = 2;
                plan.dataR.КодУровняОбразования = 4;
                plan.dataR.ТипГОСа = 3f;
                plan.dataR.ЧислоКурсов = 11;
                plan.dataR.СеместровНаКурсе = 1;
            }
            else if (Path.GetExtension(file_name).ToUpper() == ".ONF")
            {
                plan.dataR.КодФормыОбучения = 1;
                plan.dataR.КодУровняОбразования = 6;
                // Cleared here, but any ed_so attribute on the Title sets Сокращённое back to
                // true, whatever its value.
                plan.dataR.Сокращённое = false;
                plan.dataR.ТипГОСа = 3f;
                plan.dataR.ЧислоКурсов = 5;
                plan.dataR.СеместровНаКурсе = 2;
            }


            // Only the file name without its directory is stored.
            plan.dataR.ИмяФайла = Path.GetFileName(file_name);
            plan.dataR.ДатаИзмФайла = File.GetLastWriteTime(file_name);


            // Must run before importUnitsSPO and ReadXML_BlockSPO, because the
            // НомерВерсииПриложения it stores is compared with 30511 there.
            ReadInfoSPO(xdoc, plan);

            // flOk holds the negated result of importPlanSPO, which is false only when the Title
            // node is missing.
            flOk = !importPlanSPO(xdoc, plan);
            // Runs before the units are imported: importUnitsSPO and ReadXML_BlockSPO look up rows
            // in ПланыЦиклы by СтарыйКод and skip a node when none match.
            FillTableBlocksSPO(plan.dataR, false);

            // importGraphSPO returns null when GYP is missing, when a course lacks a semester
            // node, or when LoadGraph fails, so GraphFact can end up null.
            clsPlGraphs gr = importGraphSPO(xdoc, plan);
            plan.GraphFact = gr;


            // Competences are read from the item children of this node, with the attribute names
            // code, index and name passed in; CorrectionCmpt(false) then runs on the result.
            XmlNode cmpt_node = xdoc.SelectSingleNode("//Document/Competences");
            importCompetence(xdoc, plan, cmpt_node, "item", "code", "index", "name");
            CorrectionCmpt(false);

            Read_ComplexControls(xdoc, plan);
            importUnitsSPO(xdoc, plan);
            // vNum is a running counter for state-exam rows without Номер. vcodepr collects the
            // Код of rows whose ВидПрактики is 16 as a comma list, for use in an IN filter.
            int vNum = 0;
            string vcodepr = "";
            // StateExams rows, sorted by their current ДисциплинаКод, get the code "ГИА.0"
            // followed by Номер, or by the counter when Номер is null. Example: a row with Номер 3
            // followed by a row without one gives "ГИА.03" and "ГИА.01", because the counter only
            // advances on null rows.
            foreach (dsSOLBEFEN.ПланыСтрокиRow r in plds.ПланыСтроки.Select("ТипОбъекта = " + ((int)enTypeObject.StateExams).ToString(), "ДисциплинаКод ASC"))
            {
                r.ДисциплинаКод = "ГИА.0" + (r.IsНомерNull() ? ++vNum : r.Номер).ToString();
                if (!r.IsВидПрактикиNull() && r.ВидПрактики == 16)
                    vcodepr += (vcodepr == "" ? "" : ", ") + r.Код.ToString();
            }
            // Only runs when some state-exam row had ВидПрактики 16. Every course from 1 to CountC
            // and semester from 1 to CountI() is visited.
            if (vcodepr != "")
            {
                vNum = 0;
                for (short vCr = 1; vCr <= CountC; vCr++)
                    for (int vSemN = 1; vSemN <= CountI(); vSemN++)
                    {
                        // The cast to int applies before the division, so the result is truncated.
                        // Practice hours of the collected rows in session 0 total 20 → 3, and
                        // anything under 6 hours gives 0, which skips the semester.
                        vNum = (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("SUM(Количество)", "КодОбъекта In (" + vcodepr + ") AND КодВидаРаботы = " + ((int)enWorkType.Practice).ToString() +
                            " AND ISNULL(Курс, 0) = " + vCr.ToString() + " AND ISNULL(Семестр, 0) = " + vSemN.ToString() + " AND ISNULL(Сессия, 0) = 0")) / 6;
                        if (vNum > 0)
                        {
                            double vBudget = vNum;
                            // Cells of this course and semester marked PracticeNotUse are recoded
                            // to StateExams in week order. Each cell takes 6 / parts-per-week from
                            // the budget. With 6 parts each cell costs 1, so vNum 3 recodes 3
                            // cells; with 12 parts each costs 0.5, so 6 cells are recoded. The
                            // loop ends when the budget reaches 0 or the cells run out.
                            foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow cell in plds.ПланыГрафикиЯчейки.Select("КодГрафика = " +
                                PRow.КодГрафика.ToString() + " AND Курс = " + vCr.ToString() + " AND Семестр = " + vSemN.ToString() + " AND КодВидаДеятельности = " + ((int)enDeyatType.PracticeNotUse).ToString(),
                                "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC"))
                            {
                                cell.КодВидаДеятельности = (int)enDeyatType.StateExams;
                                vBudget -= 6.0 / cell.КоличествоЧастейВНеделе;
                                if (vBudget <= 0)
                                    break;
                            }
                        }
                    }
            }
            // Each selected work type except 107 and 140 gets a hide row with Itog true. Code 108
            // is included only when ТипГОСа is exactly 3.5, and then also gets a second row with
            // Itog false. Example: at 3.5, code 108 yields two rows; at 4 it yields none.
            foreach (dsSOLBEFEN.ВыбранныеВидыРаботRow r in plds.ВыбранныеВидыРабот)
                if (r.КодВидаРабот != 107 && r.КодВидаРабот != 140)
                    if (r.КодВидаРабот != 108 || PRow.ТипГОСа == 3.5)
                    {
                        dsSOLBEFEN.СкрытьВидыРаботRow rr = plds.СкрытьВидыРабот.NewСкрытьВидыРаботRow();
                        rr.КодПлана = PRow.Код;
                        rr.КодВидаРабот = r.КодВидаРабот;
                        rr.Itog = true;
                        plds.СкрытьВидыРабот.AddСкрытьВидыРаботRow(rr);
                        if (r.КодВидаРабот == 108 && PRow.ТипГОСа == 3.5)
                        {
                            rr = plds.СкрытьВидыРабот.NewСкрытьВидыРаботRow();
                            rr.КодПлана = PRow.Код;
                            rr.КодВидаРабот = r.КодВидаРабот;
                            rr.Itog = false;
                            plds.СкрытьВидыРабот.AddСкрытьВидыРаботRow(rr);
                        }

                    }
            // Reference rows 139, 140 and 141 are created through Global.SetDefaultWork only when
            // FindByКод does not already find them.
            if (plds.СправочникВидыРабот.FindByКод(139) == null)
                Global.SetDefaultWork(plds, 139);
            if (plds.СправочникВидыРабот.FindByКод(140) == null)
                Global.SetDefaultWork(plds, 140);
            if (plds.СправочникВидыРабот.FindByКод(141) == null)
                Global.SetDefaultWork(plds, 141);
            // Work types of КодТипРабот 7, other than codes 1, 2 and 3, get a hide row with Itog
            // false. This happens only when they have no ПланыНовыеЧасы row with Количество above
            // 0 and no СкрытьВидыРабот row yet, so codes hidden by the loop above are not added
            // twice.
            foreach (dsSOLBEFEN.СправочникВидыРаботRow r in plds.СправочникВидыРабот.Select("КодТипРабот = " + 7.ToString()))
                if (r.Код != 1 && r.Код != 2 && r.Код != 3)
                    if (plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + r.Код.ToString() + " AND Количество > 0").Length == 0)
                        if (plds.СкрытьВидыРабот.Select("КодВидаРабот = " + r.Код.ToString()).Length == 0)
                        {
                            dsSOLBEFEN.СкрытьВидыРаботRow rr = plds.СкрытьВидыРабот.NewСкрытьВидыРаботRow();
                            rr.КодПлана = PRow.Код;
                            rr.КодВидаРабот = r.Код;
                            rr.Itog = false;
                            plds.СкрытьВидыРабот.AddСкрытьВидыРаботRow(rr);
                        }

            // ReadExplainSPO and importGIASPO run after the hide passes, so rows they add are not
            // considered by those passes.
            ReadExplainSPO(xdoc, plan);

            //ГИА
            importGIASPO(xdoc, plan);


            // Records the current application version and time as the creation stamp.
            AppInfo.CrAppVer = AppInfo.AppVer;
            AppInfo.CrWrite = DateTime.Now;

            // View parameters follow ТипГОСа. At 3.5, the four auditorium flags are true,
            // ShowItogoKontact is false and the hours per credit are 54. At 4, the flags are
            // false, ShowItogoKontact is true and the value is 36. EqZET36 is 36 in every case.
            if (PParamRow != null)
            {
                PParamRow.FlagVisibleAudN = PRow.ТипГОСа < 3.75f;
                PParamRow.FlagHideKontRInSvod = PRow.ТипГОСа < 3.75f;
                PParamRow.FlagHideKontRSumInSvod = PRow.ТипГОСа < 3.75f;
                PParamRow.ShowItogoAud = PRow.ТипГОСа < 3.75f;
                PParamRow.ShowItogoKontact = PRow.ТипГОСа > 3.5f;
                PParamRow.EqZET36 = 36;
                int vEqZET = (PRow.ТипГОСа < 4f ? 54 : 36);
                PParamRow.HinW54 = vEqZET;
                PParamRow.HinWEx54 = vEqZET;
                // Form 2 gets overall bounds of 0 to 160 for HinWAudit and AudOld. Other forms get
                // per-week bounds of 0 to 36 instead, and each branch leaves the other pair of
                // fields unchanged.
                if (plan.dataR.КодФормыОбучения == 2)
                {
                    PParamRow.HinWAuditMin = 0;
                    PParamRow.HinWAuditMax = 160;
                    PParamRow.AudOldMin = 0;
                    PParamRow.AudOldMax = 160;
                }
                else
                {
                    PParamRow.HinWAuditSrMin = 0;
                    PParamRow.HinWAuditSrMax = 36;
                    PParamRow.AudOldInWeekMin = 0;
                    PParamRow.AudOldInWeekMax = 36;
                }
            }

            // Re-enabling constraints throws when rows break them. The exception is caught, and
            // the text from Global.CheckConstrainsText is shown only when it is not empty.
            try
            {
                 plds.EnforceConstraints = true;
            }
            catch (Exception)
            {
                string vEroor = Global.CheckConstrainsText(plds);
                if (vEroor != "")
                    MessageBox.Show(vEroor);
            }

            // True when the Title node existed, whatever happened with the constraints.
            return !flOk;
        }

        //обработка информационной страницы
        private void ReadInfoSPO(XmlDocument xdoc, clsPlans plan)
        {
            // The OST value is always stored when the Document node exists. Only when that value
            // is 0 are FGOSPlus ("True" → 3.5) and FGOS4 ("True" → 4) checked, in that order, so
            // FGOS4 wins when both are set. The comparison is case-sensitive.
            XmlNode node = xdoc.SelectSingleNode("//Document");
            if (node != null)
            {
                float val = Global.GetValAttrib(node, "OST");
                plan.dataR.ТипГОСа = val;
                if (plan.dataR.ТипГОСа == 0f)
                {
                    if (Global.GetStrAttrib(node, "FGOSPlus") == "True")
                        plan.dataR.ТипГОСа = 3.5f;
                    if (Global.GetStrAttrib(node, "FGOS4") == "True")
                        plan.dataR.ТипГОСа = 4f;
                }
            }
            // Convert throws on malformed version_number or version_date text, which ends the
            // whole import. YPrWithTO becomes true for any positive integer. ИмяПриложения is set
            // even when neither node exists.
            node = xdoc.SelectSingleNode("//Document/RUP_Info");
            if (node != null)
                foreach (XmlAttribute a in node.Attributes)
                {
                    switch (a.Name)
                    {
                        case "version_number":
                            plan.dataR.НомерВерсииПриложения = Convert.ToInt32(a.Value);
                            break;
                        case "version_date":
                            plan.dataR.ДатаВерсииПриложения = Convert.ToDateTime(a.Value);
                            break;
                        case "YPrWithTO":
                            if (plan.dataRParam != null)
                                plan.dataRParam.YPrWithTO = Convert.ToInt32(a.Value) > 0;
                            break;
                    }
                }
            plan.dataR.ИмяПриложения = "UpSpo";
        }

        //обработка титульного листа
        private bool importPlanSPO(XmlDocument xdoc, clsPlans plan)
        {
            // A missing Title returns false, and ReadXML_SPO returns that as its own result. The
            // director values are collected in locals and passed to AddPersons after the loop, so
            // the order of the attributes does not matter.
            XmlNode node = xdoc.SelectSingleNode("//Document/Title");
            if (node == null)
                return false;
            dsSOLBEFEN.ПланыRow dr = plan.dataR;
            string director_FIO = "";
            string director_Duty = "";
            DateTime dt_ratification_date = new DateTime();
            foreach (XmlAttribute a in node.Attributes)
                switch (a.Name)
                {
                    case "institute_name":
                        AddFilial(dr, a.Value, "КодОрганизации", true);
                        break;
                    case "qualification":
                    case "qualification1":
                    case "qualification2":
                    case "qualification3":
                    case "qualification4":
                    case "qualification5":
                    case "qualification6":
                    case "qualification7":
                        // qualification through qualification7 are joined with single spaces in
                        // attribute order. A piece that would overflow the column MaxLength is
                        // dropped; break only leaves the switch, so later attributes are still
                        // read. Example: 40 current characters, a 15-character piece and a
                        // MaxLength of 50 give 40 + 1 + 15 = 56, so the piece is skipped.
                        if (dr.Квалификация.Length + (dr.Квалификация != "" ? 1 : 0) + a.Value.Length > plds.Планы.КвалификацияColumn.MaxLength)
                            break;
                        dr.Квалификация += (dr.Квалификация != "" ? " " : "") + a.Value;
                        break;
                    case "RYP_number":
                        dr.НомерФГОС = a.Value;
                        break;
                    case "GOS_date":
                        dr.ДатаГОСа = Convert.ToDateTime(a.Value);
                        break;
                    case "ed_so":
                        dr.Сокращённое = true;
                        break;
                    case "ed_base":
                        // ed_base here and the specialty later use level argument 2 when
                        // КодУровняОбразования is 4, otherwise 1; that level comes from the
                        // extension defaults.
                        AddBase(dr, a.Value, plan.dataR.КодУровняОбразования == 4 ? 2 : 1);
                        break;
                    case "ed_years":
                        dr.СрокОбучения = Convert.ToInt32(a.Value);
                        break;
                    case "ed_month":
                        dr.СрокОбученияМесяцев = Convert.ToInt32(a.Value);
                        break;
                    case "SPO_level":
                        // Only this exact lowercase value gives program 2; any other text,
                        // including other casing, gives 1.
                        if (a.Value == "повышенный")
                            dr.КодПрограммы = 2;
                        else
                            dr.КодПрограммы = 1;
                        break;
                    case "year_begin":
                        dr.ГодНачалаПодготовки = Convert.ToInt32(a.Value);
                        break;
                    case "director_name":
                        director_Duty = a.Value;
                        break;
                    case "director_FIO":
                        director_FIO = a.Value;
                        break;
                    case "ratif_date":
                        dt_ratification_date = Convert.ToDateTime(a.Value);
                        break;
                    // Only the value 1 changes the count, raising it to two semesters per course;
                    // other values keep the extension default.
                    case "z_sem":
                        if (Convert.ToInt32(a.Value) == 1)
                            dr.СеместровНаКурсе = 2;
                        break;
                    case "plan_var_max":
                        plan.dataRParam.ShowVarMax = Convert.ToBoolean(a.Value);
                        break;
                    case "plan_var_aud":
                        plan.dataRParam.ShowVarAud = Convert.ToBoolean(a.Value);
                        break;
                    case "Uchreditel":
                        plan.dataRParam.RUPMinistry = a.Value;
                        break;
                }
            // These view flags are set after the attribute loop, whatever attributes the Title
            // had.
            plan.dataRParam.ShowItogoAud = false;
            plan.dataRParam.ShowItogoInter = false;
            plan.dataRParam.ShowItogoDist = false;
            plan.dataRParam.FlagSaveParamView = true;

            string vspcName = Global.GetStrAttrib(node, "spec_shifr");
            string vspcTitulName = Global.GetStrAttrib(node, "spec_name");
            if (vspcName != "")
            {
                // A five-character code is padded to six with a leading zero, so "12345" becomes
                // "012345"; other lengths pass unchanged.
                if (vspcName.Length == 5)
                    vspcName = "0" + vspcName;
                AddSpec(dr, vspcName, node.Attributes.GetNamedItem("spec_name"), plan.dataR.КодУровняОбразования == 4 ? 2 : 1);
            }
            // The spec_name text fills the ООП name only when that name is empty. It is always
            // prepended to Титул with a space, provided the ООП row is found.
            if (vspcTitulName != "" && !dr.IsКодООПNull())
            {
                dsSOLBEFEN.ООПRow orow = plds.ООП.FindByКод(dr.КодООП);
                if (orow != null)
                {
                    if (orow.Название == "")
                        orow.Название = vspcTitulName;
                    dr.Титул = vspcTitulName + " " + dr.Титул;
                }
            }
            string vProf = Global.GetStrAttrib(node, "profile");
            if (vProf != "")
                dr.Титул += "\r\nПрофиль получаемого профессионального образования при реализации программы среднего общего образования: " + vProf;
            importVDandCmpt(dr);
            // AddSpec is called again only when importVDandCmpt still left КодООП null.
            if (dr.IsКодООПNull())
                AddSpec(dr, "000000", null, plan.dataR.КодУровняОбразования == 4 ? 2 : 1);
            // When ratif_date is absent, the default DateTime value is passed.
            AddPersons(plan, director_FIO, director_Duty, "", true, dt_ratification_date, true);
            // ed_form is compared after ToUpper; a missing or unknown value gives form 1. This
            // replaces the form set from the file extension.
            switch (Global.GetStrAttrib(node, "ed_form").ToUpper())
            { 
                case "ОЧНАЯ":
                    dr.КодФормыОбучения = 1;
                    break;
                case "ОЧНО-ЗАОЧНАЯ":
                    dr.КодФормыОбучения = (int)enEducForm.Inter;
                    break;
                case "ЗАОЧНАЯ":
                    dr.КодФормыОбучения = 2;
                    break;
                default:
                    dr.КодФормыОбучения = 1;
                    break;
            }
            // An empty RatifDate is skipped before conversion; the other date attributes in this
            // method have no such check and throw on bad text.
            node = xdoc.SelectSingleNode("//Document/Title/Ratif");
            if (node != null)
                foreach (XmlAttribute a in node.Attributes)
                    switch (a.Name)
                    {
                        case "WhoRatif":
                            dr.ПланОдобрен = a.Value;
                            break;
                        case "RatifDate":
                        if (a.Value == "")
                            break;
                            dr.ДатаУтверСоветом = Convert.ToDateTime(a.Value);
                            break;
                        case "RatifDocNum":
                            dr.НомПротокСовета = a.Value;
                            break;
                    }

            return true;
        }

        /// <summary>
        /// Reads the GYP node into a new ПланыНовыеГрафики row. For each course from 1 to
        /// ЧислоКурсов it takes the child whose num equals the course; the loop does not stop, so
        /// the last match wins. It then does the same for each semester up to СеместровНаКурсе. A
        /// missing course is skipped, while a missing semester or a failed LoadGraph returns null.
        /// These XPaths start at the document node rather than using //.
        /// </summary>
        private clsPlGraphs importGraphSPO(XmlDocument xdoc, clsPlans plan)
        {
            XmlNode gr_node = xdoc.SelectSingleNode("Document/Title/GYP");
            XmlNode title_node = xdoc.SelectSingleNode("Document/Title");
            if (gr_node == null)
                return null;
            clsPlGraphs graph = new clsPlGraphs(this);
            graph.dataR = plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
            plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(graph.dataR);
            int vKolCh = 6;
            if (gr_node != null && title_node.Attributes.GetNamedItem("elements_in_week") != null)
                int.TryParse(title_node.Attributes.GetNamedItem("elements_in_week").Value, out vKolCh);
            // elements_in_week on the Title defaults to 6, and the stored value is raised to at
            // least 6: "4" gives 6, "12" gives 12. LoadGraph receives the parsed value before that
            // adjustment.
            graph.dataR.КоличествоЧастейВНеделе = (byte)(vKolCh < 6 ? 6 : vKolCh);
            for (short vCr = 1; vCr <= plan.dataR.ЧислоКурсов; vCr++)
            {
                XmlNode node_cr = null;
                foreach (XmlNode n in gr_node.ChildNodes)
                    if ((int)Global.GetValAttrib(n, "num") == vCr)
                        node_cr = n;
                if (node_cr != null)
                {
                    for (byte vSemN = 1; vSemN <= plan.dataR.СеместровНаКурсе; vSemN++)
                    {
                        XmlNode node_sem = null;
                        foreach (XmlNode n in node_cr.ChildNodes)
                            if ((int)Global.GetValAttrib(n, "num") == vSemN)
                                node_sem = n;
                        if (node_sem != null)
                        {
                            // Called for each semester node found, with the stud and group values
                            // taken from the course node, along with the target column name and
                            // type.
                            AddContingent(plan, vCr, Global.GetValAttrib(node_cr, "stud"), "ЧислоОбучающихся", typeof(int));
                            AddContingent(plan, vCr, Global.GetValAttrib(node_cr, "group"), "ЧислоГрупп", typeof(short));
                            if (!LoadGraph(plan, graph, node_sem, vKolCh, vCr, vSemN, "graf", "numFirstWeek"))
                                return null;
                        }
                        else return null;
                    }
                }
            }
            return graph;
        }

        /// <summary>
        /// Reads the item children of ComplexControls into КомплексныеФК rows, matched by plan and
        /// num. An existing row is updated and otherwise a new one is added. It returns false only
        /// when the section is missing, and ReadXML_SPO ignores the result.
        /// </summary>
        private bool Read_ComplexControls(XmlDocument xdoc, clsPlans plan)
        {
            XmlNode cx_node = xdoc.SelectSingleNode("//Document/ComplexControls");
            if (cx_node == null)
                return false;
            dsSOLBEFEN.КомплексныеФКRow vCX = null;
            // Adds a Номер column when the table has none, so that rows can be matched to an
            // item's num within this plan.
            if (plds.КомплексныеФК.Columns["Номер"] == null)
                plds.КомплексныеФК.Columns.Add("Номер");
            DataRow[] rows = null;
            foreach (XmlNode n in cx_node.ChildNodes)
            {
                if (n.Name == "item")
                {
                    int vNum = (int)Global.GetValAttrib(n, "num");
                    // Items whose num is not positive are ignored.
                    if (vNum > 0)
                    {
                        rows = plds.КомплексныеФК.Select("КодПлана = " + plan.ID.ToString() + " AND Номер = " + vNum.ToString());
                        if (rows.Length > 0)
                            vCX = rows[0] as dsSOLBEFEN.КомплексныеФКRow;
                        else
                        {
                            vCX = plds.КомплексныеФК.NewКомплексныеФКRow();
                        }
                        // The fields are set before the add. Only a row still Detached, meaning
                        // one just made by NewКомплексныеФКRow, is added; a reused row is changed
                        // in place. Because of this, the row is in the table before its attributes
                        // are read.
                        vCX.КодПлана = plan.ID;
                        vCX.NoUseInNagrFKinPlan = true;
                        vCX["Номер"] = vNum;
                        vCX["КодООП"] = plan.dataR["КодООП"];
                        if (vCX.RowState == DataRowState.Detached)
                            plds.КомплексныеФК.AddКомплексныеФКRow(vCX);
                        foreach (XmlAttribute a in n.Attributes)
                            switch (a.Name)
                            {
                                case "name":
                                    vCX.Наименование = a.Value;
                                    break;
                                // "Экз" and "ЭкзКв" map to Ex, "Зач" to Z and "Диф. зач" to Dz;
                                // any other value leaves КодВидаРабот unchanged.
                                case "type":
                                    if (a.Value == "Экз" || a.Value == "ЭкзКв")
                                        vCX.КодВидаРабот = (int)enWorkType.Ex;
                                    else if (a.Value == "Зач")
                                        vCX.КодВидаРабот = (int)enWorkType.Z;
                                    else if (a.Value == "Диф. зач")
                                        vCX.КодВидаРабот = (int)enWorkType.Dz;
                                    break;
                                // Each character goes through Global.GetNumImestrStr, and the
                                // largest positive result is split into course and semester. With
                                // 2 semesters per course, 5 gives course 3, semester 1, and 4
                                // gives course 2, semester 2. When no character yields a positive
                                // number, Курс and Семестр stay unchanged.
                                case "list_Imesters":
                                    string vStr = a.Value;
                                    int vI, vImMax = 0;
                                    for (int i = 0; i < vStr.Length; i++)
                                    {
                                        vI = Global.GetNumImestrStr(vStr.Substring(i, 1));
                                        if (vI > 0 && vImMax < vI)
                                            vImMax = vI;
                                    }
                                    if (vImMax > 0)
                                    {
                                        vCX.Курс = (short)((vImMax - 1) / plan.dataR.СеместровНаКурсе + 1);
                                        vCX.Семестр = (short)(vImMax - (vCX.Курс - 1) * plan.dataR.СеместровНаКурсе);
                                    }
                                    // The raw list string is kept in plan.CxCData under the row's
                                    // Код, replacing any earlier entry for that key.
                                    if (plan.CxCData.ContainsKey(vCX.Код))
                                        plan.CxCData[vCX.Код] = vStr;
                                    else
                                        plan.CxCData.Add(vCX.Код, vStr);
                                    break;
                            }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Dispatches the children of Plan by element name: block nodes go to ReadXML_BlockSPO, the
        /// four IGA nodes and PracticeD are handled here, and GosExams and any other names are
        /// ignored.
        /// </summary>
        private void importUnitsSPO(XmlDocument xdoc, clsPlans plan)
        {
            XmlNode plan_node = xdoc.SelectSingleNode("//Document/Plan");
            if (plan_node == null)
                return;
            DataRow[] rows = null;
            dsSOLBEFEN.ПланыЦиклыRow vBlock = null;
            string vStr;
            foreach (XmlNode n in plan_node.ChildNodes)
                switch (n.Name)
                {
                    case "block":
                        ReadXML_BlockSPO(xdoc, n, plan);
                        break;
                    case "IGA_preVKR":
                    case "IGA_VKR":
                    case "IGA_preEx":
                    case "IGA_Ex":
                        // IGA nodes are read here only when the stored version is below 30511 and
                        // the node has children.
                        if (plan.dataR.НомерВерсииПриложения >= 30511 || n.ChildNodes.Count == 0)
                            break;
                        vStr = "";
                        string vCodePredm = "";
                        // Each IGA node name maps to a row title, a work type and a code ("3",
                        // "4", "1", "2"); these are the same codes that ReadXML_BlockSPO assigns
                        // to disc subtypes.
                        int vCodeVid = (int)enWorkType.GeVKR;
                        if (n.Name == "IGA_preVKR")
                        {
                            vStr = "Подготовка выпускной квалификационной работы"; vCodeVid = (int)enWorkType.GePrVKR; vCodePredm = "3"; }
                        else if (n.Name == "IGA_VKR")
                        {
                            vStr = "Защита выпускной квалификационной работы"; vCodeVid = (int)enWorkType.GeVKR; vCodePredm = "4"; }
                        else if (n.Name == "IGA_preEx")
                        {
                            vStr = "Подготовка к государственным экзаменам"; vCodeVid = (int)enWorkType.GePrEx; vCodePredm = "1"; }
                        else if (n.Name == "IGA_Ex")
                        {
                            vStr = "Проведение государственных экзаменов"; vCodeVid = (int)enWorkType.GeEx; vCodePredm = "2"; }
                        // The row goes into the discipline-type block whose СтарыйКод is
                        // StateExams; without that block the node is skipped.
                        rows = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID.ToString() + " and ТипБлока=" + ((int)enBlockType.Discipline).ToString() + " AND СтарыйКод = " + ((int)enBlockCode.StateExams).ToString());
                        if (rows.Length == 0)
                            break;
                        vBlock = rows[0] as dsSOLBEFEN.ПланыЦиклыRow;
                        // The code is set only when AddNewObject left ДисциплинаКод empty. After
                        // numbering, ReadXML_UnitGIASPO fills the row from the node's children.
                        dsSOLBEFEN.ПланыСтрокиRow itt = AddNewObject(0, vBlock.Код, plan.dataR.КодООП, plan, (int)enTypeObject.StateExams, (int)enBlockNomer.First, (int)enLineNomer.First, vStr);
                        if (itt.IsДисциплинаКодNull() || itt.ДисциплинаКод == "")
                            itt.ДисциплинаКод = vCodePredm;
                        itt.ВидПрактики = vCodeVid;
                        SetNumberObject(itt);
                        if (itt == null)
                            break;
                        ReadXML_UnitGIASPO(plan, n, itt);
                        break;
                    case "PracticeD":
                        // The preceding-practice block is looked up by СтарыйКод alone, with no
                        // ТипБлока filter. The practice is read with no parent row and work type
                        // PrD.
                        rows = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID.ToString() + " AND СтарыйКод = " + ((int)enBlockCode.PracticD).ToString());
                        if (rows.Length > 0)
                        {
                            vBlock = rows[0] as dsSOLBEFEN.ПланыЦиклыRow;
                            vStr = Global.GetStrAttrib(n, "name");
                            if (vStr == "")
                                vStr = "ПРОИЗВОДСТВЕННАЯ ПРАКТИКА (ПРЕДДИПЛОМНАЯ)";
                            ReadXML_PracticeSPO(xdoc, plan, n, null, vBlock, (int)enTypeObject.Practice, (int)enWorkType.PrD);
                        }
                        break;
                    case "GosExams":
                        break;

                }
        }

        /// <summary>
        /// Maps the block code through Global.BlkSPOtoNew and finds the target ПланыЦиклы row.
        /// Depending on the code it either creates a grouping row itt or renames the block, then
        /// reads the children into them. Codes that map to 0 or below, or for which no block row is
        /// found, are ignored entirely.
        /// </summary>
        private void ReadXML_BlockSPO(XmlDocument xdoc, XmlNode Block_node, clsPlans plan)
        {
            int c = (int)Global.GetValAttrib(Block_node, "code");
            c = Global.BlkSPOtoNew(c);
            bool flVar = (int)Global.GetValAttrib(Block_node, "type") == (int)enBlockType.Variant;
            if (c > 0)
            {
                DataRow[] rows = null;
                dsSOLBEFEN.ПланыСтрокиRow itt = null; // дисциплины, практики
                dsSOLBEFEN.ПланыЦиклыRow vBlock;
                // Variant blocks are found by СтарыйКод Variant. Others are found by the
                // discipline type and the mapped code, with 64, 65 and 77 redirected to 63 when
                // IsEdu(4) is true and to 60 otherwise; for example, c = 65 looks for block 63 or
                // 60.
                if (flVar)
                    rows = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID.ToString() + " AND СтарыйКод = " + ((int)enBlockCode.Variant).ToString());
                else
                    rows = plds.ПланыЦиклы.Select("КодПлана=" + plan.ID.ToString() + " and ТипБлока=" + ((int)enBlockType.Discipline).ToString() + " AND СтарыйКод = " + (c == 64 || c == 65 || c == 77 ? (IsEdu(4) ? 63 : 60) : c).ToString());
                if (rows.Length == 0)
                    return;
                vBlock = rows[0] as dsSOLBEFEN.ПланыЦиклыRow;

                string vName = Global.GetStrAttrib(Block_node, "name");
                string vIndex = Global.GetStrAttrib(Block_node, "index");
                // A variant block gets a type 1 row titled with the name, or "Профессиональный
                // модуль" plus the code, and its index is prefixed with a space. Codes 64, 65 and
                // 77 get a grouping row with a default title. Any other block is renamed instead,
                // and itt stays null, so its children attach straight to the block.
                if (flVar)
                {
                    itt = AddNewObject(0, vBlock.Код, plan.dataR.КодООП, plan, 1, (int)enBlockNomer.First, (int)enLineNomer.First, vName != "" ? vName : "Профессиональный модуль " + c.ToString());
                    if (vIndex != "")
                        itt.ДисциплинаКод = " " + vIndex;
                }
                else if (c == 64 || c == 65 || c == 77)
                {
                    itt = AddNewObject(0, vBlock.Код, plan.dataR.КодООП, plan, 1, 1, 1, vName != "" ? vName : (c == 65 ? "Профильные дисциплины" : (c == 64 ? "Базовые дисциплины" : "Предлагаемые ОО")));
                    if (vIndex != "")
                        itt.ДисциплинаКод = vIndex;
                }
                else
                {
                    if (vName != "")
                        vBlock.Цикл = vName;
                    if (vIndex != "")
                        vBlock.Идентификатор = vIndex;
                }
                foreach (XmlNode node in Block_node.ChildNodes)
                {
                    vName = node.Name;
                    switch (vName)
                    {
                        case "kv_exams":
                            // From version 30511 on, kv_exams is read as a type 4 discipline.
                            // Older files get a Theme row under itt (parent 0 when there is none),
                            // plus a control at numC/numI for each child whose count_ex is above
                            // 0.
                            if (plan.dataR.НомерВерсииПриложения >= 30511)
                            {
                                ReadXML_DiscSPO(plan, node, itt, vBlock, 4, 1, false);
                                break;
                            }
                            int vPar = itt == null ? 0 : itt.Код;
                            dsSOLBEFEN.ПланыСтрокиRow kvItt = AddNewObject(vPar, vBlock.Код, plan.dataR.КодООП, plan, (int)enTypeObject.Theme, (int)enBlockNomer.First, (int)enLineNomer.Second, "Квалификационный экзамен");
                            int numC, numI;
                            numC = 0;
                            numI = 0;
                            foreach (XmlNode n in node.ChildNodes)
                            {
                                numC = (int)Global.GetValAttrib(n, "numC");
                                numI = (int)Global.GetValAttrib(n, "numI");
                                if (Global.GetValAttrib(n, "count_ex") > 0)
                                    AddContrl(kvItt.Код, numC, numI);
                            }
                            break;
                        case "disc":
                            vName = Global.GetStrAttrib(node, "name");
                            // Subtypes Qualification, 5, 6 and 7 turn the node into a state exam
                            // with codes "3", "4", "1" and "2". Types 0 and 1 then become 2 and
                            // take the discipline path, and type 2 becomes 3 and goes to the
                            // practice reader. Example: type 1 → 2 → ReadXML_DiscSPO. Nodes
                            // without a name are skipped.
                            int vNodeTypeR = (int)Global.GetValAttrib(node, "type");
                            int vNodeSubTypeR = (int)Global.GetValAttrib(node, "subtype");
                            string vcode = "";
                            if (vNodeSubTypeR == (int)enDisciplSubType.Qualification)
                            {
                                vcode = "3";
                                vNodeTypeR = (int)enTypeObject.StateExams;
                                vNodeSubTypeR = (int)enWorkType.GePrVKR;
                            }
                            else
                            {
                                if (vNodeSubTypeR == 5)
                                {
                                    vcode = "4";
                                    vNodeTypeR = (int)enTypeObject.StateExams;
                                    vNodeSubTypeR = (int)enWorkType.GeVKR;
                                }
                                else
                                    if (vNodeSubTypeR == 6)
                                    {
                                        vcode = "1";
                                        vNodeTypeR = (int)enTypeObject.StateExams;
                                        vNodeSubTypeR = (int)enWorkType.GePrEx;
                                    }
                                    else
                                        if (vNodeSubTypeR == 7)
                                        {
                                            vcode = "2";
                                            vNodeTypeR = (int)enTypeObject.StateExams;
                                            vNodeSubTypeR = (int)enWorkType.GeEx;
                                        }
                            }
                            if (vNodeTypeR == 0 || vNodeTypeR == 1)
                                vNodeTypeR = 2;
                            else if (vNodeTypeR == 2)
                                vNodeTypeR = 3;
                            if (vName != "")
                            {
                                if (vNodeTypeR == 2)
                                    ReadXML_DiscSPO(plan, node, itt, vBlock, vNodeTypeR, 1, false);
                                else
                                {
                                    // The code is set only when the practice row has none. For
                                    // nodes that were not remapped, vcode is "", so the value is
                                    // unchanged.
                                    dsSOLBEFEN.ПланыСтрокиRow sss = ReadXML_PracticeSPO(xdoc, plan, node, itt, vBlock, vNodeTypeR, vNodeSubTypeR);
                                    if (sss.IsДисциплинаКодNull() || sss.ДисциплинаКод == "")
                                        sss.ДисциплинаКод = vcode;
                                }
                            }
                            break;
                        case "practice":
                            vName = Global.GetStrAttrib(node, "name");
                            if (vName == "")
                                break;
                            // Unnamed practices are skipped; code 1 gives work type PrU, and any
                            // other code gives PrP.
                            if ((int)Global.GetValAttrib(node, "code") == 1)
                                ReadXML_PracticeSPO(xdoc, plan, node, itt, vBlock, (int)enTypeObject.Practice, (int)enWorkType.PrU);
                            else
                                ReadXML_PracticeSPO(xdoc, plan, node, itt, vBlock, (int)enTypeObject.Practice, (int)enWorkType.PrP);
                            break;
                        case "main_row":
                            vName = Global.GetStrAttrib(node, "name");
                            // In block 4, named rows are read as type 2 disciplines. In variant
                            // blocks, the value of the first complex attribute goes to
                            // ReadDiscInComplexSPO together with itt; all other main_row nodes are
                            // ignored.
                            if (c == 4)
                            {
                                if (vName != "")
                                {
                                    ReadXML_DiscSPO(plan, node, itt, vBlock, 2, 1, false);
                                }
                            }
                            else
                            {
                                if (flVar)
                                {
                                    foreach (XmlAttribute attr in node.Attributes)
                                        if (attr.Name == "complex")
                                        {
                                            ReadDiscInComplexSPO(attr.Value, plan, itt);
                                            break;
                                        }
                                }
                            }
                            break;
                    }
                }
            }
        }
    }
}
