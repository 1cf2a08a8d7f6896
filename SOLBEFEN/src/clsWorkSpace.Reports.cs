/*
 * Builds pieces of FastReport output for staffing, equipment and teacher-qualification tables. It
 * turns a staff hierarchy into an IN filter, puts together text about equipment, software and
 * building addresses, and shows or hides report bands. It also assembles per-teacher table rows
 * from database queries and the in-memory plan data in plds and PRow. The AddKadrRow overloads
 * share one column layout that depends on asOldK/asOld and is2024. The data-driven overloads
 * gather teacher text such as name, position, degree, title, education, DPO and ПедСтаж. They then
 * either write the cells themselves or pass the strings to the overload that only creates cells.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using FastReport;
using FastReport.Data;
using System.Data.SqlClient;
using Table = FastReport.Table;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /////// Filters by KS
        private string GetKSRowsFilterByUnit(DataTable dtKadr, int unitId)
        {
            // Collects the Код_записи values of the leaf rows below unitId. The first level is
            // matched on КодРодителя, and deeper levels are found by RecursiveReadKSRows matching
            // idParent against id.
            var codes = new List<int>();

            // Direct children come back sorted by КодДолжности descending, so the codes list
            // follows that order within the top level.
            var children = dtKadr.Select("КодРодителя = " + unitId.ToString(), "КодДолжности DESC");
            RecursiveReadKSRows(dtKadr, children, ref codes);

            // An empty result gives "", so the caller's filter stays unchanged. A non-empty result
            // starts with " AND ", so it can only be appended to an existing condition.
            if (codes.Count > 0)
            {
                // Example: leaves with codes 12 and 15 give " AND Код_записи IN (12,15)".
                return " AND Код_записи IN (" + string.Join(",", codes) + ")";
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Depth-first walk that adds only leaf rows to listIn. A row that has children contributes
        /// nothing itself, and only its descendants are counted.
        /// </summary>
        private void RecursiveReadKSRows(DataTable dtKadr, DataRow[] drows, ref List<int> listIn)
        {
            foreach (var row in drows)
            {
                // The value read from id must unbox to int, otherwise the cast throws and the
                // whole walk stops.
                var childrows = dtKadr.Select("idParent = " + ((int)Global.GetValueIsDBNull(row["id"])).ToString());

                if (childrows.Length > 0)
                {
                    RecursiveReadKSRows(dtKadr, childrows, ref listIn);
                }
                else
                {
                    // Reached only for rows with no children, so intermediate nodes never appear
                    // in the filter.
                    listIn.Add((int)Global.GetValueIsDBNull(row["Код_записи"]));
                }
            }
        }
        /////// END Filters by KS

        private void GetMTODData(DataRow dr, bool hide_swfull, bool hide_swdoc, out string mtod, out string adress)
        {
            // The separator is added when text has already gathered, not when the new value is
            // non-empty. So a non-empty description followed by an empty audNum still leaves a
            // trailing ", ".
            mtod = "";
            mtod += dr["description"].ToString();
            mtod += (mtod != "" ? ", " : "") + dr["audNum"].ToString();
            mtod += (mtod != "" ? ", " : "") + dr["equipment"].ToString();
            string sw = "";
            // hide_swfull skips the software query entirely. hide_swdoc keeps the software names
            // but drops their details.
            if (!hide_swfull)
            {
                try
                {
                    // Lists rpITList entries linked to this row's id through rpMTODITRefs. A NULL
                    // deleted flag counts as not deleted. Any failure is swallowed, and sw keeps
                    // whatever was gathered before the error.
                    foreach (DataRow itrow in Global.FillDT("Select name, details From rpITList " + "Where id in (select itId From rpMTODITRefs " + "Where rpMtodId = " + dr["id"].ToString() + " AND ISNULL(deleted, 0) = 0)", null).Rows)
                    {
                        // Example: items A (d1) and B (d2) give "A, d1; B, d2", or "A; B" when
                        // hide_swdoc is set.
                        sw += (sw != "" ? "; " : "") + itrow["name"].ToString() + (hide_swdoc ? "" : ", " + itrow["details"].ToString());
                    }
                }
                catch { }
            }
            // The software header is added only when at least one item was found.
            if (sw != "")
            {
                mtod += "\r\nПрограммное обеспечение:\r\n" + sw;
            }
            // adress is set before the try so the out parameter always has a value. If the lookup
            // throws, for example when ExecuteScalar returns null and ToString fails, the caller
            // gets "".
            adress = "";
            try
            {
                // Follows rpMTODList to rpAuds to rpBuildings using MTODId. top(1) at each step
                // means only one auditorium and one building are ever used.
                adress = Global.ExecuteScalar("Select adress From rpBuildings " +
                    "Where rpBuildings.id in (select top(1) buildingId From rpAuds " +
                    "Where rpAuds.id in (select top(1) audId From rpMTODList " +
                    "Where rpMTODList.id = " + dr["MTODId"].ToString() + "))").ToString();
            }
            catch { }
        }

        /// <summary>
        /// Sets visibility on report title, page header, data, data header and child bands. Types
        /// are compared exactly, so other band classes and subclasses are left alone. With
        /// change_all_bands_in_rep false, only the named bands get vis. With it true, named bands
        /// get vis and every other matched band gets the opposite.
        /// </summary>
        private void SetVisibilityBands(Report rep, string[] band_names, bool vis, bool change_all_bands_in_rep)
        {
            // A null band_names acts as an empty list. In change-all mode this flips every matched
            // band to !vis.
            List<string> lstnames = new List<string>();
            if (band_names != null)
                lstnames = band_names.ToList();

            foreach (Base item in rep.AllObjects)
            {
                if (item.GetType() == typeof(ReportTitleBand) ||
                    item.GetType() == typeof(PageHeaderBand) ||
                    item.GetType() == typeof(DataBand) ||
                    item.GetType() == typeof(DataHeaderBand) ||
                    item.GetType() == typeof(ChildBand))
                {
                    // In selective mode, bands whose names are not listed keep their current
                    // visibility.
                    if (!change_all_bands_in_rep && lstnames.Contains(item.Name))
                        ((item as BandBase).Visible) = vis;
                    else
                        if (change_all_bands_in_rep)
                            ((item as BandBase).Visible) = lstnames.Contains(item.Name) ? vis : !vis;


                    // A hidden band, whether hidden now or already, also hides the matching bands
                    // among its direct ChildObjects. The outer loop visits nested objects too, so
                    // a child band reached later can have its visibility set again by the rule
                    // above.
                    if (!(item as BandBase).Visible)
                    {
                        foreach (Base itemSub in item.ChildObjects)
                        {
                            if (itemSub.GetType() == typeof(ReportTitleBand) ||
                                itemSub.GetType() == typeof(PageHeaderBand) ||
                                itemSub.GetType() == typeof(DataBand) ||
                                itemSub.GetType() == typeof(DataHeaderBand) ||
                                itemSub.GetType() == typeof(ChildBand))
                            {
                                (itemSub as BandBase).Visible = false;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns the contact hours of discipline id_disc from plds.ПланыНовыеЧасы, rounded to 2
        /// decimals. It sums Количество over rows with КодТипаЧасов 1, no or zero Сессия, and the
        /// work-type clause from GetINContactR.
        /// </summary>
        private double GetKontactR(int id_disc, string sINCont)
        {
            if (PRow == null)
                return 0;

            // An empty clause means no work type is marked contact, so the result is 0 rather than
            // the total of all hours.
            if (sINCont == "")
                return 0;

            return Math.Round((double)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Sum(Количество)",
                "КодОбъекта = " + id_disc.ToString() + " AND КодТипаЧасов = 1 AND (Сессия is NULL or Сессия = 0) " + sINCont)), 2);
        }

        /// <summary>
        /// Builds the work-type clause used by GetKontactR from reference rows flagged Контактный.
        /// A NULL flag counts as not contact. Example: codes 1 and 3 give " AND КодВидаРаботы IN
        /// (1, 3)".
        /// </summary>
        private string GetINContactR()
        {
            string res = "";
            foreach (dsSOLBEFEN.СправочникВидыРаботRow it in plds.СправочникВидыРабот.Select())
            {
                if (!it.IsКонтактныйNull() && it.Контактный)
                    res += (res == "" ? "" : ", ") + it.Код.ToString();
            }
            if (res != "")
                res = " AND КодВидаРаботы IN (" + res + ")";

            return res;
        }

        /// <summary>
        /// Adds one table row per distinct included discipline of the teacher in ksrow. The
        /// teacher-level cells are written only in the first row and merged down with RowSpan.
        /// Every dtKadr row summed is recorded in lstUsed by Код, so the caller can tell which rows
        /// are already in the table.
        /// </summary>
        private void AddKadrRow(Table.TableObject tbl, int nrow, DataRow ksrow, DataTable dtKadr, ref List<int> lstUsed, bool asOldK, bool unionHours, bool is2024 = false)
        {
            // A null ksrow adds nothing and leaves lstUsed untouched.
            if (ksrow == null)
                return;

            int codePrep = (int)ksrow["КодПреподавателя"];
            // lstUsed is passed by ref so a list created here is handed back to the caller.
            if (lstUsed == null)
                lstUsed = new List<int>();

            string fio = "";
            string rectext = "";
            string dolgtext = "";
            string scientftext = "";
            string scientvtext = "";
            string prepdo = "";
            string obrazov = "";
            string prepdpo = "";
            // ligota and dogovor default to "нет" and are shown as-is unless replaced below.
            string ligota = "нет";
            string dogovor = "нет";
            string recr = "";

            // modePrep switches what columns 4 and 5 show when asOldK is false. PRow is read here
            // without the null check that GetKontactR has.
            var modePrep = PRow.КодУровняОбразования == 6 || PRow.КодУровняОбразования == 4;

            // A codePrep of 0 skips everything below, so no rows are added for that entry.
            if (codePrep != 0)
            {
                fio = Convert.ToString(Global.ExecuteScalar("SELECT (Фамилия + ' ' + Имя + ' ' + Отчество) As FIO " +
                    " From [Преподаватели] WHERE Код = " + codePrep.ToString()));

                // ПедСтаж is read when either asOldK or is2024 is set. It is only normalised to
                // "нет" inside the asOldK branch further down.
                if (asOldK | is2024)
                    ligota = Convert.ToString(Global.ExecuteScalar("SELECT ПедСтаж " +
                        "From [Преподаватели] WHERE Код = " + codePrep.ToString()));

                // Reads only the teacher's positions referenced by НагрузкаКСДисциплины for the
                // КодКС of dtKadr's first row, so dtKadr must have at least one row.
                var dr = Global.FillDT("SELECT *  " +
                    "From ПреподавателиКафедры INNER JOIN " +
                    " СправочникДолжности ON ПреподавателиКафедры.КодДолжности = СправочникДолжности.Код " +
                    " WHERE ПреподавателиКафедры.КодПреподавателя = " + codePrep.ToString() +
                    " AND ПреподавателиКафедры.Код In (Select КодДолжности From НагрузкаКСДисциплины Where КодКС = " + dtKadr.Rows[0]["КодКС"].ToString() + ")", null);


                // Duplicates are dropped with a substring test. A position name already contained
                // in the text gathered so far is skipped, even if it is only part of a longer
                // name.
                foreach (DataRow itr in dr.Rows)
                {
                    recr = GetRecruitment(itr["Совместительство"].ToString());
                    if (!rectext.Contains(recr))
                        rectext += (rectext != "" ? "\r\n\r\n" : "") + recr;

                    if (!dolgtext.Contains(itr["НазваниеДолжности"].ToString()))
                        dolgtext += (dolgtext != "" ? ", " : "") + itr["НазваниеДолжности"].ToString();
                }

                var dts = Global.FillDT("SELECT НагрузкаПреподУченаяСтепень.КодПреподавателя, СправочникУченаяСтепень.УченаяСтепень, " +
                    " НагрузкаПреподУченаяСтепень.Дата, НагрузкаПреподУченаяСтепень.НомерДокумента " +
                        "FROM НагрузкаПреподУченаяСтепень INNER JOIN " +
                        " СправочникУченаяСтепень ON НагрузкаПреподУченаяСтепень.КодСтепени = dbo.СправочникУченаяСтепень.Код " +
                        "WHERE КодПреподавателя = " + codePrep.ToString(), null);

                // Degrees are listed comma-separated after the prefix, and "отсутствует" is used
                // when the teacher has none.
                scientftext = "ученая степень - ";
                if (dts.Rows.Count > 0)
                {
                    int nrst = 0;
                    foreach (DataRow itr in dts.Rows)
                    {
                        scientftext += (++nrst > 1 ? ", " : "") + (itr["УченаяСтепень"].ToString());
                    }
                }
                else
                    scientftext += "отсутствует";

                dts = Global.FillDT("SELECT НагрузкаПреподУченоеЗвание.КодПреподавателя, " +
                    " СправочникУченыеЗвания.УченоеЗвание, НагрузкаПреподУченоеЗвание.Дата, " +
                    " НагрузкаПреподУченоеЗвание.Номер " +
                     "FROM НагрузкаПреподУченоеЗвание INNER JOIN " +
                     " СправочникУченыеЗвания ON НагрузкаПреподУченоеЗвание.КодЗвания = СправочникУченыеЗвания.Код " +
                     "WHERE КодПреподавателя = " + codePrep.ToString(), null);

                scientvtext = "ученое звание - ";
                if (dts.Rows.Count > 0)
                {
                    int nrst = 0;
                    foreach (DataRow itr in dts.Rows)
                    {
                        scientvtext += (++nrst > 1 ? ", " : "") + itr["УченоеЗвание"].ToString();
                    }
                }
                else
                    scientvtext += "отсутствует";

                // Education, DPO and the combined position/degree/title text are built only for
                // the asOldK layout.
                if (asOldK)
                {
                    prepdo = "Должность - " + (dolgtext == "" ? "отсутствует" : dolgtext) + ", " +
                         scientftext + ", " + scientvtext;

                    dts = Global.FillDT("SELECT * " +
                    "FROM НагрузкаПреподОбразование " +
                    "WHERE КодПреподавателя = " + codePrep.ToString(), null);

                    if (dts.Rows.Count > 0)
                    {
                        int nrst = 0;
                        foreach (DataRow itr in dts.Rows)
                        {
                            // Each education entry is "Специальность, Квалификация", and entries
                            // are joined with "; ". A NULL Специальность with a qualification
                            // leaves the entry starting with ", ".
                            obrazov += (++nrst > 1 ? "; " : "") +
                                (itr.IsNull("Специальность") ? "" : itr["Специальность"].ToString().Trim()) +
                                (itr.IsNull("Квалификация") ? "" : ", " + itr["Квалификация"].ToString().Trim());
                        }
                    }

                    prepdpo = GetPrepDPO(codePrep);

                    // "0" or an empty ПедСтаж is shown as "нет". With is2024 alone, this step is
                    // skipped and a "0" stays as it is.
                    if (ligota == "0" || ligota == "")
                        ligota = "нет";

                    if (dogovor == "0" || dogovor == "")
                        dogovor = "нет";
                }

                // The cells of the first row are kept so their RowSpan can be widened once the
                // number of disciplines is known.
                Table.TableCell cl1 = null;

                var nr = 0;
                float kontactr = 0;
                float shrate = 0;
                Table.TableCell cl3 = null;
                Table.TableCell cl4 = null;
                Table.TableCell cl5 = null;
                Table.TableCell cl6 = null;
                Table.TableCell cl7 = null;
                Table.TableCell cl8 = null;
                Table.TableCell cl9 = null;

                var discName = "";

                // Distinct discipline codes for this teacher among included rows, in ascending
                // order. Rows with a NULL КодДисциплины are excluded.
                var dtDisc = new DataView(dtKadr, "Включить = 1 AND КодДисциплины is not null AND КодПреподавателя = " + codePrep.ToString(),
                    "КодДисциплины ASC", DataViewRowState.CurrentRows).ToTable(true, new string[] { "КодДисциплины" });

                foreach (DataRow itD in dtDisc.Rows)
                {
                    nr++;
                    discName = Convert.ToString(Global.ExecuteScalar("SELECT Дисциплина  " +
                        "From [ПланыДисциплины] WHERE Код = " + itD["КодДисциплины"].ToString()));

                    // With unionHours, the totals run across all disciplines and are printed only
                    // on the last row. Otherwise they restart for each discipline. Example: A (10
                    // h, 0.1) and B (20 h, 0.2) give rows "" then 30 / 0.3, or 10 / 0.1 and 20 /
                    // 0.2 without unionHours.
                    if (nr == 1 || !unionHours)
                    {
                        kontactr = 0;
                        shrate = 0;
                    }

                    // Both fields must unbox to float, otherwise the cast throws.
                    foreach (DataRow kadrRow in dtKadr.Select("Включить = 1 AND КодДисциплины = " + itD["КодДисциплины"].ToString()  
                        + " AND КодПреподавателя = " + codePrep.ToString()))
                    {
                        kontactr += (float)Global.GetValueIsDBNull(kadrRow["КонтактнаяРабота"]);
                        shrate += (float)Global.GetValueIsDBNull(kadrRow["ДоляСтавки"]);

                        // Each Код is added once, even when the same row is seen again under
                        // another discipline.
                        if (!lstUsed.Contains((int)kadrRow["Код"]))
                            lstUsed.Add((int)kadrRow["Код"]);
                    }

                    Table.TableRow row = new Table.TableRow();

                    // Only the first row carries the number. The is2024 layout leaves the number
                    // cell blank and drops its top and bottom borders.
                    if (nr == 1)
                        cl1 = AddRowCell(row, is2024 ? "" : nrow.ToString(), HorzAlign.Center, VertAlign.Top, is2024 ? BorderLines.Left | BorderLines.Right : BorderLines.All, true);
                    else
                        AddRowCell(row, "", HorzAlign.Center, VertAlign.Top, is2024 ? BorderLines.Left | BorderLines.Right : BorderLines.All, true);
                    
                    // Border pattern shared with the hours and rate cells. The first of several
                    // rows is open at the bottom, the last is open at the top, middle rows are
                    // open at both ends, and a single row is boxed. This way a group looks like
                    // one tall cell without merging.
                    AddRowCell(row, discName, HorzAlign.Left, VertAlign.Top,
                        nr == 1 && nr != dtDisc.Rows.Count ? BorderLines.Left | BorderLines.Top | BorderLines.Right :
                         nr != 1 && nr == dtDisc.Rows.Count ? BorderLines.Left | BorderLines.Bottom | BorderLines.Right :
                         nr == 1 && nr == dtDisc.Rows.Count ? BorderLines.All : BorderLines.Left | BorderLines.Right, true);
                    if (nr == 1)
                        cl3 = AddRowCell(row, fio, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    else
                        AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    
                    // Column 4 shows recruitment for asOldK, the position for modePrep, and
                    // recruitment otherwise. Column 5 shows prepdo for asOldK, recruitment for
                    // modePrep, and degree plus title otherwise.
                    if (nr == 1)
                        cl4 = AddRowCell(row, asOldK ? rectext : modePrep ? "Должность - " + (dolgtext == "" ? "отсутствует" : dolgtext) : rectext, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    else
                        AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    
                    if (nr == 1)
                        cl5 = AddRowCell(row, asOldK ? prepdo : modePrep ? rectext : scientftext + ", " + scientvtext, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    else
                        AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);

                    // The asOldK layout without is2024 puts education and DPO before the hours and
                    // ПедСтаж and dogovor after. The is2024 layout puts ПедСтаж before the hours.
                    // This matches the cell order of the string-only AddKadrRow overload.
                    if (asOldK && !is2024)
                    {
                        if (nr == 1)
                            cl6 = AddRowCell(row, obrazov, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                        else
                            AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                        
                        if (nr == 1)
                            cl7 = AddRowCell(row, prepdpo, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                        else
                            AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    }

                    if (is2024)
                    {
                        if (nr == 1)
                            cl9 = AddRowCell(row, ligota, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
                        else
                            AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    }

                    // The float is rounded to 4 places as a double, and ToStr turns a zero total
                    // into an empty cell.
                    AddRowCell(row, 
                        !unionHours || nr == dtDisc.Rows.Count ?
                        ToStr(Math.Round(kontactr, 4)) : "",
                        HorzAlign.Center, VertAlign.Top, nr == 1 && nr != dtDisc.Rows.Count ? BorderLines.Left | BorderLines.Top | BorderLines.Right :
                         nr != 1 && nr == dtDisc.Rows.Count ? BorderLines.Left | BorderLines.Bottom | BorderLines.Right :
                         nr == 1 && nr == dtDisc.Rows.Count ? BorderLines.All : BorderLines.Left | BorderLines.Right, true);
                    AddRowCell(row,
                        !unionHours || nr == dtDisc.Rows.Count ?
                        ToStr(Math.Round(shrate, 4)) : "", HorzAlign.Center, VertAlign.Top,
                        nr == 1 && nr != dtDisc.Rows.Count ? BorderLines.Left | BorderLines.Top | BorderLines.Right :
                         nr != 1 && nr == dtDisc.Rows.Count ? BorderLines.Left | BorderLines.Bottom | BorderLines.Right :
                         nr == 1 && nr == dtDisc.Rows.Count ? BorderLines.All : BorderLines.Left | BorderLines.Right, true);
                    if (asOldK && !is2024)
                    {
                        if (nr == 1)
                            cl8 = AddRowCell(row, ligota, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
                        else
                            AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                        
                        if (nr == 1)
                            cl9 = AddRowCell(row, dogovor, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
                        else
                            AddRowCell(row, "", HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                    }

                    row.AutoSize = true;

                    tbl.Rows.Add(row);
                }
                // Merging is needed only with two or more rows. The blank cells in the later rows
                // lie under the merged first-row cells. If dtDisc is empty, nr stays 0 and no rows
                // are added.
                if (nr > 1)
                {
                    cl1.RowSpan = nr;
                    cl3.RowSpan = nr;
                    cl4.RowSpan = nr;
                    cl5.RowSpan = nr;

                    // cl9 holds the ПедСтаж cell in the is2024 layout and the dogovor cell in the
                    // asOldK layout, so whichever was filled gets the span.
                    if(is2024)
                        cl9.RowSpan = nr;

                    if (asOldK && !is2024)
                    {
                        cl6.RowSpan = nr;
                        cl7.RowSpan = nr;
                        cl8.RowSpan = nr;
                        cl9.RowSpan = nr;
                    }
                }
            }
        }

        /// <summary>
        /// Only an exact zero becomes "", so report cells stay blank instead of showing 0.
        /// </summary>
        private string ToStr(double val)
        {
            if (val == 0)
                return "";
            else 
                return val.ToString();
        }

        /// <summary>
        /// Maps the first character of the code. Latin "e" or Cyrillic "е" means external, "i"
        /// means internal, and "h" or "g" means a civil-law contract. Any other non-empty value
        /// means main place of work, and empty gives "". The test is case-sensitive, so "E" falls
        /// through to main place of work.
        /// </summary>
        private string GetRecruitment(string recruitment)
        {
            if (recruitment.StartsWith("e") || recruitment.StartsWith("е"))
                return "На условиях внешнего совместительства";
            else
                if (recruitment.StartsWith("i"))
                return "На условиях внутреннего совместительства";
            else
                if (recruitment.StartsWith("h") ||
                recruitment.StartsWith("g"))
                return "На условиях договора ГПХ";
            else
                if (recruitment != "")
                return "По основному месту работы";
            else
                return "";
        }

        /// <summary>
        /// Single-row variant for one discipline and one position record (iddolgprep). It gathers
        /// the same teacher text as the ksrow overload and hands it to the overload that only
        /// creates cells. The returned row and the cell1/cell2 outs let the caller merge cells
        /// across rows.
        /// </summary>
        private Table.TableRow AddKadrRow(Table.TableObject tbl, int nrow, string disc, int idprep, int iddolgprep,
            float hours, float stavpercent, out Table.TableCell cell1, out Table.TableCell cell2, bool has_step, bool asOldK, bool is2024 = false)
        {
            string fio = "";
            string rectext = "";
            string dolgtext = "";
            string scientftext = "";
            string scientvtext = "";
            string obrazov = "";
            string prepdpo = "";
            string ligota = "нет";
            string dogovor = "нет";

            if (idprep != 0)
            {
                fio = Convert.ToString(Global.ExecuteScalar("SELECT (Фамилия + ' ' + Имя + ' ' + Отчество) As FIO " +
                    " From [Преподаватели] WHERE Код = " + idprep.ToString()));

                if (asOldK | is2024)
                    ligota = Convert.ToString(Global.ExecuteScalar("SELECT ПедСтаж " +
                        "From [Преподаватели] WHERE Код = " + idprep.ToString()));

                // A LEFT JOIN on the exact position code, unlike the ksrow overload's INNER JOIN
                // over all KS positions.
                var dr = Global.FillDT("SELECT *  " +
                    "From ПреподавателиКафедры LEFT JOIN " +
                    " СправочникДолжности ON ПреподавателиКафедры.КодДолжности = СправочникДолжности.Код " +
                    " WHERE ПреподавателиКафедры.КодПреподавателя = " + idprep.ToString() +
                    " AND ПреподавателиКафедры.Код = " + iddolgprep.ToString(), null);

                // Only the first matching record is used for recruitment and position, and no row
                // leaves both empty.
                if (dr.Rows.Count > 0)
                {
                    rectext = GetRecruitment(dr.Rows[0]["Совместительство"].ToString());

                    dolgtext = "Должность - " + (dr.Rows[0]["НазваниеДолжности"].ToString() == "" ? "отсутствует" : dr.Rows[0]["НазваниеДолжности"].ToString());

                }

                var dts = Global.FillDT("SELECT НагрузкаПреподУченаяСтепень.КодПреподавателя, СправочникУченаяСтепень.УченаяСтепень, " +
                    " НагрузкаПреподУченаяСтепень.Дата, НагрузкаПреподУченаяСтепень.НомерДокумента " +
                        "FROM НагрузкаПреподУченаяСтепень INNER JOIN " +
                        " СправочникУченаяСтепень ON НагрузкаПреподУченаяСтепень.КодСтепени = dbo.СправочникУченаяСтепень.Код " +
                        "WHERE КодПреподавателя = " + idprep.ToString(), null);

                scientftext = "ученая степень - ";
                // When has_step is false, the degree shows "отсутствует" even if degrees are
                // recorded.
                if (has_step && dts.Rows.Count > 0)
                {
                    int nrst = 0;
                    foreach (DataRow itr in dts.Rows)
                    {
                        scientftext += (++nrst > 1 ? ", " : "") + (itr["УченаяСтепень"].ToString());
                    }
                }
                else
                    scientftext += "отсутствует";

                dts = Global.FillDT("SELECT НагрузкаПреподУченоеЗвание.КодПреподавателя, " +
                    " СправочникУченыеЗвания.УченоеЗвание, НагрузкаПреподУченоеЗвание.Дата, " +
                    " НагрузкаПреподУченоеЗвание.Номер " +
                    "FROM НагрузкаПреподУченоеЗвание INNER JOIN " +
                    " СправочникУченыеЗвания ON НагрузкаПреподУченоеЗвание.КодЗвания = СправочникУченыеЗвания.Код " +
                    "WHERE КодПреподавателя = " + idprep.ToString(), null);

                scientvtext = "ученое звание - ";
                if (dts.Rows.Count > 0)
                {
                    int nrst = 0;
                    foreach (DataRow itr in dts.Rows)
                    {
                        scientvtext += (++nrst > 1 ? ", " : "") + itr["УченоеЗвание"].ToString();
                    }
                }
                else
                    scientvtext += "отсутствует";

                if (asOldK)
                {
                    dts = Global.FillDT("SELECT * " +
                        "FROM НагрузкаПреподОбразование " +
                        "WHERE КодПреподавателя = " + idprep.ToString(), null);

                    if (dts.Rows.Count > 0)
                    {
                        int nrst = 0;
                        foreach (DataRow itr in dts.Rows)
                        {
                            obrazov += (++nrst > 1 ? "; " : "") +
                                (itr.IsNull("Специальность") ? "" : itr["Специальность"].ToString().Trim()) +
                                (itr.IsNull("Квалификация") ? "" : ", " + itr["Квалификация"].ToString().Trim());
                        }
                    }

                    prepdpo = GetPrepDPO(idprep);

                    if (ligota == "0" || ligota == "")
                        ligota = "нет";

                    if (dogovor == "0" || dogovor == "")
                        dogovor = "нет";
                }
            }
            // PRow is dereferenced even when idprep is 0.
            var modePrep = PRow.КодУровняОбразования == 6 || PRow.КодУровняОбразования == 4;

            // Empty parts are dropped before joining, but the degree and title texts always have
            // their prefixes, so only dolgtext can disappear. Hours are rounded to 2 places and
            // the rate to 4, and zero becomes "". ligota and dogovor go into the cl10 and cl11
            // slots.
            var roww = AddKadrRow(tbl, nrow, disc, fio, asOldK ? rectext : modePrep ? dolgtext : rectext,
                    asOldK ? string.Join(", ", new string[] { dolgtext, scientftext, scientvtext }.Where(it => it != "")) 
                    : ( modePrep ? rectext : string.Join(", ", new string[] { scientftext, scientvtext }.Where(it => it != "")) ),
                    obrazov, prepdpo,
                    hours == 0 ? "" : Math.Round(hours, 2).ToString(),
                    stavpercent == 0 ? "" : Math.Round(stavpercent, 4).ToString(), ligota, dogovor,
                    out cell1, out cell2, asOldK, is2024);

            return roww;
        }

        /// <summary>
        /// Builds the further-training text for a teacher, grouped by ФормаПрограммы. Returns ""
        /// when no qualifying rows exist.
        /// </summary>
        private string GetPrepDPO(int idprep)
        {
            string dogovor = "";
            string sIN = "";

            // The year window starts at the current year and goes back 3 years after July, or 4
            // years otherwise. Example: current year Y with month 9 gives Y down to Y-3, and month
            // 5 gives Y down to Y-4.
            for (int y = DateTime.Now.Year; y >= DateTime.Now.Year - (DateTime.Now.Month > 7 ? 3 : 4); y--)
            {
                sIN += (sIN != "" ? " OR " : "") + "УчебныйГод like '%" + y.ToString() + "%'";
            }
            // Professional retraining rows are kept whatever their year. Other forms must have an
            // УчебныйГод containing one of the window years as text.
            sIN = " AND (ISNULL(ФормаПрограммы, '') = 'Профессиональная переподготовка' OR " + sIN + ")";
            var dts = Global.FillDT("SELECT *  " +
                    "From [ПреподавателиПовышенияКвалификации] WHERE КодПреподавателя = " + idprep.ToString() +
                    " AND ISNULL(ФормаПрограммы, '') <> '' " + sIN + " Order by ФормаПрограммы",
                    null);

            if (dts.Rows.Count > 0)
            {
                dogovor = "";
                // Both keys start out with empty text and are dropped from the output unless a row
                // of that form is found.
                Dictionary<string, string> allform = new Dictionary<string, string>();

                allform.Add("Профессиональная переподготовка", "");
                allform.Add("Курсы повышения квалификации", "");

                string sform = "";
                string val_form = "";
                foreach (DataRow itr in dts.Rows)
                {
                    // Entry layout is: year, "document", "program", hours with "ч.", place.
                    // Separators depend on the text gathered so far, so an empty field can still
                    // leave a separator behind.
                    sform = itr["УчебныйГод"].ToString();
                    sform += (sform != "" ? ", " : "") + (itr["РеквизитыДокумента"].ToString() == "" ? "" : "\"" + itr["РеквизитыДокумента"].ToString() + "\"");
                    sform += (sform != "" ? " " : "") + (itr["Программа"].ToString() == "" ? "" : "\"" + itr["Программа"].ToString() + "\""); 
                    sform += (sform != "" ? ", " : "") + (itr["ОбъёмЧасов"].ToString() == "" ? "" : itr["ОбъёмЧасов"].ToString() + " ч.");
                    sform += (sform != "" ? ", " : "") + itr["МестоПрохождения"].ToString();
                    // Rows of a known form are joined with a blank line, and any other form
                    // becomes a new key holding its first entry.
                    if (allform.ContainsKey(itr["ФормаПрограммы"].ToString()))
                    {
                        val_form = allform[itr["ФормаПрограммы"].ToString()];
                        val_form += (val_form != "" ? "\r\n\r\n" : "") + sform;
                        allform[itr["ФормаПрограммы"].ToString()] = val_form;
                    }
                    else
                        allform.Add(itr["ФормаПрограммы"].ToString(), sform);
                }

                // Each non-empty form prints as its name, a colon and a line break, then its
                // entries. Forms are separated by blank lines.
                foreach (string key in allform.Keys)
                {
                    val_form = allform[key];
                    if (val_form != "")
                        dogovor += (dogovor != "" ? "\r\n\r\n" : "") + (key != "" ? key + ":\r\n" : "")
                            + val_form;
                }
            }

            return dogovor;
        }

        /// <summary>
        /// Layout without the education, DPO and extra columns (asOld false). The is2024 layout
        /// still gets an empty cl10 cell before the hours and rate.
        /// </summary>
        private Table.TableRow AddKadrRow(Table.TableObject tbl, int nrow, string disc, string cl3text, string cl4text, string cl5text, string cl8text, string cl9text,
            out Table.TableCell cell1, out Table.TableCell cell2, bool is2024 = false)
        {
            return AddKadrRow(tbl, nrow, disc, cl3text, cl4text, cl5text, "", "", cl8text, cl9text, "", "", out cell1, out cell2, false, is2024);
        }

        /// <summary>
        /// Creates one row of cells. asOld without is2024 gives 11 cells, is2024 gives 8 with cl10
        /// placed before cl8 and cl9, and neither gives 7. These counts match the layouts written
        /// by the ksrow AddKadrRow. cell1 (number) and cell2 (discipline) are returned so callers
        /// can set RowSpan.
        /// </summary>
        private Table.TableRow AddKadrRow(Table.TableObject tbl, int nrow, string disc, string cl3text, string cl4text, string cl5text,
            string cl6text, string cl7text, string cl8text, string cl9text,
            string cl10text, string cl11text,
            out Table.TableCell cell1, out Table.TableCell cell2, bool asOld = true, bool is2024 = false)
        {
            Table.TableRow row = new Table.TableRow();

            // As in the ksrow overload, the is2024 layout blanks the number and leaves only side
            // borders so stacked rows read as one block.
            cell1 = AddRowCell(row, is2024 ? "" : nrow.ToString(), HorzAlign.Center, VertAlign.Top, is2024? BorderLines.Left | BorderLines.Right : BorderLines.All, true);
            cell2 = AddRowCell(row, disc, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl3text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl4text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl5text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            if (asOld && !is2024)
            {
                AddRowCell(row, cl6text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
                AddRowCell(row, cl7text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            }

            if (is2024)
            {
                AddRowCell(row, cl10text, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
            }

            AddRowCell(row, cl8text, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl9text, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
            if (asOld && !is2024)
            {
                AddRowCell(row, cl10text, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
                AddRowCell(row, cl11text, HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
            }

            // AutoSize lets the row grow in height to fit multi-line text such as the DPO list.
            row.AutoSize = true;

            tbl.Rows.Add(row);

            return row;
        }

        /// <summary>
        /// Creates an 8-cell row in which only the number is centred and all cells are fully
        /// bordered. The first two cells are returned through the outs.
        /// </summary>
        private Table.TableRow AddNRukRow(Table.TableObject tbl, int nrow, string fio,
          string cl3text, string cl4text, string cl5text, string cl6text, string cl7text, string cl8text,
          out Table.TableCell cell1, out Table.TableCell cell2)
        {
            Table.TableRow row = new Table.TableRow();

            cell1 = AddRowCell(row, nrow.ToString(), HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
            cell2 = AddRowCell(row, fio, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl3text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl4text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl5text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl6text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl7text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl8text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);

            row.AutoSize = true;

            tbl.Rows.Add(row);

            return row;
        }

        /// <summary>
        /// Creates a 5-cell row: number, fio and the three given texts. The first two cells are
        /// returned through the outs.
        /// </summary>
        private Table.TableRow AddPOrgRow(Table.TableObject tbl, int nrow, string fio,
          string cl3text, string cl4text, string cl6text, out Table.TableCell cell1, out Table.TableCell cell2)
        {
            Table.TableRow row = new Table.TableRow();

            cell1 = AddRowCell(row, nrow.ToString(), HorzAlign.Center, VertAlign.Top, BorderLines.All, true);
            cell2 = AddRowCell(row, fio, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl3text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl4text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);
            AddRowCell(row, cl6text, HorzAlign.Left, VertAlign.Top, BorderLines.All, true);

            row.AutoSize = true;

            tbl.Rows.Add(row);

            return row;
        }

        /// <summary>
        /// Convenience form that throws away the two cell outs and passes fully bordered cells.
        /// </summary>
        private Table.TableRow AddMTURow(Table.TableObject tbl, int nrow, string disc,
            string mtuinfo, string adress)
        {
            Table.TableCell cell1 = null;
            Table.TableCell cell2 = null;

            return AddMTURow(tbl, nrow, disc, mtuinfo, adress, out cell1, out cell2, BorderLines.All);
        }
    }
}
