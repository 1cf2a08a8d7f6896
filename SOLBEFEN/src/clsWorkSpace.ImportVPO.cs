/*
 * Imports a curriculum plan from an XML document into the shared dataset `plds`, and separately
 * checks whether pending dataset edits touch hours that matter for student contingent.
 * `ImportXML_VPO` hands off to `ReadXML_VPO`, which turns constraint checking off and calls
 * `importPlans` first, because that step creates the plan row and fills its title fields. The
 * other sections are then read into that plan in a fixed order: block attributes, graph, APP,
 * norms, checks, competences, units, ZET intervals, practices and IGA.
 * `HasChangesOnCorsesWithContingentEx` compares original and current row versions across hour,
 * breakdown, complex-control and commission tables, limited to courses that have contingent.
 * `IsUnitInOOP` supports that check.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Linq;
using System.IO;

using System.Xml;
using FastReport;

using System.Windows.Forms;

using System.Data.SqlClient;
using System.Security.Cryptography;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Returns true as soon as any pending edit touches hour data for a course that has
        /// contingent within the OOP selected by `ProfId`, and false otherwise. It reads
        /// `DataRowVersion.Original` to see deleted and modified rows as they were before the
        /// edits, so it only gives a useful answer before `AcceptChanges` is called on `plds`.
        /// </summary>
        private bool HasChangesOnCorsesWithContingentEx(int ProfId = 0)
        {
            // Contingent rows count only when at least one of the five group or student counts is
            // positive. The filter from `DefFilterOOPCode` then limits them to the OOP for
            // `ProfId`.
            DataRow[] irows = plds.ПланыКонтингент.Select("(ЧислоГрупп > 0 OR ЧислоОбучающихся > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0 OR ЧислоПолучДопКвалификацию > 0) AND " + DefFilterOOPCode("КодООП", ProfId));
            // If no course has contingent, no edit can matter, so the method stops before scanning
            // any hour tables.
            if (irows.Length == 0) 
                return false;
            string s = "";
            List<int> fList = new List<int>();
            foreach (DataRow row in irows )
            {
                // Builds two forms of the contingent course list. For courses 1 and 3, `s` becomes
                // "1, 3", which is later wrapped as "Курс IN (1, 3)", and `fList` holds 1 and 3. A
                // course listed in two contingent rows appears twice in both forms, which changes
                // neither the IN test nor `Contains`.
                s += (s != "" ? ", " : "") + row["Курс"].ToString();
                fList.Add(Convert.ToInt32(row["Курс"]));
            }
            s = "Курс IN (" + s + ")";
            foreach (dsSOLBEFEN.ПланыНовыеЧасыRow nrow in plds.ПланыНовыеЧасы)
            {
                // A deleted row throws if its current version is read, so every field of a deleted
                // row is read through `DataRowVersion.Original`.
                if (nrow.RowState == DataRowState.Deleted && nrow.HasVersion(DataRowVersion.Original))
                {
                    int tmpId = (int)nrow["КодОбъекта", DataRowVersion.Original];
                    // Deleted hours belonging to a unit outside the selected OOP are ignored.
                    if (!IsUnitInOOP(tmpId, ProfId)) continue;
                    int tmpId2 = (int)nrow["Код", DataRowVersion.Original];
                    int tmpK = Convert.ToInt32(nrow["Курс", DataRowVersion.Original]);
                    int code = (int)nrow["КодТипаЧасов", DataRowVersion.Original];
                    float totalT;
                    int totalW, totalDays;
                    // Null values become an empty string, which `TryParse` rejects and leaves as
                    // 0. A null field therefore counts as zero.
                    float.TryParse(nrow["Количество", DataRowVersion.Original].ToString(), out totalT);
                    int.TryParse(nrow["Недель", DataRowVersion.Original].ToString(), out totalW);
                    int.TryParse(nrow["Дней", DataRowVersion.Original].ToString(), out totalDays);

                    // A deleted row counts when its course has contingent, its hour type is 1 and
                    // it had any positive amount, weeks or days. The second test does not check
                    // the hour type: a deleted row in such a course also counts when it had
                    // breakdown rows with a department.
                    if (fList.Contains(tmpK) && code == 1 && (totalT > 0f || totalW > 0 || totalDays > 0))
                    {
                        return true;
                    }
                    else 
                        if (fList.Contains(tmpK)
                        && plds.ПланыРазбиения.Select("КодПланыновыеЧасы = " + tmpId2.ToString() + " AND КодКафедры is not null", "", DataViewRowState.OriginalRows).Length > 0)
                        return true;
                    // Deleted rows are fully handled above, so the typed accessors below run only
                    // on live rows.
                    continue;
                }


                
                // Live rows are checked only when they have hour type 1, belong to a contingent
                // course and belong to a unit in the OOP.
                if (nrow.КодТипаЧасов != 1) continue;
                if (!fList.Contains(nrow.Курс)) continue;
                if (!IsUnitInOOP(nrow.КодОбъекта, ProfId))  continue;
                
                
                // Values are compared as strings. A null changed to 0 therefore counts as a
                // change, because "" differs from "0".
                if (nrow.RowState == DataRowState.Modified && nrow.HasVersion(DataRowVersion.Original))
                {
                    if (nrow["Количество", DataRowVersion.Original].ToString() != nrow["Количество"].ToString() ||
                        nrow["Недель", DataRowVersion.Original].ToString() != nrow["Недель"].ToString() ||
                        nrow["Дней", DataRowVersion.Original].ToString() != nrow["Дней"].ToString())
                    { return true; }
                }
                else
                    if (nrow.RowState == DataRowState.Added)
                    {
                        // A newly added hour row counts only when it has a non-null positive
                        // amount, week count or day count.
                        if ((nrow.IsКоличествоNull() == false && nrow.Количество > 0) ||
                            (nrow.IsНедельNull() == false && nrow.Недель > 0) || 
                            (nrow.IsДнейNull() == false && nrow.Дней > 0)) return true;
                    } 

                // A change to the parent discipline row also counts, even when the hours
                // themselves are unchanged.
                dsSOLBEFEN.ПланыСтрокиRow trow = plds.ПланыСтроки.FindByКод(nrow.КодОбъекта);
                if (trow != null &&
                    trow.RowState == DataRowState.Modified && trow.HasVersion(DataRowVersion.Original))
                    if (trow["КодКафедры", DataRowVersion.Original].ToString() != trow["КодКафедры"].ToString() ||
                        Global.STrim(trow["Дисциплина", DataRowVersion.Original].ToString().ToLower()) != Global.STrim(trow["Дисциплина"].ToString().ToLower())) 
                        return true;


                // With `OriginalRows`, the filter is checked against original values. Only
                // breakdown rows that already had a department before the edits are examined here,
                // including ones deleted since.
                foreach (dsSOLBEFEN.ПланыРазбиенияRow brow in plds.ПланыРазбиения.Select(
                    "КодПланыновыеЧасы = " + nrow.Код.ToString() + " AND КодКафедры is not null",
                    "", DataViewRowState.OriginalRows))
                {
                    // A deleted breakdown row is read through its original version, for the same
                    // reason as deleted hour rows.
                    if (brow.RowState == DataRowState.Deleted && brow.HasVersion(DataRowVersion.Original))
                    {
                        int tmpCode;
                        int.TryParse(brow["КодКафедры", DataRowVersion.Original].ToString(), out tmpCode);
                        // A department code that is missing or 0 counts as no department, so
                        // deleting such a row never counts.
                        if (tmpCode == 0) continue;

                        int totalKol;
                        int totalW;
                        int totalD;
                        float totalNormStudent;
                        float totalNormStudentW;
                        float totalNormGroup;
                        float totalNormGroupW;
                        int.TryParse(brow["КоличествоСтудентов", DataRowVersion.Original].ToString(), out totalKol);
                        int.TryParse(brow["Недель", DataRowVersion.Original].ToString(), out totalW);
                        int.TryParse(brow["Дней", DataRowVersion.Original].ToString(), out totalD);
                        float.TryParse(brow["НормативНаСтуд", DataRowVersion.Original].ToString(), out totalNormStudent);
                        float.TryParse(brow["НормативНаСтудВНед", DataRowVersion.Original].ToString(), out totalNormStudentW);
                        float.TryParse(brow["НормативНаПодгр", DataRowVersion.Original].ToString(), out totalNormGroup);
                        float.TryParse(brow["НормативНаПодгрВНед", DataRowVersion.Original].ToString(), out totalNormGroupW);
                        // A deleted breakdown row counts only when some original amount, week, day
                        // or norm value was positive. For example, a row with 0 students and all
                        // norms 0 is skipped.
                        if (totalKol <= 0 && totalW <= 0 && totalD <= 0 && totalNormStudent <= 0 && totalNormStudentW <= 0 && totalNormGroup <= 0 && totalNormGroupW <= 0) continue;
                        return true;
                    }
                    else
                        /*в измененной строке разбиения изменилась необходимая информация для расчета контингента*/
                        if (brow.RowState != DataRowState.Deleted && !brow.IsКодКафедрыNull())
                        {
                            // Moving a live breakdown row to another department counts as a change
                            // on its own, whatever the numbers are.
                            if (brow.RowState == DataRowState.Modified && brow.HasVersion(DataRowVersion.Original))
                            {
                                if (brow["КодКафедры", DataRowVersion.Original].ToString() != brow["КодКафедры"].ToString())
                                {
                                    return true;
                                }
                                int totalKol;
                                int totalW;
                                int totalD;
                                float totalNormStudent;
                                float totalNormStudentW;
                                float totalNormGroup;
                                float totalNormGroupW;
                                // Both versions are parsed into the same seven numbers, so
                                // formatting differences in stored values do not count as changes.
                                // A null on either side parses as 0.
                                int.TryParse(brow["КоличествоСтудентов", DataRowVersion.Original].ToString(), out totalKol);
                                int.TryParse(brow["Недель", DataRowVersion.Original].ToString(), out totalW);
                                int.TryParse(brow["Дней", DataRowVersion.Original].ToString(), out totalD);
                                float.TryParse(brow["НормативНаСтуд", DataRowVersion.Original].ToString(), out totalNormStudent);
                                float.TryParse(brow["НормативНаСтудВНед", DataRowVersion.Original].ToString(), out totalNormStudentW);
                                float.TryParse(brow["НормативНаПодгр", DataRowVersion.Original].ToString(), out totalNormGroup);
                                float.TryParse(brow["НормативНаПодгрВНед", DataRowVersion.Original].ToString(), out totalNormGroupW);

                                int totalKolNew;
                                int totalWNew;
                                int totalDNew;
                                float totalNormStudentNew;
                                float totalNormStudentWNew;
                                float totalNormGroupNew;
                                float totalNormGroupWNew;
                                int.TryParse(brow["КоличествоСтудентов"].ToString(), out totalKolNew);
                                int.TryParse(brow["Недель"].ToString(), out totalWNew);
                                int.TryParse(brow["Дней"].ToString(), out totalDNew);
                                float.TryParse(brow["НормативНаСтуд"].ToString(), out totalNormStudentNew);
                                float.TryParse(brow["НормативНаСтудВНед"].ToString(), out totalNormStudentWNew);
                                float.TryParse(brow["НормативНаПодгр"].ToString(), out totalNormGroupNew);
                                float.TryParse(brow["НормативНаПодгрВНед"].ToString(), out totalNormGroupWNew);

                                // The row is skipped only if all seven original and current values
                                // are equal. Any single difference returns true.
                                if (totalKol == totalKolNew && totalW == totalWNew && totalD == totalDNew && totalNormStudent == totalNormStudentNew
                                    && totalNormStudentW == totalNormStudentWNew && totalNormGroup == totalNormGroupNew && totalNormGroupW == totalNormGroupWNew) continue;
                                return true;
                            }
                            else
                                if (brow.RowState == DataRowState.Added)
                                {
                                    if ((brow.IsКоличествоСтудентовNull() == false && brow.КоличествоСтудентов > 0) ||
                                        (brow.IsНедельNull() == false && brow.Недель > 0) ||
                                        (brow.IsДнейNull() == false && brow.Дней > 0) ||
                                        (brow.IsНормативНаСтудNull() == false && brow.НормативНаСтуд > 0) ||
                                        (brow.IsНормативНаСтудВНедNull() == false && brow.НормативНаСтудВНед > 0) ||
                                        (brow.IsНормативНаПодгрNull() == false && brow.НормативНаПодгр > 0) ||
                                        (brow.IsНормативНаПодгрВНедNull() == false && brow.НормативНаПодгрВНед > 0)
                                        ) return true;

                                } 
                        }
                }
            }

            // Complex forms of control are filtered by the contingent courses (`s`) and the OOP,
            // again on original values.
            foreach (dsSOLBEFEN.КомплексныеФКRow nrow in plds.КомплексныеФК.Select(s + " AND " + DefFilterOOPCode("КодООП", ProfId), "", DataViewRowState.OriginalRows))
            {
                // Deleting a complex form of control in a contingent course counts whatever its
                // content was.
                if (nrow.RowState == DataRowState.Deleted && nrow.HasVersion(DataRowVersion.Original))
                {
                    return true;
                }
                else
                    if (nrow.RowState != DataRowState.Deleted)
                {
                    // Commissions of the form are examined on their original values, limited to
                    // those that had a department before the edits.
                    foreach (dsSOLBEFEN.КомплексныеКомиссииRow brow in plds.КомплексныеКомиссии.Select("КодКомплекснойФК = " + nrow.Код.ToString() + "" +
                        "" + " AND КодКафедры is not null", "", DataViewRowState.OriginalRows))
                    {
                        if (brow.RowState == DataRowState.Deleted && brow.HasVersion(DataRowVersion.Original))
                        {
                            int tmpCode;
                            int.TryParse(brow["КодКафедры", DataRowVersion.Original].ToString(), out tmpCode);
                            // As with breakdown rows, a missing or zero department means the
                            // deleted commission is ignored.
                            if (tmpCode == 0) continue;

                            int totalKol;
                            float totalT;
                            int.TryParse(brow["КоличествоСтудентов", DataRowVersion.Original].ToString(), out totalKol);
                            float.TryParse(brow["Часов", DataRowVersion.Original].ToString(), out totalT);
                            // A deleted commission counts only if it had a positive student count
                            // or positive hours.
                            if (totalKol <= 0 && totalT <= 0) continue;
                            return true;
                        }
                        else
                            if (brow.RowState != DataRowState.Deleted && !brow.IsКодКафедрыNull())
                            {
                                if (brow.RowState == DataRowState.Modified && brow.HasVersion(DataRowVersion.Original))
                                {
                                    // A change of department on a live commission counts on its
                                    // own.
                                    if (brow["КодКафедры", DataRowVersion.Original].ToString() != brow["КодКафедры"].ToString())
                                    {
                                        return true;
                                    }

                                    int totalKol;
                                    float totalT;
                                    int totalKolNew;
                                    float totalTNew;

                                    int.TryParse(brow["КоличествоСтудентов", DataRowVersion.Original].ToString(), out totalKol);
                                    float.TryParse(brow["Часов", DataRowVersion.Original].ToString(), out totalT);

                                    int.TryParse(brow["КоличествоСтудентов"].ToString(), out totalKolNew);
                                    float.TryParse(brow["Часов"].ToString(), out totalTNew);

                                    // Otherwise only a change in student count or hours counts.
                                    // Both are parsed first, so null and 0 compare equal.
                                    if (totalKol == totalKolNew && totalT == totalTNew) continue;
                                    return true;
                                }
                                else
                                    if (brow.RowState == DataRowState.Added)
                                    {
                                        // An added commission counts when it has a positive
                                        // non-null student count or positive hours.
                                        if ((brow.IsКоличествоСтудентовNull() == false && brow.КоличествоСтудентов > 0) ||
                                            (brow.IsЧасовNull() == false && brow.Часов > 0)
                                            ) return true;

                                    }
                            }
                    }
                }
            }
            // No examined edit affected contingent hours.
            return false;

        }

        /// <summary>
        /// Returns true when a plan line with code `uid` passes the OOP filter for `ProfId`.
        /// Deleted and modified-original states are included, so a line deleted in the pending
        /// edits still counts as part of its OOP.
        /// </summary>
        private bool IsUnitInOOP(int uid, int ProfId) {
            return plds.ПланыСтроки.Select("Код = " + uid.ToString() + " AND " + DefFilterOOPCode("КодООП", ProfId), "", 
                DataViewRowState.Unchanged | DataViewRowState.Added | DataViewRowState.Deleted | DataViewRowState.ModifiedCurrent | DataViewRowState.ModifiedOriginal).Length > 0;
        }

        #region Загрузка документа

        /// <summary>
        /// Public entry point for reading a plan file. When `xdoc` is given, that document is used
        /// as it is and `file_name` still supplies the extension and the file details.
        /// </summary>
        public bool ImportXML_VPO(string file_name, XmlDocument xdoc = null)
        {
            try
            {
                return ReadXML_VPO(file_name, xdoc);
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        private bool ReadXML_VPO(string file_name, XmlDocument xdoc = null)
        {
            bool FError = false;
            // The file is parsed from disk only when no loaded document was passed in.
            if (xdoc == null)
            {
                xdoc = new XmlDocument();
                xdoc.Load(file_name);
            }
            bool oldv = false;
            // Constraints are off during loading because rows are added before the rows they refer
            // to. They are switched back on at the end (a failed title import returns before it),
            // where any violation is reported instead of thrown.
            plds.EnforceConstraints = false;
            SOLBEFEN.Plan.clsPlans Plan = new SOLBEFEN.Plan.clsPlans(this,false);
            // `importPlans` creates the plan row and sets `oldv` from the file's version info. A
            // false result ends the import at this point.
            FError = !importPlans(xdoc, Plan, file_name, ref oldv);
            if (FError) return false;
            // The block table is filled by standard generation: a `ТипГОСа` below 3.5 (for example
            // 3.0) uses the FGOS3 layout, and any higher value (for example 4.0) uses FGOS4.
            if (Plan.dataR.ТипГОСа < 3.5f) { FillTableBlocksForFGOS3(Plan.dataR, false, Plan.MagM3); }
            else { FillTableBlocksForFGOS4(Plan.dataR, Plan.MagM3); }
            // `Params` cannot be null here, because `importPlans` returns false when the title
            // node is missing.
            XmlNode Params = xdoc.SelectSingleNode("//Документ/План/Титул");
            foreach (XmlNode node in Params.ChildNodes)
            {
                // New-format files keep block attributes in "АтрибутыЦикловНов" and old-format
                // files in "АтрибутыЦиклов". Only the first matching child is imported.
                if ((!oldv && node.Name == "АтрибутыЦикловНов") || (oldv && node.Name == "АтрибутыЦиклов"))
                {
                    importBlocksData(Plan, node, oldv);
                    break;
                }
            }

            // The graph is read and stored on the plan before the remaining sections are imported.
            SOLBEFEN.Plan.clsPlGraphs PlanGraph = importGraph(xdoc, Plan);
            Plan.GraphFact = PlanGraph;
            importAPP(Plan, xdoc);
            /*секция с нормативами для дисциплин*/
            importNorms(Plan, xdoc);
            importGlCheck(Plan, xdoc);
            XmlNode cmpts = xdoc.SelectSingleNode("//Документ/План/Компетенции");
            // The last four arguments name the competence element and its code, index and content
            // attributes.
            importCompetence(xdoc, Plan, cmpts, "Строка", "Код", "Индекс", "Содержание");
            CorrectionCmpt(false);

            // The extension test ignores case, so both ".plux" and ".PLUX" set `ZE`.
            Boolean ZE = (System.IO.Path.GetExtension(file_name).ToUpper() == ".PLUX");
            // `oldv` is passed by reference, so the unit import can change the format flag used by
            // the steps after it.
            importUnits(xdoc, Plan, ZE, ref oldv);
            importZETInterval(xdoc, Plan, ref oldv, ZE);

            //импорт практик-стаж и проч.
            importPractice(Plan, xdoc, oldv);
            //импорт гиа
            importIGA(Plan, xdoc, oldv);
            // A positive `ost` replaces the standard type on `PRow` when the two differ.
            if (ost > 0f && PRow.ТипГОСа != ost) PRow.ТипГОСа = ost;
            // Records the current application version and time as the plan's creation stamp.
            AppInfo.CrAppVer = AppInfo.AppVer;
            AppInfo.CrWrite = DateTime.Now;
            try
            {
                // Turning constraints back on throws if any loaded row breaks one. The catch
                // reports the problem, and the import still returns true.
                plds.EnforceConstraints = true;
            }
            catch (Exception)
            {
                string TextErr = Global.CheckConstrainsText(plds);
                if (TextErr != "") MessageBox.Show(TextErr);
            }
            // `FError` is always false at this point, so reaching this line returns true.
            return !FError;
        }

        /// <summary>
        /// Pads the last dot-separated part of each discipline code to at least two characters. For
        /// example, "Б1.5" becomes "Б1.05" and "Б1." becomes "Б1.0". Codes without a dot and codes
        /// whose last part already has two or more characters are left unchanged.
        /// </summary>
        private void CorrectUnitIndex()
        {
            string[] ss = null;
            string s = "";
            foreach (dsSOLBEFEN.ПланыСтрокиRow row in plds.ПланыСтроки)
            {
                if (row["ДисциплинаКод"].ToString() != "")
                {
                    ss = row.ДисциплинаКод.Split('.');
                    if (ss.Length > 1)
                        if (ss[ss.Length - 1].Length < 2)
                        {
                            s = "";
                            ss[ss.Length - 1] = "0" + ss[ss.Length - 1];
                            foreach (string item in ss)
                            {
                                s += (s != "" ? "." : "") + item;
                            }
                            row.ДисциплинаКод = s;
                        }
                }
            }
        }
        #endregion
        #region Planload
        /// <summary>
        /// Builds the plan row and its parameter row from the document root and the title node
        /// "Титул". It reads the title's attributes first and its child elements second, and
        /// returns false if the title is missing or `RUPInfo` reports an error.
        /// </summary>
        private bool importPlans(XmlDocument xdoc, SOLBEFEN.Plan.clsPlans plan, string fn, ref bool oldv)
        {
            // The official-person tables are emptied first, so the persons added later by
            // `importPersones` are the only ones held.
            plds.ДолжЛица_Планы.Clear();
            plds.ДолжностныеЛица.Clear();
            plan.dataR = plds.Планы.NewПланыRow();
            ///обрабатываем аттрибуты
            XmlNode Root = xdoc.SelectSingleNode("//Документ");
            XmlNode Root2 = xdoc.SelectSingleNode("//Документ/План");
            XmlNode Params = xdoc.SelectSingleNode("//Документ/План/Титул");
            // A document with no title node is rejected before any row is added.
            if (Params == null)
                return false;
            dsSOLBEFEN.ПланыRow row = plan.dataR;
            // The plan row is added first so that its key can be copied into the new parameter row
            // as `КодПлана`.
            plds.Планы.AddПланыRow(row);
            plan.dataRParam = plds.ПараметрыПлана.NewПараметрыПланаRow();
            plan.dataRParam.КодПлана = row.Код;
            plds.ПараметрыПлана.AddПараметрыПланаRow(plan.dataRParam);

            AddPlan(plan);
            if (Root != null)
            {
                // The document's "Тип" attribute is copied to the header only when it is present
                // and not empty.
                if (Root.Attributes.GetNamedItem("Тип") != null && Root.Attributes.GetNamedItem("Тип").Value != "")
                {
                    plan.dataRParam.RUPHeader = Root.Attributes.GetNamedItem("Тип").Value;
                }
            }
            RUPInfo inf = new RUPInfo(fn, xdoc, false, false);
            // On a version error, the message is shown only when `MsgBox` is set. The plan and
            // parameter rows added above stay in the dataset.
            if (inf.FError)
            {
                if (MsgBox != null)
                    MsgBox("Ошибка", inf.Message,
                    MessageBoxButtons.OK, MessageBoxIcon.Stop);
                return false;
            }
            oldv = inf.OldVer;
            row.НомерВерсииПриложения = inf.AppVersion;
            row.ИмяПриложения = inf.AppName;
            row.ДатаВерсииПриложения = Convert.ToDateTime(inf.AppDate);
            // The start year from `RUPInfo` is used only when it is not empty. A non-numeric value
            // makes `Convert.ToInt32` throw.
            if (inf.Year != "") row.ГодНачалаПодготовки = Convert.ToInt32(inf.Year);
            row.ТипГОСа = inf.GOS;
            row.КодУровняОбразования = inf.EduForm;
            row.КодФормыОбучения = inf.FormType;
            row.ЧислоКурсов = 7;
            row.СеместровНаКурсе = (short)inf.CountI; row.ЧислоСессий = inf.CountS;
            row.Военные = inf.Military;
            plan.MagM3 = inf.MagM3;
            DataRow[] dr = null;
            int defC = 7;
            // Sets the number of courses by education level: levels 10, 11 and 12 get 5 and level
            // 7 gets 6, also switching on detailed IGA. All other levels keep 7.
            switch (row.КодУровняОбразования)
            {
                case 10:
                case 11:
                case 12:
                    defC = 5;
                    break;
                case 7:
                    defC = 6;
                    plan.DetailIGA = true;
                    break;
            }
            row.ЧислоКурсов = defC;
            // The file name and its last write time both come from `fn`, even when the document
            // was passed in already loaded.
            row.ИмяФайла = Path.GetFileName(fn);
            row.ДатаИзмФайла = File.GetLastWriteTime(fn);
            // Title attributes are applied in document order and can overwrite values taken from
            // `RUPInfo`, such as semesters or sessions per course.
            foreach (XmlAttribute At in Params.Attributes)
            {
                switch (At.Name)
                {
                    case "ИмяВуза":
                        AddFilial(row, At.Value, "КодОрганизации", true);
                        break;
                    case "ИмяВуза2":
                        AddFilial(row, At.Value, "КодПодразделения", false);
                        break;
                    case "ПоследнийШифр":
                    case "ИО_СпецВузКод":
                        AddSpec(row, At.Value, Params.Attributes.GetNamedItem("ИО_СпецВуз"), 3);
                        break;
                    case "ИО_СпецОсновнаяКод":
                        AddSpec(row, At.Value, Params.Attributes.GetNamedItem("ИО_СпецОсновная"), 3);
                        break;
                    case "ИО_СрокОбучения":
                        // Parses a duration such as "4г 6м". The text is split on 'г', or on 'л'
                        // if there is no 'г', giving "4" and " 6м". The second part is split on
                        // 'м', giving 4 years and 6 months (`int.TryParse` accepts the surrounding
                        // spaces). "5л" gives 5 years and 0 months, and text that cannot be parsed
                        // gives 0 for both.
                        string s = At.Value;
                        int year = 0;
                        int month = 0;
                        string[] ss = new string[0];
                        if (s.IndexOf("г") >= 0) ss = s.Split('г');
                        else if (s.IndexOf("л") >= 0) ss = s.Split('л');
                        else { ss = new string[1]; ss[0] = s; }
                        if (ss.Length > 0)
                        {
                            try
                            {
                                int.TryParse(ss[0], out year);
                                if (ss.Length > 1)
                                {
                                    ss = ss[1].Split('м');
                                    if (ss.Length > 0)
                                    {
                                        int.TryParse(ss[0], out month);
                                    }
                                }
                            }
                            catch { }
                        }
                        row.СрокОбучения = year;
                        row.СрокОбученияМесяцев = month;
                        break;
                    case "НомерПользователя":
                        // These numeric attributes use `Convert`, so a non-numeric value throws
                        // and stops the import.
                        row.НомерПользователя = Convert.ToInt32(At.Value);
                        break;
                    case "СеместровНаКурсе":
                         row.СеместровНаКурсе = Convert.ToInt16(At.Value);
                        break;
                    case "СессийНаКурсе":
                        row.ЧислоСессий = Convert.ToInt32(At.Value);
                        break;
                    case "Факультет":
                        // Looks the faculty up by full name or abbreviation, with single quotes
                        // doubled for the filter expression. The first match is used.
                        dr = plds.Факультеты.Select("Факультет='" + At.Value.Replace("'", "''") + "' OR Сокращение='" + At.Value.Replace("'", "''") + "'");
                        string s1 = "Факультет";
                        // A faculty created here gets the type "Отдел" for levels 7 and 12 and
                        // "Факультет" otherwise. A non-empty "FacType" attribute overrides both.
                        if (plan.dataR.КодУровняОбразования == 7 || plan.dataR.КодУровняОбразования == 12) s1 = "Отдел";
                        if(Params.Attributes.GetNamedItem("FacType") != null && Params.Attributes.GetNamedItem("FacType").Value != "")
                        {
                            s1 = Params.Attributes.GetNamedItem("FacType").Value;
                        }
                        if (dr.Length > 0) row.КодФакультета = (int)dr[0]["Код"];
                        else
                        {
                            dsSOLBEFEN.ФакультетыRow fr = plds.Факультеты.NewФакультетыRow();
                            fr.Факультет = At.Value;
                            fr.Тип = s1;
                            // The new faculty is attached to a branch. If exactly one branch has a
                            // head flag that is null or 0, that branch is used. Otherwise the
                            // first branch flagged 1 is used, and if there is none the branch is
                            // left unset.
                            dr = plds.Филиалы.Select("Головное_учреждение is null OR Головное_учреждение = 0");
                            if (dr.Length == 1)
                                fr.Код_филиала = Convert.ToInt32(dr[0]["Код_филиала"]);
                            else
                            {
                                dr = plds.Филиалы.Select("Головное_учреждение = 1");
                                if (dr.Length > 0)
                                    fr.Код_филиала = Convert.ToInt32(dr[0]["Код_филиала"]);
                            }
                            plds.Факультеты.AddФакультетыRow(fr);
                            row.КодФакультета = fr.Код;
                        }
                        break;
                    case "КодКафедры":
                        string s3 = At.Value;
                        int n = 0;
                        // A numeric value is matched against the department number and any other
                        // value against the department name. With no match, the profile department
                        // stays unset.
                        if (!int.TryParse(s3, out n))
                            dr = plds.Кафедры.Select("Название='" + s3.Replace("'", "''") + "'");
                        else
                            dr = plds.Кафедры.Select("Номер=" + n.ToString());
                        if (dr.Length == 0) break;
                        row.КодПрофКафедры = (int)dr[0]["Код"];
                        break;
                    case "ГодНачалаПодготовки":
                        int ii = 0;
                        int.TryParse(At.Value, out ii);
                        // A year of 0 or an unparsable year leaves the year from `RUPInfo` in
                        // place.
                        if (ii == 0) break;
                        row.ГодНачалаПодготовки = ii;
                        break;
                    case "Приложение":
                        row.ИмяПриложения = At.Value;
                        break;
                    case "ВерсияПриложения":
                        row.НомерВерсииПриложения = Convert.ToInt32(At.Value);
                        break;
                    case "ДатаПриложения":
                        row.ДатаВерсииПриложения = Convert.ToDateTime(At.Value);
                        break;
                    case "СокрКонтрольФакт":
                        // Only 1 and 0 change the flag; any other number leaves it unchanged. A
                        // non-numeric value throws.
                        if (Convert.ToInt32(At.Value) == 1) 
                        {
                            plan.fact_ctrl = true;
                        }
                        else if (Convert.ToInt32(At.Value) == 0)
                        {
                            plan.fact_ctrl = false;
                        }
                        break;
                    case "База":
                    case "СокрБаза":
                        AddBase(row, At.Value, 3);
                        break;
                    case "Программа":
                        AddProgramm(row, Convert.ToInt32(At.Value), 3);
                        break;
                    case "Уровень":
                        // Only three-character level codes are used, and any such code marks the
                        // plan as shortened. A code starting with '1' sets the base to "СПО" and
                        // one starting with '2' sets it to "ВПО", adding that reference row if it
                        // is missing.
                        if (At.Value.Length != 3) break;
                        row.Сокращённое = true;
                        if (At.Value.IndexOf("1") == 0 || At.Value.IndexOf("2") == 0)
                        {
                            dr = plds.СправочникБазы.Select("Наименование= '" + (At.Value.IndexOf("1") == 0 ? "СПО" : "ВПО") + "'");
                            if (dr.Length > 0) row.КодБазы = (int)dr[0]["Код"];
                            else
                            {
                                dsSOLBEFEN.СправочникБазыRow br = plds.СправочникБазы.NewСправочникБазыRow();
                                br.Наименование = (At.Value.IndexOf("1") == 0 ? "СПО" : "ВПО");
                                plds.СправочникБазы.AddСправочникБазыRow(br);
                                row.КодБазы = br.Код;
                            }
                        }
                        switch (At.Value)
                        {
                            // These six level codes set the study form to "очно-заочная", creating
                            // that form row if none exists.
                            case "110":
                            case "210":
                            case "112":
                            case "212":
                            case "113":
                            case "213":
                                dr = plds.ФормаОбучения.Select("ФормаОбучения= 'очно-заочная'");
                                if (dr.Length > 0)
                                {
                                    row.КодФормыОбучения = (int)dr[0]["Код"];
                                }
                                else
                                {
                                    dsSOLBEFEN.ФормаОбученияRow formRow = plds.ФормаОбучения.NewФормаОбученияRow();
                                    formRow.ФормаОбучения = "очно-заочная";
                                    plds.ФормаОбучения.AddФормаОбученияRow(formRow);
                                    row.КодФормыОбучения = formRow.Код;
                                }
                                break;
                        }
                        break;
                    case "ДатаГОСа":
                        row.ДатаГОСа = Convert.ToDateTime(At.Value);
                        break;
                    case "ДокументГОСа":
                        row.НомерФГОС = At.Value;
                        break;
                    case "ДвИГА":
                        // For both IGA flags, 1 means true and 2 means false. Other numbers leave
                        // the value unchanged.
                        if (Convert.ToInt32(At.Value) == 1) row.ДвИГА = true;
                        else if (Convert.ToInt32(At.Value) == 2) row.ДвИГА = false;
                        break;
                    case "ГвИГА":
                        if (Convert.ToInt32(At.Value) == 1) row.ГвИГА = true;
                        else if (Convert.ToInt32(At.Value) == 2) row.ГвИГА = false;
                        break;
                    case "КСР_ИЗ":
                        // `ksr` becomes false only for the exact value "ИЗ".
                        plan.ksr = At.Value != "ИЗ";
                        break;
                    case "Сокращенники":
                    case "СокрСО":
                        // This attribute and "Уровень" both write `Сокращённое`, so whichever
                        // comes later in the document decides the value.
                        row.Сокращённое = (Convert.ToInt32(At.Value) == 1);
                        break;
                    case "ИностранныеВоенные":
                        row.ДляИностранных = (Convert.ToInt32(At.Value) == 1);
                        break;
                    case "DetailGIA":
                        if (Convert.ToInt32(At.Value) == 1) plan.DetailIGA = true;
                        else if (Convert.ToInt32(At.Value) == 2) plan.DetailIGA = false;
                        break;
                }

            }
            // After all attributes are read, a plan still without an OOP code gets one from
            // `AddSpec` with "000000".
            importVDandCmpt(row);
            if (row.IsКодООПNull()) AddSpec(row, "000000", null, 3);
            // Child elements are read after the attributes, so the activity-type lookup below can
            // use the plan's `КодООП`.
            foreach (XmlNode node in Params.ChildNodes)
            {
                switch (node.Name)
                {
                    case "Утверждение":
                    case "Согласовано":
                        // An approval element that carries a protocol number fills the council
                        // approval date and number. Any other approval element is read as a person
                        // by `importPersones`.
                        if (node.Attributes.GetNamedItem("НомПротокола") != null || node.Attributes.GetNamedItem("НомерПротокола") != null)
                        {
                            foreach (XmlAttribute At in node.Attributes)
                            {
                                switch (At.Name)
                                {

                                    case "Дата":
                                        row.ДатаУтверСоветом = Convert.ToDateTime(At.Value);
                                        break;
                                    case "НомПротокола":
                                    case "НомерПротокола":
                                        row.НомПротокСовета = At.Value;
                                        break;
                                }
                            }

                        }
                        else importPersones(plan, node);
                        break;
                    case "Квалификации":
                        foreach (XmlNode node2 in node.ChildNodes)
                        {
                            if (node2.Name == "Квалификация")
                            {
                                string TempLQual = "";
                                string TempQual = "";
                                int tYear = 0;
                                int tMonth = 0;
                                if (node2.Attributes.GetNamedItem("Название") != null || node2.Attributes.GetNamedItem("СрокОбучения") != null)
                                {
                                    if (node2.Attributes.GetNamedItem("Название") != null && node2.Attributes.GetNamedItem("Название").Value != "")
                                    {
                                        TempQual = node2.Attributes.GetNamedItem("Название").Value;
                                        // A qualification name longer than the column's
                                        // `MaxLength` is cut to that length.
                                        if (TempQual.Length > plds.Планы.КвалификацияColumn.MaxLength) TempQual = Global.STrim(TempQual).Substring(0, plds.Планы.КвалификацияColumn.MaxLength);
                                    }
                                    if (node2.Attributes.GetNamedItem("СрокОбучения") != null && node2.Attributes.GetNamedItem("СрокОбучения").Value.Trim() != "")
                                        TempLQual = (node2.Attributes.GetNamedItem("СрокОбучения").Value);
                                    if (TempLQual != "")
                                    {
                                        bool obzat = false;
                                        // A three-digit numeric duration packs years and months
                                        // together. For "406", `f` is 406, giving 4 years (406 /
                                        // 100) and 6 months (406 − 400). Any other text goes
                                        // through the г/л/м parsing shown above.
                                        if (TempLQual.Length == 3)
                                        {
                                            int f = 0;
                                            obzat = int.TryParse(TempLQual, out f);
                                            if (f > 0)
                                            {
                                                tYear = f / 100;
                                                tMonth = f - tYear * 100;
                                            }
                                        }
                                        if (!obzat)
                                        {

                                            string s = TempLQual;
                                            string[] ss = new string[0];
                                            if (s.IndexOf("г") >= 0) ss = s.Split('г');
                                            else if (s.IndexOf("л") >= 0) ss = s.Split('л');
                                            else { ss = new string[1]; ss[0] = s; }
                                            if (ss.Length > 0)
                                            {
                                                try
                                                {
                                                    int.TryParse(ss[0], out tYear);
                                                    if (ss.Length > 1)
                                                    {
                                                        ss = ss[1].Split('м');
                                                        if (ss.Length > 0)
                                                        {
                                                            int.TryParse(ss[0], out tMonth);
                                                        }
                                                    }
                                                }
                                                catch { }
                                            }
                                        }
                                        // A qualification replaces the plan's duration only when
                                        // it is strictly longer in total months. For example, 4y6m
                                        // is 54 months, which beats a current 4y0m (48 months). In
                                        // that case the qualification's non-empty name also
                                        // becomes the plan's qualification.
                                        if (tYear * 12 + tMonth > row.СрокОбучения * 12 + row.СрокОбученияМесяцев)
                                        {
                                            row.СрокОбучения = tYear;
                                            row.СрокОбученияМесяцев = tMonth;
                                            if (TempQual != "") row.Квалификация = TempQual.Trim();
                                        }
                                    }
                                    else if (row.Квалификация == "") row.Квалификация = TempQual.Trim();
                                }
                            }
                        }
                        break;
                    case "Специальности":
                        // Specialty names are joined into `Титул`, separated by single spaces, and
                        // added to any text it already holds.
                        if (row.IsТитулNull()) row.Титул = "";
                        foreach (XmlNode node2 in node.ChildNodes)
                        {
                            if (node2.Name == "Специальность" && node2.Attributes.GetNamedItem("Название") != null)
                            {
                                row.Титул += (row.Титул != "" ? " " : "") + node2.Attributes.GetNamedItem("Название").Value;
                            }
                        }
                        break;
                    case "ВидыДеятельности":
                        foreach (XmlNode node2 in node.ChildNodes)
                        {
                            if (node2.Name == "ВидДеятельности" && node2.Attributes.GetNamedItem("Название") != null && !plan.dataR.IsКодООПNull())
                            {
                                // An activity type is matched by a LIKE search on its name within
                                // the plan's OOP, and the first match is linked to the plan. Names
                                // with no match are skipped.
                                DataRow[] dr2 = plds.ВидыДеятельности.Select("Наименование like '%" + node2.Attributes.GetNamedItem("Название").Value.Replace("'", "''") + "%' AND КодООП = " + plan.dataR.КодООП.ToString());
                                if (dr2.Length == 0) continue;
                                dsSOLBEFEN.ПланыВидыДеятельностиRow wrow = plds.ПланыВидыДеятельности.NewПланыВидыДеятельностиRow();
                                wrow.КодВидаДеятельности = Convert.ToInt32(dr2[0]["Код"]);
                                wrow.КодООП = plan.dataR.КодООП;
                                wrow.КодПлана = plan.ID;
                                plds.ПланыВидыДеятельности.AddПланыВидыДеятельностиRow(wrow);
                            }
                        }
                        break;

                    case "Специальность":
                        if (row.IsТитулNull()) row.Титул = "";
                        if (node.Attributes.GetNamedItem("Название") != null)
                        {
                            row.Титул += (row.Титул != "" ? " " : "") + node.Attributes.GetNamedItem("Название").Value;
                        }
                        break;
                    case "Специализация":
                        if (node.Attributes.GetNamedItem("Название") != null)
                        {
                            row.Специализация = node.Attributes.GetNamedItem("Название").Value;
                        }
                        break;
                    case "ВоенннаяСпециальность":
                    case "ВоеннаяСпециальность":
                        if (node.Attributes.GetNamedItem("Название") != null)
                        {
                            row.ВоеннаяСпециальность = node.Attributes.GetNamedItem("Название").Value;
                        }
                        break;
                    case "ПредназначениеВыпускников":
                        if (node.Attributes.GetNamedItem("Название") != null)
                        {
                            row.Предназначение = node.Attributes.GetNamedItem("Название").Value;
                        }
                        break;
                    case "Разработчики":
                        foreach (XmlNode node2 in node.ChildNodes)
                        {
                            if (node2.Name == "Разработчик")
                            {
                                importPersones(plan, node2);
                            }
                        }
                        break;
                }

            }
            // The note is always assigned, so `Примечание` ends up as an empty string when the
            // document has no note.
            XmlNode Notes = xdoc.SelectSingleNode("//Документ/План/Примечание");
            string ss2 = "";
            if (Notes != null && Notes.Attributes.GetNamedItem("note") != null)
            {
                ss2 = Notes.Attributes.GetNamedItem("note").Value;
            }
            row.Примечание = ss2;


            return true;
        }
        #endregion
    }
}
