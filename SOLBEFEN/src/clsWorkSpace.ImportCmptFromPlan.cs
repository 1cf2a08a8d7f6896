/*
 * Copies competency rows of ПланыКомпетенции from another workspace into the current plan and, if
 * asked, re-links the current plan's disciplines to them. The file-name and ID overloads load the
 * source plan into a temporary clsWorkSpace and copy its ProfStdMode setting. They then call the
 * workspace overload, followed by ImportCmptLink when with_link is set. The workspace overload
 * matches top-level rows by ШифрКомпетенции through GetCmptByIndex and imports the missing ones.
 * It copies child rows when the source ProfStdMode is non-zero, then re-keys every row to the
 * current plan. ImportCmptLink must run after that import, because its source-to-target code map
 * is built from rows already present in the current plan.
 */
using System;
using System.Data;
using System.Collections.Generic;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Nothing happens unless the current plan row exists and has a КодООП. A source
        /// ProfStdMode of 1 is stored as 2 when links are not imported, so source 1 with with_link
        /// false gives 2, and with with_link true gives 1. Any other value is copied as is.
        /// </summary>
        public void ImportCmptFromPlan(string file_name, bool with_link, bool offline = false) {
            if(PRow == null) return;
            if(PRow.IsКодООПNull()) return;
            clsWorkSpace sws = new clsWorkSpace(file_name, true, "", "", "", offline);
            if(PParamRow != null && sws.PParamRow != null) {
                PParamRow["ProfStdMode"] = (Convert.ToInt32(sws.PParamRow["ProfStdMode"]) == 1 && !with_link) ? 2 : sws.PParamRow["ProfStdMode"];
                PParamRow["IndicatorMode"] = sws.PParamRow["IndicatorMode"];
            }
            ImportCmptFromPlan(sws);
            if(with_link) ImportCmptLink(sws);
        }

        /// <summary>
        /// Works like the file-name overload but loads the source by ID. Only ProfStdMode is
        /// copied; IndicatorMode is left unchanged.
        /// </summary>
        public void ImportCmptFromPlan(int ID, bool with_link) {
            if (PRow == null) return;
            if (PRow.IsКодООПNull()) return;
            clsWorkSpace sws = new clsWorkSpace(false, 0, 0, "", "", "");
            sws.loadPlanByID(ID, true);
            if(PParamRow != null && sws.PParamRow != null) {
                PParamRow["ProfStdMode"] = (Convert.ToInt32(sws.PParamRow["ProfStdMode"]) == 1 && !with_link) ? 2 : sws.PParamRow["ProfStdMode"];
            }
            ImportCmptFromPlan(sws);
            if(with_link) ImportCmptLink(sws);
        }
        /// <summary>
        /// The function returns the row based on the comparison of the transferred values with the row
        /// </summary>
        /// <param name="cmpt">Row with search parameters</param>
        /// <param name="dt">Search table</param>
        /// <param name = "id_profile"> profile code </param>
        private DataRow GetCmptByIndex(dsSOLBEFEN.ПланыКомпетенцииRow cmpt, DataTable dt, int id_profile = 0) {
            // Returns the first live row whose trimmed ШифрКомпетенции equals the search row's.
            // The parent check only requires that both КодРодителя values are null or both are
            // set; the parent values themselves are not compared. An id_profile of 0 accepts any
            // КодООП. It returns null when the table has no ШифрКомпетенции column.
            if (cmpt == null || dt.Columns["ШифрКомпетенции"] == null) return null;
            string filter = "";
            // When ТипГОСа is 4.5, only rows with the same КодВидаДеятельности are searched, with
            // a null table value counted as 0. Otherwise the empty filter makes Select return
            // every row.
            if (PRow.ТипГОСа == 4.5)
                filter = " (IsNull(КодВидаДеятельности,0)=" + Global.GetValueIsDBNull(cmpt["КодВидаДеятельности"]) + ")";
            foreach (DataRow row in dt.Select(filter)) {
                if (row.RowState != DataRowState.Deleted)
                    if (Global.STrim(row["ШифрКомпетенции"].ToString()) == Global.STrim(cmpt.ШифрКомпетенции))
                        if ((cmpt.IsКодРодителяNull() && row.IsNull("КодРодителя"))
                            || (!cmpt.IsКодРодителяNull() && !row.IsNull("КодРодителя")))
                            if (id_profile == 0 || Global.GetValueIsDBNull(row["КодООП"]) == id_profile) return row;
            }
            return null;
        }
        /// <summary>
        ///  The function returns the row based on the comparison of the transferred values with the row
        /// </summary>
        /// <param name = "cmpt"> Row with search parameters </param>
        /// <param name = "id_parent"> Parent Code </param>
        /// <param name = "dt"> Search Table </param>
        private DataRow GetCmptByIndexAndIDParent(dsSOLBEFEN.ПланыКомпетенцииRow cmpt, int id_parent, DataTable dt) {
            // Searches only the children of id_parent, and compares ШифрКомпетенции without
            // trimming, unlike GetCmptByIndex.
            if (dt.Columns["ШифрКомпетенции"] == null) return null;
            string filter = "КодРодителя=" + id_parent;
            foreach (DataRow row in dt.Select(filter)) {
                if (row.RowState != DataRowState.Deleted)
                    if (row["ШифрКомпетенции"].ToString() == cmpt.ШифрКомпетенции)
                        if (cmpt.IsКодРодителяNull() && row.IsNull("КодРодителя")
                            || !cmpt.IsКодРодителяNull() && !row.IsNull("КодРодителя")) return row;
            }
            return null;
        }
        /// <param name="sws">
        /// clsWorkSpace object from with import
        /// </param>
        /// <param name = "option_select">
        /// Import only Select columns
        /// </param>
        /// <param name="id_profile">
        /// profile Id
        /// </param>
        public void ImportCmptFromPlan(clsWorkSpace sws, bool option_select = false, int id_profile = 0) {
            if(PRow == null || sws.PRow == null || PRow.IsКодООПNull()) return;
            dsSOLBEFEN.ПланыКомпетенцииRow row1 = null;
            // Constraints stay off while rows are imported and re-parented, and are set back to
            // their earlier value at the end.
            bool EnforceConstraints = plds.EnforceConstraints;
            plds.EnforceConstraints = false;
            // importVDandCmpt runs only when the Компетенции table is empty, before the lookup
            // into that table below.
            if(plds.Компетенции.Count == 0)
                importVDandCmpt(PRow);

            // arFields stays null when both plans share a КодООП. Otherwise these three field
            // names are passed to every Global.ImportRow call in this method.
            string[] arFields = null;
            if(sws.PRow.IsКодООПNull() || PRow.КодООП != sws.PRow.КодООП)
                arFields = new string[] { "КодООП", "КодВидаДеятельности", "КодКомпетенции" };
            // Walks the source's top-level rows. With option_select and a Select column present,
            // only rows marked Select are taken.
            foreach(dsSOLBEFEN.ПланыКомпетенцииRow rw in sws.plds.ПланыКомпетенции.Select("КодРодителя is null" + (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select = true" : ""))) {

                if(rw.RowState != DataRowState.Deleted && rw.RowState != DataRowState.Detached) {
                    // A matched row only has its Наименование refreshed (see the else branch). An
                    // unmatched row is imported.
                    row1 = GetCmptByIndex(rw, plds.ПланыКомпетенции, id_profile) as dsSOLBEFEN.ПланыКомпетенцииRow;
                    if(row1 == null) {
                        dsSOLBEFEN.КомпетенцииRow crw = null;

                        // The lookup in Компетенции is skipped only when offline is set and
                        // TypeOST is 1. In that case the source row itself is copied.
                        if(!offline || PParamRow == null || PParamRow.TypeOST != 1)
                            crw = GetCmptByIndex(rw, plds.Компетенции, 0) as dsSOLBEFEN.КомпетенцииRow;

                        dsSOLBEFEN.ПланыКомпетенцииRow prw = null;
                        if(crw != null) {
                            prw = Global.ImportRow(crw, plds.ПланыКомпетенции, arFields, false) as dsSOLBEFEN.ПланыКомпетенцииRow;
                            if(id_profile != 0) prw["КодООП"] = id_profile;
                        } else {
                            // These three fields are cleared on the source workspace's own row
                            // before it is copied, so the source data is changed too.
                            rw["КодКомпетенции"] = DBNull.Value;
                            rw["Номер"] = DBNull.Value;
                            rw["Источник"] = DBNull.Value;
                            prw = Global.ImportRow(rw, plds.ПланыКомпетенции, arFields, false) as dsSOLBEFEN.ПланыКомпетенцииRow;
                            if(id_profile != 0) prw["КодООП"] = id_profile;
                        }
                        // An imported КодООП that names no row in ПланыПрофили falls back to the
                        // current plan's КодООП. For example, КодООП 7 with no profile 7 on a plan
                        // with КодООП 3 becomes 3.
                        if(prw != null && !prw.IsКодООПNull() && prw.КодООП != PRow.КодООП) {
                            if(plds.ПланыПрофили.Select("КодООП = " + prw.КодООП).Length == 0)
                                prw.КодООП = PRow.КодООП;
                        }
                        try {
                            // Child rows are copied only when the source ProfStdMode is non-zero.
                            // Each child is re-parented to the new row's Код and takes its
                            // КодВидаДеятельности.
                            if(sws.PParamRow != null && Global.GetValueIsDBNull(sws.PParamRow["ProfStdMode"]) != 0) {
                                foreach(DataRow rw2 in sws.plds.ПланыКомпетенции.Select("КодРодителя=" + rw.Код +
                                    (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select" : ""))) {
                                    dsSOLBEFEN.ПланыКомпетенцииRow rw3 = Global.ImportRow((dsSOLBEFEN.ПланыКомпетенцииRow)rw2, plds.ПланыКомпетенции, arFields, false) as dsSOLBEFEN.ПланыКомпетенцииRow;
                                    rw3.КодРодителя = prw.Код;
                                    rw3["КодВидаДеятельности"] = prw["КодВидаДеятельности"];
                                    if(id_profile != 0) rw3["КодООП"] = id_profile;
                                    if(!rw3.IsКодООПNull() && rw3.КодООП != PRow.КодООП) {
                                        if(plds.ПланыПрофили.Select("КодООП = " + rw3.КодООП).Length == 0)
                                            rw3.КодООП = PRow.КодООП;
                                    }
                                }
                            }
                        } catch(Exception e) {
                            throw e;
                        }
                    } else {
                        // Branch for an existing match: missing children are imported under row1,
                        // and children that already exist only get their Наименование updated.
                        row1["Наименование"] = rw["Наименование"];
                        if(sws.PParamRow != null && Global.GetValueIsDBNull(sws.PParamRow["ProfStdMode"]) != 0) {
                            dsSOLBEFEN.ПланыКомпетенцииRow rw3 = null;
                            foreach(dsSOLBEFEN.ПланыКомпетенцииRow rw2 in sws.plds.ПланыКомпетенции.Select("КодРодителя=" + rw.Код +
                                (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select" : ""))) {
                                if(rw2.RowState != DataRowState.Deleted && rw2.RowState != DataRowState.Detached) {
                                    // Children are matched within row1's children, so a code that
                                    // exists under a different parent does not count as a match.
                                    rw3 = GetCmptByIndexAndIDParent(rw2, row1.Код, plds.ПланыКомпетенции) as dsSOLBEFEN.ПланыКомпетенцииRow;
                                    if(rw3 == null) {
                                        dsSOLBEFEN.ПланыКомпетенцииRow prw = Global.ImportRow(rw2, plds.ПланыКомпетенции, arFields, false) as dsSOLBEFEN.ПланыКомпетенцииRow;
                                        prw.КодРодителя = row1.Код;
                                        prw["КодВидаДеятельности"] = row1["КодВидаДеятельности"];
                                        if(id_profile != 0) prw["КодООП"] = id_profile;
                                        if(!prw.IsКодООПNull() && prw.КодООП != PRow.КодООП) {
                                            if(plds.ПланыПрофили.Select("КодООП = " + prw.КодООП).Length == 0)
                                                prw.КодООП = PRow.КодООП;
                                        }
                                    } else
                                        rw3["Наименование"] = rw2["Наименование"];
                                }
                            }
                        }
                    }
                }
            }
            // Every live row, including the rows just imported, is given the current plan's Код as
            // КодПлана.
            foreach(dsSOLBEFEN.ПланыКомпетенцииRow rw in plds.ПланыКомпетенции) {
                if(rw.RowState != DataRowState.Deleted && rw.RowState != DataRowState.Detached) {
                    if(Global.GetValueIsDBNull(rw["КодПлана"]) != PRow.Код)
                        rw.КодПлана = PRow.Код;
                }
            }
            // CorrectionCmpt runs while constraints are still disabled.
            CorrectionCmpt(true);
            plds.EnforceConstraints = EnforceConstraints;
        }
        #region Перепривязка дисциплин к компетенциям
        public void ImportCmptLink(clsWorkSpace sws, bool option_select = false, int id_profile = 0) {
            if(sws == null) return;
            // Maps a source competency Код to the target Код. For a duplicate source key, the
            // first mapping is kept.
            SortedDictionary<int, int> dicCompetitions = new SortedDictionary<int, int>();
            //Создаем соответвие между импортируемыми компетенциями и существующими ралее
            dsSOLBEFEN.ПланыКомпетенцииRow cmpt_current = null;
            foreach(DataRow cmpt_import_var in sws.plds.ПланыКомпетенции.Select("КодРодителя is null" + (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select" : ""))) {
                dsSOLBEFEN.ПланыКомпетенцииRow cmpt_import = (dsSOLBEFEN.ПланыКомпетенцииRow)cmpt_import_var;
                if (cmpt_import.RowState != DataRowState.Deleted && cmpt_import.RowState != DataRowState.Detached) {
                    cmpt_current = GetCmptByIndex(cmpt_import, plds.ПланыКомпетенции, id_profile) as dsSOLBEFEN.ПланыКомпетенцииRow;
                    if (cmpt_current != null) {
                        // When the source ProfStdMode is 2, only child rows are mapped, each
                        // matched under the target parent. Otherwise, including when there is no
                        // param row, top-level rows are mapped.
                        if (sws.PParamRow == null || sws.PParamRow.ProfStdMode != 2) {
                            if (!dicCompetitions.ContainsKey(cmpt_import.Код))
                                dicCompetitions.Add(cmpt_import.Код, cmpt_current.Код);
                        } else {
                            foreach (dsSOLBEFEN.ПланыКомпетенцииRow cmpt_import_child in sws.plds.ПланыКомпетенции.Select("КодРодителя=" + cmpt_import.Код +
                                (option_select && sws.plds.ПланыКомпетенции.Columns["Select"] != null ? " and Select" : ""))) {
                                dsSOLBEFEN.ПланыКомпетенцииRow cmpt_current_child = GetCmptByIndexAndIDParent(cmpt_import_child, cmpt_current.Код, plds.ПланыКомпетенции) as dsSOLBEFEN.ПланыКомпетенцииRow;
                                if (cmpt_current_child != null && !dicCompetitions.ContainsKey(cmpt_import_child.Код))
                                    dicCompetitions.Add(cmpt_import_child.Код, cmpt_current_child.Код);
                            }
                        }
                    }
                }
            }
            //Проверяем-привязываем дисциплины
            dsSOLBEFEN.ПланыСтрокиRow staff_current = null;
            foreach(dsSOLBEFEN.ПланыСтрокиRow rwStaff in sws.plds.ПланыСтроки) {//переберем все дисциплины импортируемого плана
                if(rwStaff.RowState != DataRowState.Deleted && rwStaff.RowState != DataRowState.Detached) {
                    // FindAnalogDisc supplies the target discipline for each source discipline. A
                    // null result skips that discipline.
                    staff_current = FindAnalogDisc(rwStaff, null);
                    if(staff_current != null) {
                        // A discipline is left untouched when ПланыСтрокиЗапрет holds a row for it
                        // with the IGSAForCompetitionLinksExist code.
                        if(plds.ПланыСтрокиЗапрет.Select("КодЗапрета=" + (int)Global.TypeX.IGSAForCompetitionLinksExist + " AND КодСтроки = " + staff_current.Код).Length == 0) {
                            DataRow[] links_import_rows = sws.plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + rwStaff.Код);
                            foreach(DataRow var_row in links_import_rows) {
                                dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow row = (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)var_row;
                                // Source links to competencies missing from the map are ignored.
                                // Each mapped link calls UpdateInfoCmpt with the target discipline
                                // Код and the target competency Код.
                                if(dicCompetitions.ContainsKey(row.КодКомпетенции))
                                    UpdateInfoCmpt(staff_current.Код, dicCompetitions[row.КодКомпетенции]);
                            }
                        }
                    }
                }
            }
        }
        #endregion
    }
}
