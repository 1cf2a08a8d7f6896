/*
 * Merges data from a second clsWorkSpace, opened from a file or an ID, into the current plan held
 * in plds and keyed by PRow. Source disciplines are matched to local ones through FindDisc and
 * FindAnalogDisc, which run DataTable.Select filters from strictest to loosest. Matched rows then
 * receive departments, sections and periods. Departments, professional standards, competencies and
 * rooms are matched by natural fields such as Номер, name or checked columns, and source keys are
 * translated into local keys through dictionaries before link rows are written. GetUnitsArr and
 * GetUnitsDV build one filter over the plan's ПланыСтроки.
 */
using System;


using System.Collections.Generic;


using System.Data;

using System.Data.SqlClient;

using System.Xml;

using System.Xml.Serialization;


using System.Security.Cryptography;

using System.Linq;

using FastReport;

using FastReport.Utils;

using FastReport.Data;

using FastReport.Dialog;

using FastReport.Barcode;

using FastReport.Table;

using FastReport.Export.RichText;

using SOLBEFEN;



namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {

        #region Методы POST-обработки

        #region Методы для вызова из обработчиков post обработки после импорта

        /// <summary>
        /// Finds the row in sds (plds when null) that best stands for su, or returns null.
        /// Candidates come from the first filter in the cascade below that yields rows. When
        /// several remain they are narrowed by exact КодООП, then by ТрудоемкостьКредитов, and by
        /// ВидПрактики for ТипОбъекта 3. A row whose Код equals su.Код is preferred, otherwise the
        /// first in Код order.
        /// </summary>
        public dsSOLBEFEN.ПланыСтрокиRow FindDisc(dsSOLBEFEN.ПланыСтрокиRow su, dsSOLBEFEN sds = null)
        {
            if (sds == null) sds = plds;
            // Base filter: same Дисциплина and same ТипОбъекта, with null tested by "is null".
            // Single quotes are doubled so the value fits inside the quoted filter literal, e.g.
            // O'Neil becomes O''Neil.
            string fltr = "Дисциплина = '" + su.Дисциплина.Replace("'", "''") + "'" +
                (su.IsТипОбъектаNull() ? " AND ТипОбъекта is null" : " AND ТипОбъекта = " + su.ТипОбъекта.ToString());
            // УровеньВложения follows the same null-aware rule, so a row with a level never
            // matches one without.
            if (!su.IsУровеньВложенияNull())
                fltr += " AND УровеньВложения = " + su.УровеньВложения.ToString();
            else 
                fltr += " AND УровеньВложения is null";
            // id_precondition is su's КодООП. The DefFilterOOPCode clause built from it forms
            // fltr2, and the one built from 0 forms fltr3, a fallback tried only when su's value
            // is nonzero.
            int id_precondition = (int)Global.GetValueIsDBNull(su["КодООП"]);
            string fltr2 = fltr + " AND " + DefFilterOOPCode("КодООП", id_precondition);
            string fltr3 = fltr + " AND " + DefFilterOOPCode("КодООП", 0);
            // Step one: same ДисциплинаКод plus fltr2. Every search sorts by Код ascending, so
            // "first" below means the lowest Код.
            string fltr_dc = "ДисциплинаКод = '" + su.ДисциплинаКод + "' AND " + fltr2;
            DataRow[] fdr = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
            // Step two, only for a nonzero КодООП: same ДисциплинаКод with the fltr3 clause.
            if (fdr.Length == 0 && id_precondition != 0)
            {
                fltr_dc = "ДисциплинаКод = '" + su.ДисциплинаКод + "' AND " + fltr3;
                fdr = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
            }
            if (fdr.Length == 0)
            {
                // Step three drops ДисциплинаКод and keeps name, type, level and the fltr2 clause.
                fltr_dc = fltr2;
                fdr = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
            }
            // Step four: as step three but with fltr3, again only for a nonzero КодООП.
            if (fdr.Length == 0 && id_precondition != 0)
            {
                fltr_dc = fltr3;
                fdr = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
            }
            if (fdr.Length == 0)
            {
                // Step five keeps only name and type and ignores level, code and КодООП.
                string fltr4 = "Дисциплина = '" + su.Дисциплина.Replace("'", "''") + "'" +
                (su.IsТипОбъектаNull() ? " AND ТипОбъекта is null" : " AND ТипОбъекта = " + su.ТипОбъекта.ToString());
                fltr_dc = fltr4;
                fdr = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
            }
            // Last resort when the first Планы row has no КодГрафика: match on name and
            // ДисциплинаКод regardless of type. fltr_dc is not reassigned here, so the narrowing
            // below extends the step-five filter.
            if (fdr.Length == 0 && sds.Планы.Count > 0 && sds.Планы[0].IsКодГрафикаNull())
                fdr = sds.ПланыСтроки.Select("Дисциплина = '" + su.Дисциплина.Replace("'", "''") + "' AND ДисциплинаКод = '" + su.ДисциплинаКод + "'", "Код ASC");

            if (fdr.Length > 0)
            {
                // A single candidate is returned without further narrowing.
                if (fdr.Length == 1) return (dsSOLBEFEN.ПланыСтрокиRow)fdr[0];
                // The narrowing appends an exact КодООП test to the filter that produced the
                // candidates. E.g. three candidates with КодООП 4, 7 and null, and su.КодООП = 7,
                // leave one row, which is returned.
                fltr_dc += su.IsКодООПNull() ? " AND КодООП is null" : " AND КодООП = " + su.КодООП;
                DataRow[] fdr1 = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
                if (fdr1.Length > 0)
                {
                    if (fdr1.Length == 1) return (dsSOLBEFEN.ПланыСтрокиRow)fdr1[0];
                    // Second narrowing: same ТрудоемкостьКредитов, plus same ВидПрактики when su's
                    // ТипОбъекта is 3.
                    fltr_dc += (su.IsТрудоемкостьКредитовNull() ? " AND ТрудоемкостьКредитов is null" : " AND ТрудоемкостьКредитов = " + su.ТрудоемкостьКредитов) +
                        (su.IsТипОбъектаNull() || su.ТипОбъекта != 3 ? "" : " AND ВидПрактики = " + su.ВидПрактики);
                    DataRow[] fdr2 = sds.ПланыСтроки.Select(fltr_dc, "Код ASC");
                    if (fdr2.Length > 0)
                    {
                        // A row with su's own Код wins, which matters when su itself lives in sds;
                        // otherwise the lowest Код is taken.
                        foreach (dsSOLBEFEN.ПланыСтрокиRow it in fdr2)
                            if (it.Код == su.Код) return it;
                        return (dsSOLBEFEN.ПланыСтрокиRow)fdr2[0];
                    }
                    else 
                    {
                        // The credit test removed every row, so the choice falls back to the
                        // КодООП-narrowed set.
                        foreach (dsSOLBEFEN.ПланыСтрокиRow it in fdr1)
                            if (it.Код == su.Код) return it;
                        return (dsSOLBEFEN.ПланыСтрокиRow)fdr1[0];
                    }
                }
                else
                {
                    // The КодООП test removed every row, so the choice is made among the original
                    // candidates.
                    foreach (dsSOLBEFEN.ПланыСтрокиRow it in fdr)
                        if (it.Код == su.Код) return it;
                    return (dsSOLBEFEN.ПланыСтрокиRow)fdr[0];
                }
            }
            return null;
        }

        /// <summary>
        /// Returns every row with su's exact name and type. When there are none, the first
        /// same-type row whose name passes Global.EqualText against su's name with mode 2 is taken,
        /// and all rows sharing its exact name and type are returned. Otherwise the empty first
        /// result comes back.
        /// </summary>
        public dsSOLBEFEN.ПланыСтрокиRow[] FindAllAnalogDisc(dsSOLBEFEN.ПланыСтрокиRow su, dsSOLBEFEN sds = null)
        {
            if (sds == null) sds = plds;
            var data = FindDiscs(su, sds);
            if (data != null && data.Length > 0) return data;
            foreach (dsSOLBEFEN.ПланыСтрокиRow it in sds.ПланыСтроки.Select(su.IsТипОбъектаNull() ? "ТипОбъекта is null" : "ТипОбъекта = " + su.ТипОбъекта))
                if (Global.EqualText(it.Дисциплина, su.Дисциплина, 2))
                    return FindDiscs(it, sds);
            return data;
        }

        /// <summary>
        /// Unlike FindDisc, applies no level, code or КодООП conditions and no sort order.
        /// </summary>
        private dsSOLBEFEN.ПланыСтрокиRow[] FindDiscs(dsSOLBEFEN.ПланыСтрокиRow su, dsSOLBEFEN sds = null)
        {
            if (sds == null) sds = plds;
            string fltr = "Дисциплина = '" + su.Дисциплина.Replace("'", "''") + "'" +
                (su.IsТипОбъектаNull() ? " AND ТипОбъекта is null" : " AND ТипОбъекта = " + su.ТипОбъекта.ToString()); ;
            return (dsSOLBEFEN.ПланыСтрокиRow[])sds.ПланыСтроки.Select(fltr);
        }

        /// <summary>
        /// Ф-ия сопостввления закачоной дисциплины аналогу ее в конструкторе (особый вариант. Вызывается из FindAnalogDisc)
        /// </summary>
        /// <param name="su">данные из profMMISDBSQL</param>
        /// <param name="sds">Данные из MMISDBASP(если не указаны то берется текущая)</param>
        /// <returns></returns>
        private dsSOLBEFEN.ПланыСтрокиRow FindAnalogDisc(dsSOLBEFEN.ПланыСтрокиRow su, dsSOLBEFEN sds = null)
        {
            // su usually comes from another workspace. An exact match through FindDisc is tried
            // first.
            if (sds == null) sds = plds;
            //Ищем полностью подобную дисциплину
            dsSOLBEFEN.ПланыСтрокиRow result = FindDisc(su, sds);
            if (result != null) return result;
            // Fallback: the first same-type row whose name equals su's once spaces are removed
            // from both, e.g. "Data Bases" and "DataBases". FindDisc is then rerun with that local
            // row, so the same narrowing picks the final match.
            foreach (dsSOLBEFEN.ПланыСтрокиRow it in sds.ПланыСтроки.Select(su.IsТипОбъектаNull() ? "ТипОбъекта is null" : "ТипОбъекта = " + su.ТипОбъекта))
                if (Global.EqualText(it.Дисциплина.Replace(" ", ""), su.Дисциплина.Replace(" ", ""), 0))
                    return FindDisc(it, sds);
            return null;
        }

        /// <summary>
        /// Импорт в текущий план экз. практик из указанной своей базы (на конструкторе)
        /// </summary>
        /// <param name="file_name">Имя файла с load.mdb</param>
        /// <param name="change_always">Обновлять ли данные у существущих дисциплин пусты</param>
        public void ImportSeeUeksPr(string file_name, bool change_always, bool offline = false)
        {
            // With no current plan row nothing is imported. Otherwise the source workspace is
            // opened from file_name and handed to ImportSeePlanPr.
            if (PRow==null) return;

            //Добавляем часть плана из другой базы
            clsWorkSpace tsws = new clsWorkSpace(file_name, false, "", "", "", offline, null);
            ImportSeePlanPr(tsws);
            return;
        }

        /// <summary>
        /// Импорт профессиональных стандартов и их связей с компетенциями из другой базы
        /// </summary>
        /// <param name="sws">Другая база</param>
        /// <param name="option_select">Брать только отмеченные компетенции</param>
        /// <param name="id_profile">Код профиля для поиска компетенций</param>
        public void ImportPS(clsWorkSpace sws, bool option_select = false, int id_profile = 0)
        {
            // Runs four passes in order: groups, standards, a competency key map, then links that
            // depend on that map.
            if (sws == null) return;
            if (PRow == null) return;
            //Добавляем группы ПС, если их не существует
            foreach (dsSOLBEFEN.псГруппыRow rowGroupPS in sws.plds.псГруппы)
            {
                // Groups are matched by Код alone, and an existing local group with that Код is
                // left unchanged.
                if (plds.псГруппы.FindByКод(rowGroupPS.Код) == null)
                {
                    plds.псГруппы.ImportRow(rowGroupPS);
                }
            }
            FillPSDT(sws.plds, true);
            //Добавляем ПС и соответствия для ООП
            foreach (dsSOLBEFEN.ПланыПрофСтандартыRow rowb in sws.plds.ПланыПрофСтандарты.Select())
            {
                // Standards tied to a КодООП missing from the local ООП table are skipped; rows
                // without a КодООП go on.
                if (!rowb.IsКодООПNull() && plds.ООП.FindByКод(rowb.КодООП) == null) continue;
                    // rows is re-read for each source row, so standards added earlier in this loop
                    // count as existing.
                    DataRow[] rows = plds.ПланыПрофСтандарты.Select();
                    // need_add ends true only when some local row equals rowb, as text, in every
                    // column returned by Global.GetListColForCheck. A copy is added only when it
                    // ends false, which includes an empty local table.
                    bool need_add = rows.Length > 0;
                    foreach (dsSOLBEFEN.ПланыПрофСтандартыRow rowa in rows)
                    {
                        need_add = true;
                        foreach (string fname in Global.GetListColForCheck(plds.ПланыПрофСтандарты,true))
                        {
                            if (rowa[fname].ToString() != rowb[fname].ToString())
                            {
                                need_add = false;
                                break;
                            }
                        }
                        if (need_add) break;
                 }
                    if (!need_add)
                    {
                        dsSOLBEFEN.ПланыПрофСтандартыRow rowc = plds.ПланыПрофСтандарты.NewПланыПрофСтандартыRow();
                        // The copy takes every column except КодПлана, which is then pointed at
                        // the current plan.
                        Global.ImportDataRow(rowb, rowc, new string[] { "КодПлана" },false);
                        rowc.КодПлана = PRow.Код;
                        plds.ПланыПрофСтандарты.AddПланыПрофСтандартыRow(rowc);
                    }
                }
            //Добавляем компетенции
            SortedDictionary<int, int> translations = new SortedDictionary<int, int>();
            dsSOLBEFEN.ПланыКомпетенцииRow cs = null;
            // With option_select set and a Select column present, only rows whose Select is true
            // are taken, at both levels.
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow rowp in sws.plds.ПланыКомпетенции.Select("КодРодителя is null" + (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select" : "")))
            {
                if (!(rowp.RowState == DataRowState.Deleted || rowp.RowState == DataRowState.Detached))
                {
                    // кол-во уровней компетенции
                    cs = GetCmptByIndex(rowp, plds.ПланыКомпетенции, id_profile) as dsSOLBEFEN.ПланыКомпетенцииRow;
                    if (cs != null)
                    {
                        // The first mapping for a source Код is kept and later ones are ignored.
                        if (!translations.ContainsKey(rowp.Код))
                            translations.Add(rowp.Код, cs.Код);
                        foreach (dsSOLBEFEN.ПланыКомпетенцииRow rowc in sws.plds.ПланыКомпетенции.Select("КодРодителя=" + rowp.Код.ToString() + (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select" : "")))
                        {
                            dsSOLBEFEN.ПланыКомпетенцииRow newRow = GetCmptByIndexAndIDParent(rowc, cs.Код, plds.ПланыКомпетенции) as dsSOLBEFEN.ПланыКомпетенцииRow;
                            if (newRow != null && !translations.ContainsKey(rowc.Код))
                                translations.Add(rowc.Код, newRow.Код);
                        }
                    }
                }
            }
            //Добавляем взаимосвязи ПС и компетенций
            if (sws.plds.ПланыКомпетенцииПрофСтандарты != null)
            {
                foreach (dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow rowa in sws.plds.ПланыКомпетенцииПрофСтандарты)
                {
                    // A link is copied only if its competency was mapped and its standard appears
                    // in the source ПланыПрофСтандарты. The standard comes from КодПС directly or,
                    // when that is null, by climbing from КодОТФ, КодТФ or КодХФ through the
                    // parent rows to КодСтандарта. A link with none of the four codes passes.
                    if (translations.ContainsKey(rowa.КодКомпетенции))
                    {
                        if (!rowa.IsКодПСNull() ? sws.plds.ПланыПрофСтандарты.Select("КодПС=" + rowa.КодПС).Length > 0 :
                            !rowa.IsКодОТФNull() ? sws.plds.ПланыПрофСтандарты.Select("КодПС=" + rowa.псОбобщенныеФункцииRow.КодСтандарта).Length > 0 :
                            !rowa.IsКодТФNull() ? sws.plds.ПланыПрофСтандарты.Select("КодПС=" + rowa.псФункцииRow.псОбобщенныеФункцииRow.КодСтандарта).Length > 0 :
                            rowa.IsКодХФNull() || sws.plds.ПланыПрофСтандарты.Select("КодПС=" + rowa.псХарактеристикиФункцийRow.псФункцииRow.псОбобщенныеФункцииRow.КодСтандарта).Length > 0)
                        {
                            dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow rowb = plds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow();
                            // The new row copies everything except КодКомпетенции, which gets the
                            // mapped local Код.
                            Global.ImportDataRow(rowa, rowb, new string[] { "КодКомпетенции" }, false);
                            rowb.КодКомпетенции = translations[rowa.КодКомпетенции];
                            bool doneAdd = false;
                            // A local link under the same competency with equal КодГруппыПС,
                            // КодПС, КодОТФ, КодТФ and КодХФ counts as already present, and rowb
                            // is then left unadded.
                            foreach (dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow rowc in plds.ПланыКомпетенцииПрофСтандарты.Select("КодКомпетенции=" + translations[rowa.КодКомпетенции]))
                            {
                                if (Global.GetValueIsDBNull(rowa["КодГруппыПС"]) == Global.GetValueIsDBNull(rowc["КодГруппыПС"]) &&
                                    Global.GetValueIsDBNull(rowa["КодПС"]) == Global.GetValueIsDBNull(rowc["КодПС"]) &&
                                    Global.GetValueIsDBNull(rowa["КодОТФ"]) == Global.GetValueIsDBNull(rowc["КодОТФ"]) &&
                                    Global.GetValueIsDBNull(rowa["КодТФ"]) == Global.GetValueIsDBNull(rowc["КодТФ"]) &&
                                    Global.GetValueIsDBNull(rowa["КодХФ"]) == Global.GetValueIsDBNull(rowc["КодХФ"]))
                                {
                                    doneAdd = true;
                                    break;
                                }
                            }
                            if (!doneAdd)
                                plds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(rowb);
                        }
                    }
                }
            }

            return;
        }

        /// <summary>
        /// Импорт в текущий план кафедр из указанной своей базы (на конструкторе)
        /// </summary>
        /// <param name="file_name">Имя файла с load.mdb</param>
        /// <param name="change_always">Обновлять ли данные у существущих дисциплин пусты</param>
        public void ImportLinkOfKaf(string file_name, bool change_always, bool offline = false)
        {
            if (PRow == null) return;

            //Добавляем часть плана из другой базы
            clsWorkSpace tsws = new clsWorkSpace(file_name, false, "", "", "", offline, null);
            // Departments are merged first because the link pass finds them by Номер.
            ImportKafFromPlan(tsws);
            ImportLinkOfKaf(tsws, change_always);
        }

        /// <summary>
        /// Импорт в текущий план кафедр из БД (на билдере)
        /// </summary>
        /// <param name="change_always">Обновлять ли данные у существущих дисциплин пусты</param>
        public void ImportLinkOfKaf(int ID, bool change_always)
        {
            if (PRow == null) return;
            //Добавляем часть плана из другой базы
            clsWorkSpace tsws = new clsWorkSpace(ID, null);
            ImportKafFromPlan(tsws);
            ImportLinkOfKaf(tsws, change_always);
        }

        /// <summary>
        /// Returns the first non-deleted row whose Номер, as text, equals num. An empty num or a
        /// table without a Номер column gives null.
        /// </summary>
        private DataRow GetKafByNum(string num, DataTable dt)
        {
            if (num == "") return null;
            if (dt.Columns["Номер"] == null) return null;
            foreach (DataRow row in dt.Rows)
            {
                if (row.RowState != DataRowState.Deleted && row["Номер"].ToString() == num) return row;
            }
            return null;
        }

        /// <summary>
        /// Добавление кафедр из другой базы
        /// </summary>
        /// <param name="sws">Другая база</param>
        private void ImportKafFromPlan(clsWorkSpace sws)
        {
            // Source departments are matched to local ones by Номер. Matched rows get their fields
            // overwritten from the source, and the rest are imported as new rows.
            if (PRow == null) return;
            dsSOLBEFEN.КафедрыRow fdr = null;
            // AutoIncrement stays on only for this import. Its seed starts past the current
            // maximum: Max(Код) 57 gives 58, an empty table gives 1, and 10000 is used when rows
            // exist but Max yields no value.
            plds.Кафедры.КодColumn.AutoIncrement = true;
            plds.Кафедры.КодColumn.AutoIncrementStep = 1;
            object obj = plds.Кафедры.Compute("Max(Код)", "");
            if (obj != DBNull.Value)
            {
                plds.Кафедры.КодColumn.AutoIncrementSeed = Convert.ToInt32(obj) + 1;
            }
            else if (plds.Кафедры.Count == 0)
            {
                plds.Кафедры.КодColumn.AutoIncrementSeed = 1;
            }
            else
            {
                plds.Кафедры.КодColumn.AutoIncrementSeed = 10000;
            }
            foreach (dsSOLBEFEN.КафедрыRow rowa in sws.plds.Кафедры)
            {
                if (!(rowa.RowState == DataRowState.Deleted || rowa.RowState == DataRowState.Detached))
                {
                    fdr = GetKafByNum(rowa["Номер"].ToString(), plds.Кафедры) as dsSOLBEFEN.КафедрыRow;
                    if (fdr == null)
                    {
                        fdr = Global.ImportRow(rowa, plds.Кафедры, null, false) as dsSOLBEFEN.КафедрыRow;
                    }
                    else
                    {
                        Global.ImportDataRow(rowa, fdr, null, false);
                    }
                    // A Код_Факультета pointing to a faculty absent locally is cleared, so the row
                    // keeps no reference to a missing faculty.
                    if (fdr != null && !fdr.IsКод_ФакультетаNull() && plds.Факультеты.FindByКод(fdr.Код_Факультета) == null)
                        fdr.SetКод_ФакультетаNull();
                }
            }
            // Turned off again so rows added elsewhere later are not numbered automatically.
            plds.Кафедры.КодColumn.AutoIncrement = false;
        }

        /// <summary>
        /// Импорт кафедр к дисциплинам у существующих дисциплин
        /// </summary>
        /// <param name="sws">Другая база</param>
        private void ImportLinkOfKaf(clsWorkSpace sws, bool change_always)
        {
            // Expects ImportKafFromPlan to have run. Source department keys are translated to
            // local ones through the shared Номер, and departments with no local counterpart stay
            // out of the map.
            if (sws == null) return;
            SortedDictionary<int, int> translations = new SortedDictionary<int, int>();
            dsSOLBEFEN.КафедрыRow fdr = null;
            dsSOLBEFEN.ПланыСтрокиRow dr;
            foreach (dsSOLBEFEN.КафедрыRow rowa in sws.plds.Кафедры)
            {
                if (!(rowa.RowState == DataRowState.Deleted || rowa.RowState == DataRowState.Detached))
                {
                    fdr = GetKafByNum(rowa["Номер"].ToString(), plds.Кафедры) as dsSOLBEFEN.КафедрыRow;
                    if (fdr != null && !translations.ContainsKey(rowa.Код))
                        translations.Add(rowa.Код, fdr.Код);
                }
            }

            dr = null;
            // Each source row with a department is matched to a local discipline through
            // FindAnalogDisc against plds. The local КодКафедры is set only when the source
            // department was mapped, and only if change_always is true or the local value is
            // empty.
            foreach (dsSOLBEFEN.ПланыСтрокиRow ss in sws.plds.ПланыСтроки.Select("КодКафедры is not null"))
            {
                dr = FindAnalogDisc(ss);

                if (dr != null && translations.ContainsKey(ss.КодКафедры))
                    if (change_always || dr.IsКодКафедрыNull())
                        dr.КодКафедры = translations[ss.КодКафедры];
            }
        }

        /// <summary>
        /// Импорт дополнительных данных в расписание учебного процесса из другой базы
        /// </summary>
        /// <param name="file_name">Имя файла с load.mdb</param>
        /// <param name="change_always">Обновлять ли данные у существущих дисциплин пусты</param>
        public void ImportAspNIR(string file_name, bool change_always, bool offline = false)
        {
            if (PRow == null) return;

            //Добавляем часть плана из другой базы
            clsWorkSpace tsws = new clsWorkSpace(file_name, false, "", "", "", offline, null);
            ImportAspNIR(tsws, change_always);
        }

        /// <summary>
        /// Импорт дополнительных данных в расписание учебного процесса из БД
        /// </summary>
        /// <param name="change_always">Обновлять ли данные у существущих дисциплин пусты</param>
        public void ImportAspNIR(int ID, bool change_always)
        {
            if (PRow == null) return;
            //Добавляем часть плана из другой базы
            clsWorkSpace tsws = new clsWorkSpace(ID, null);
            ImportAspNIR(tsws, change_always);
        }

        /// <summary>
        /// Импорт дополнительных данных в расписание учебного процесса из другой базы
        /// </summary>
        /// <param name="sws">Другая база</param>
        /// <param name="change_always">Обновлять ли данные у существущих дисциплин пусты</param>
        private void ImportAspNIR(clsWorkSpace sws, bool change_always)
        {
            // Sections of each matched discipline are merged by Наименование, and source sections
            // without a name are skipped.
            if (sws == null) return;
            dsSOLBEFEN.ПланыСтрокиRow dr = null;
            foreach (dsSOLBEFEN.ПланыСтрокиRow ss in sws.plds.ПланыСтроки.Select())
            {
                dr = FindAnalogDisc(ss);
                if (dr != null)
                {
                    //Семестры дисциплины
                    ss.GetПланыРазделыRows().Where(spart => !spart.IsНаименованиеNull()).ToList().ForEach(spart =>
                     {
                         var part = dr.GetПланыРазделыRows().ToList().FirstOrDefault(p =>!p.IsНаименованиеNull() && p.Наименование == spart.Наименование);
                         // A missing section is imported without КодСтроки and Номер, then
                         // attached to the local discipline with Номер 1.
                         if (part == null)
                         {
                             part = Global.ImportRow(spart, plds.ПланыРазделы, new string[] { "КодСтроки", "Номер" }, false) as dsSOLBEFEN.ПланыРазделыRow;
                             part.КодСтроки = dr.Код;
                             part.Номер = 1;
                         }
                         if (part != null)
                             spart.GetПланыРазделыПериодыRows().ToList().ForEach(speriod =>
                             {
                                 // Periods are matched on Курс and Семестр compared as text. New
                                 // periods are attached to the section with Номер 1; existing ones
                                 // are overwritten except for their keys.
                                 var period = part.GetПланыРазделыПериодыRows().ToList().FirstOrDefault(p => p["Курс"].ToString() == speriod["Курс"].ToString() && p["Семестр"].ToString() == speriod["Семестр"].ToString());
                                 if (period==null)
                                 {
                                     period = Global.ImportRow(speriod, plds.ПланыРазделыПериоды, new string[] { "КодРаздела", "Номер" }, false) as dsSOLBEFEN.ПланыРазделыПериодыRow;
                                     period.КодРаздела = part.Код;
                                     period.Номер = 1;
                                 }
                                 else
                                 {
                                     Global.ImportDataRow(speriod, period, new string[] { "КодРаздела", "Номер" }, false);
                                 }
                             });
                     });
                }
            }
        }

        /// <summary>
        /// Импорт кабинетов в план по СПО из другой базы
        /// </summary>
        /// <param name="file_name">Имя файла с load.mdb</param>
        public void ImportAudsSPO(string file_name, bool offline = false)
        {
            if (PRow == null) return;

            //Добавляем часть плана из другой базы
            clsWorkSpace tsws = new clsWorkSpace(file_name, false, "", "", "", offline, null);
            ImportAudsSPO(tsws);
        }

        /// <summary>
        /// Импорт кабинетов в план по СПО из БД
        /// </summary>
        public void ImportAudsSPO(int ID)
        {
            if (PRow == null) return;
            clsWorkSpace tsws = new clsWorkSpace(ID, null);
            ImportAudsSPO(tsws);
        }

        /// <summary>
        /// Импорт кабинетов в план по СПО из другой базы
        /// </summary>
        /// <param name="sws">Другая база</param>
        public void ImportAudsSPO(clsWorkSpace sws)
        {
            // Rooms are numbered in blocks of 1000 per Раздел. parts maps each local Раздел to the
            // block of its first row in table order, e.g. Номер 2015 gives 2000.
            if (sws == null) return;
            Dictionary<string, int> parts = new Dictionary<string, int>();
            plds.ПланыКабинеты.ToList().ForEach(it =>
            {
                int remainder = it.Номер / 1000 * 1000;
                string part = it["Раздел"].ToString();

                if (!parts.ContainsKey(part))
                {
                    parts.Add(part, remainder);
                }
            });

            foreach (DataRow rowa in sws.plds.ПланыКабинеты.Select("", "Номер ASC"))
            {
                string aud_name = rowa["Наименование"].ToString();
                string part_name = rowa["Раздел"].ToString();

                // A source room is added only when no local room has the same Раздел and
                // Наименование.
                if (!(plds.ПланыКабинеты.ToList().Exists(it => it["Раздел"].ToString() == part_name && it["Наименование"].ToString() == aud_name)))
                {
                    int remainder = 1000;
                    // number counts the local rooms already in that Раздел, including rooms added
                    // earlier in this loop, so new rooms are appended after them.
                    int number = plds.ПланыКабинеты.Where(it => it["Раздел"].ToString() == part_name).Count();

                    if (!parts.ContainsKey(part_name))
                    {
                        // A Раздел not seen before gets the block after the highest in use, or
                        // 1000 when none exists.
                        remainder = parts.Values.Count > 0 ? parts.Values.Max() + 1000 : 1000;
                        parts.Add(part_name, remainder);
                    }
                    else
                    {
                        remainder = parts[part_name];
                    }
                    dsSOLBEFEN.ПланыКабинетыRow dr = Global.ImportRow(rowa, plds.ПланыКабинеты, new string[] { "КодПлана", "Номер" }, false) as dsSOLBEFEN.ПланыКабинетыRow;
                    dr.КодПлана = PRow.Код;
                    // E.g. a Раздел in block 2000 with 3 rooms gives 2004. A new Раздел when the
                    // highest block is 2000 gets 3000, and its first room gets 3001. Source rows
                    // are read in Номер order, so their relative order carries over.
                    dr.Номер = remainder + number + 1;
                }
            }
        }

        #endregion

        /// <summary>
        /// Чтение XML - файла расписания СПО
        /// </summary>
        /// <param name="file_name">XML-файл</param>
        /// <param name="xdoc">Xml document</param>
        public bool ImportXML_SPO(string file_name, XmlDocument xdoc = null)
        {
            try
            {
                // Returns ReadXML_SPO's result, and exceptions reach the caller.
                return ReadXML_SPO(file_name, xdoc);
            }
            catch (Exception err)
            {
                throw(err);
            }
        }

        #endregion

        #region GetUnits, GetModuls

        /// <summary>
        /// Получить все дисциплины
        /// </summary>
        public dsSOLBEFEN.ПланыСтрокиRow[] GetUnitsArr(int blkID = 0, bool with_modul_head = false, bool ignore_profil = false)
        {
            // Keeps current-plan rows with a non-empty Дисциплина and ТипОбъекта other than 5.
            // PRow must be set, since its Код is read unconditionally.
            string fltr = "КодПлана = " + PRow.Код.ToString() + " AND ТипОбъекта <> " + 5 + " AND Дисциплина <> ''";
            if (blkID != 0)
            {
                fltr += " AND КодБлока = " + blkID;
            }
            // Rows with ТипОбъекта 1 are dropped unless with_modul_head is true.
            if (!with_modul_head)
            {
                fltr += " AND ТипОбъекта <> " + 1;
            }
            // Keeps rows without a КодООП plus those equal to the plan's КодООП or
            // КодАктивногоООП. E.g. 4 and 7 give "(КодООП is null OR КодООП = 4 OR КодООП = 7)",
            // and with both null only rows without a КодООП remain.
            if (!ignore_profil)
                fltr += @" AND (КодООП is null" + (!PRow.IsКодООПNull() ? " OR КодООП = " + PRow.КодООП : "") + (!PRow.IsКодАктивногоООПNull() ? " OR КодООП = " + PRow.КодАктивногоООП : "") + ")";
            // Sorted by КодПлана, then ДисциплинаКод, then КодООП.
            return (dsSOLBEFEN.ПланыСтрокиRow[])plds.ПланыСтроки.Select(fltr, "КодПлана, ДисциплинаКод, КодООП ASC");
        }

        /// <summary>
        /// Получить все дисциплины
        /// </summary>
        public DataView GetUnitsDV(int blkID = 0, bool with_modul_head = false, bool ignore_profil = false)
        {
            // Same filter as GetUnitsArr, but wrapped in a DataView over current rows. The view
            // follows later edits to ПланыСтроки rather than returning a fixed array.
            string fltr = "КодПлана = " + PRow.Код.ToString() + " AND ТипОбъекта <> " + 5 + " AND Дисциплина <> ''";
            if (blkID != 0)
            {
                fltr += " AND КодБлока = " + blkID;
            }
            if (!with_modul_head)
            {
                fltr += " AND ТипОбъекта <> " + 1;
            }
            if (!ignore_profil)
                fltr += @" AND (КодООП is null" + (!PRow.IsКодООПNull() ? " OR КодООП = " + PRow.КодООП : "") + (!PRow.IsКодАктивногоООПNull() ? " OR КодООП = " + PRow.КодАктивногоООП : "") + ")";
            return new DataView(plds.ПланыСтроки, fltr, "КодПлана, ДисциплинаКод, КодООП ASC",DataViewRowState.CurrentRows);
        }

        #endregion
    }
}
