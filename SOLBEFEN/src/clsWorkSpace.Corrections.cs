/*
 * Correction routines that bring the plan dataset held in plds back into a consistent state,
 * mostly by rewriting, clearing or deleting rows in place. The data-only routines move GIA hours
 * to the final course and semester, round date-times to whole days, give plan rows a plan code,
 * renumber unsaved rows and fill nesting levels. CorrectionCmpt reloads the competency area,
 * rebinds each plan competency, rebuilds activity kinds and then calls CorrectionCmptProfile and
 * CorrectionEqualsCmpt as its last steps. The branch, faculty, department and person routines
 * match local rows against reference tables from the database and return at once when offline is
 * set. All of them share plds, PRow and PParamRow.
 */
using System;
using System.Linq;
using System.Data;

using SOLBEFEN.Plan;
using System.Collections.Generic;

namespace SOLBEFEN
{
    /// <summary>
    /// Рабочее простанство плана.
    /// </summary>
    public partial class clsWorkSpace : IDisposable
    {
        #region Корректировки

        /// <summary>
        /// Корректировка часов ГИА-ГЭ в Новых часов на циклах ИН и ФТД в плане ФГОС.
        /// </summary>
        private void CorrectionGIA_CI()
        {
            // The result is placed right after "КодВидаРаботы IN ", so a non-empty value must
            // already be a parenthesised list in DataTable expression syntax. An empty result
            // skips the whole correction.
            string kwGIA = Global.GetINSpecWork(plds);
            if (kwGIA != "")
            {
                DataRow[] rowsNH = plds.ПланыНовыеЧасы.Select("КодВидаРаботы IN " + kwGIA);
                if (rowsNH.Length != 0)
                {
                    // Both targets are computed once, before the loop, so every matching row
                    // receives the same course and semester.
                    int gia_course = LastCourseGIA();
                    int gia_sem = LastSemGIA(true);
                    foreach (dsSOLBEFEN.ПланыНовыеЧасыRow row in rowsNH)
                    {
                        // Each column is written only when its value differs from the target. The
                        // casts narrow the int results to the column types short and byte.
                        if (Global.GetValueIsDBNull(row["Курс"]) != gia_course)
                        {
                            row.Курс = (short)gia_course;
                        }
                        if (Global.GetValueIsDBNull(row["Семестр"]) != gia_sem)
                        {
                            row.Семестр = (byte)gia_sem;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Корректировка даты: игнорируем время, если оно до 12 часов (если время ровно 00:00 либо > 12 часов)
        /// </summary>
        private void CorrectionDate()
        {
            // округляем времена
            foreach (dsSOLBEFEN.ЗаездыRow row in plds.Заезды)
            {
                // Each table and date column is handed to the row overload, which itself skips
                // deleted rows, null values and values that are not DateTime.
                CorrectionDate(row, "ДатаНачала");
            }
            foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow row in plds.ПланыГрафикиЯчейки)
            {
                CorrectionDate(row, "DateElementGYP");
            }
            foreach (dsSOLBEFEN.ПланыГрафикиСеместрыRow row in plds.ПланыГрафикиСеместры)
            {
                CorrectionDate(row, "ДатаНачала");
                CorrectionDate(row, "ДатаОкончания");
            }
            foreach (dsSOLBEFEN.ООПRow row in plds.ООП)
            {
                CorrectionDate(row, "ДатаДокумента");
            }
            foreach (dsSOLBEFEN.ПланыRow row in plds.Планы)
            {
                CorrectionDate(row, "ДатаГОСа");
                CorrectionDate(row, "ДатаУтверСоветом");
            }
            foreach (dsSOLBEFEN.ДолжностныеЛицаRow row in plds.ДолжностныеЛица)
            {
                CorrectionDate(row, "АктуальноС");
                CorrectionDate(row, "АктуальноДо");
            }
            foreach (dsSOLBEFEN.псСтандартыRow row in plds.псСтандарты)
            {
                CorrectionDate(row, "МинюстДата");
            }
        }
        /// <summary>
        /// корректировка даты в строоке
        /// </summary>
        /// <param name="r"></param>
        /// <param name="att"></param>
        private void CorrectionDate(DataRow r, string att)
        {
            // An empty column name or a missing row leaves nothing to correct.
            if (r == null || att == "")
            {
                return;
            }
            // Reading a column of a row in the Deleted state throws, so such rows must be skipped
            // before the value is read.
            if (r.RowState == DataRowState.Deleted)
            {
                return;
            }
            if (r.IsNull(att))
            {
                return;
            }
            // Only real DateTime values are rounded. A column that holds another type is left
            // untouched.
            if (r[att].GetType() != typeof(DateTime))
            {
                return;
            }

            TimeSpan ts = new TimeSpan();
            DateTime dt = (DateTime)r[att];
            // Afternoon times move forward to the next day, except 23:59. Example: 18:30 plus 6
            // hours becomes 00:30 of the next day, which is then cut to that day's midnight. 23:59
            // is not shifted and is cut to midnight of the same day. Any exception in this branch
            // leaves the stored value unchanged, because the row is only assigned at the end.
            if (dt.Hour > 12)
            {
                try
                {
                    if (!(dt.Hour == 23 && dt.Minute == 59))
                    {
                        ts = new TimeSpan(24 - dt.Hour, 0, 0);
                        dt += ts;
                    }
                    // The date is truncated by formatting it as a short date string and parsing it
                    // back, so both steps use the current culture.
                    r[att] = Convert.ToDateTime(dt.ToShortDateString());
                } catch (Exception) { }
            }
            else if (dt.Hour > 0)
            {
                r[att] = Convert.ToDateTime(dt.ToShortDateString());
            }
        }
        /// <summary>
        /// Корректировка данных путем сравнения с загруженной областью компетенций
        /// </summary>
        public void CorrectionCmpt(bool forImport = false)
        {
            // vdDT is filled lazily, on the first competency whose activity kind is missing from
            // ВидыДеятельности. The same table is then reused by the second scan and by the
            // rebuild step. noFindVD records whether any such case occurred.
            dsSOLBEFEN.ВидыДеятельностиDataTable vdDT = null;
            DataRow[] fRows = null;
            bool noFindVD = false;

            // Every later step filters on or writes PRow values, so nothing is done without a
            // current plan row.
            if (PRow == null)
            {
                return;
            }
            //удаляем строки без шифра
            fRows = plds.ПланыКомпетенции.Select("ШифрКомпетенции is null OR ШифрКомпетенции = ''");
            // Rows without a cipher are deleted. Select returns a snapshot array, so deleting from
            // it while looping does not disturb the loop.
            for (int i = fRows.Length - 1; i >= 0; i--)
            {
                fRows[i].Delete();
            }
            //удаляем привязки на подкомпетенции
            fRows = plds.ПланыКомпетенции.Select("КодРодителя is not null");
            // Only two levels are kept: a row is deleted when its parent has a parent of its own.
            // Example: for A, then B with parent A, then C with parent B, the row C is selected,
            // its parent B has a non-null КодРодителя, so C is deleted and B stays.
            for (int i = fRows.Length - 1; i >= 0; i--)
            {
                if (plds.ПланыКомпетенции.Select("Код = " + fRows[i]["КодРодителя"].ToString() + " AND КодРодителя is not null").Length != 0)
                {
                    fRows[i].Delete();
                }
            }
            //проставляем коды ООП, привязываем ссылки на компетенции и выправлям связи в иерархии
            //очищаем область компетенций
            plds.Компетенции.Clear();
            //подгружаем все необходимые компетенции из БД
            importCmpt(PRow);
            //проверяем привязки с видами деятельности
            SyncVD();
            //привязка на компетенцию
            dsSOLBEFEN.КомпетенцииRow cRow = null;
            dsSOLBEFEN.ПланыКомпетенцииRow pcTestRow = null;
            dsSOLBEFEN.ООПRow oopRow = null;
            // Rows are sorted by parent code, and null codes sort first, so the top-level rows are
            // corrected before any child copies КодООП or КодКомпетенции from its parent.
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow pcRow in plds.ПланыКомпетенции.Select("", "КодРодителя ASC"))
            {
                if (pcRow.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                //ООП
                if (!pcRow.IsКодООПNull())
                {
                    // A stored ООП is kept when it is the plan's ООП, one of the plan's profiles
                    // in ПланыПрофили, or an ООП whose parent is the plan's ООП. Any other value,
                    // or a code that is not found in ООП, is cleared.
                    oopRow = plds.ООП.FindByКод(pcRow.КодООП);
                    if (oopRow != null)
                    {
                        if (pcRow.КодООП == Global.GetValueIsDBNull(PRow["КодООП"]) || plds.ПланыПрофили.Select("КодПлана = " + PRow.Код + " AND КодООП = " + pcRow.КодООП).Length != 0 || !oopRow.IsКодРодительскогоООПNull() && oopRow.КодРодительскогоООП == Global.GetValueIsDBNull(PRow["КодООП"]))
                        {

                        }
                        else
                        {
                            pcRow["КодООП"] = DBNull.Value;
                        }
                    }
                    else
                    {
                        pcRow["КодООП"] = DBNull.Value;
                    }
                }
                //план
                if (pcRow.IsКодПланаNull())
                {
                    // A row with no plan code is given the current plan's code.
                    pcRow.КодПлана = PRow.Код;
                }

                // For a child row, КодООП is compared as text, so two nulls count as equal, and on
                // a mismatch the parent's value is copied.
                if (!pcRow.IsКодРодителяNull())
                {
                    pcTestRow = plds.ПланыКомпетенции.FindByКод(pcRow.КодРодителя);
                    if (pcTestRow != null)
                    {
                        if (pcRow["КодООП"].ToString() != pcTestRow["КодООП"].ToString())
                        {
                            pcRow["КодООП"] = pcTestRow["КодООП"];
                        }
                        //компетенция для стратеги
                        if (pcRow.IsКодКомпетенцииNull() && Global.GetValueIsDBNull(PParamRow["TypeOST"]) == 0 && !pcTestRow.IsКодКомпетенцииNull())
                        {
                            //привязываем к компетенции, если удалось определить ее родителя
                            cRow = plds.Компетенции.FindByКод(pcRow.Код);
                            if (cRow != null)
                            {
                                pcRow.КодКомпетенции = pcRow.Код;
                            }
                            else
                            {
                                fRows = plds.Компетенции.Select("ШифрКомпетенции = '" + pcRow.ШифрКомпетенции + "' AND "
                                    + (!pcRow.IsКодООПNull() ? "КодООП = " + pcRow.КодООП : "КодООП is null") + " AND "
                                    + (!pcRow.IsКодВидаДеятельностиNull() ? "КодВидаДеятельности = " + pcRow.КодВидаДеятельности : "КодВидаДеятельности is null")
                                    + " AND КодРодителя = " + pcTestRow.КодКомпетенции);
                                if (fRows.Length == 0)
                                {
                                    // Single quotes in the name are doubled so the name can sit
                                    // inside the quoted filter literal.
                                    fRows = plds.Компетенции.Select("Наименование = '" + pcRow.Наименование.Replace("'", "''") + "' AND "
                                        + (!pcRow.IsКодООПNull() ? "КодООП = " + pcRow.КодООП : "КодООП is null") + " AND "
                                        + (!pcRow.IsКодВидаДеятельностиNull() ? "КодВидаДеятельности = " + pcRow.КодВидаДеятельности : "КодВидаДеятельности is null")
                                        + " AND КодРодителя = " + pcTestRow.КодКомпетенции);
                                }
                                if (fRows.Length != 0)
                                {
                                    pcRow.КодКомпетенции = Convert.ToInt32(fRows[0]["Код"]);
                                }
                            }
                        }
                        else
                            if (pcTestRow.IsКодКомпетенцииNull() && !pcRow.IsКодКомпетенцииNull())
                            {
                                pcRow.SetКодКомпетенцииNull();
                            }
                    }
                    else
                    {
                        // When the parent row is missing, both the parent reference and the
                        // competency link are cleared, so later steps treat the row as top-level.
                        pcRow.SetКодРодителяNull();
                        pcRow.SetКодКомпетенцииNull();
                    }
                }
                else
                    if (pcRow.IsКодКомпетенцииNull() && Global.GetValueIsDBNull(PParamRow["TypeOST"]) == 0)
                    {
                        //привязываем к компетенции, если удалось определить какую компетенцию он детализирует
                        cRow = plds.Компетенции.FindByКод(pcRow.Код);
                        if (cRow != null)
                        {
                            pcRow.КодКомпетенции = pcRow.Код;
                        }
                        else
                        {
                            fRows = plds.Компетенции.Select("ШифрКомпетенции = '" + pcRow.ШифрКомпетенции + "' AND "
                                + (!pcRow.IsКодООПNull() ? "КодООП = " + pcRow.КодООП : "КодООП is null") + " AND "
                                + (!pcRow.IsКодВидаДеятельностиNull() ? "КодВидаДеятельности = " + pcRow.КодВидаДеятельности : "КодВидаДеятельности is null"));
                            if (fRows.Length != 0)
                            {
                                pcRow.КодКомпетенции = Convert.ToInt32(fRows[0]["Код"]);
                            }
                            else
                            {
                                bool finded = false;
                                fRows = plds.Компетенции.Select("ШифрКомпетенции like '%" + pcRow.ШифрКомпетенции + "%' AND "
                                    + (!pcRow.IsКодООПNull() ? "КодООП = " + pcRow.КодООП : "КодООП is null"));
                                foreach (dsSOLBEFEN.КомпетенцииRow newRow in fRows)
                                {
                                    // LIKE only narrows the candidates. A candidate counts only
                                    // when both ciphers are equal after Global.STrim, and then its
                                    // ООП and activity kind are copied onto the plan row as well.
                                    if (Global.STrim(newRow.ШифрКомпетенции) == Global.STrim(pcRow.ШифрКомпетенции))
                                    {
                                        pcRow.КодКомпетенции = Convert.ToInt32(newRow["Код"]);
                                        pcRow["КодООП"] = newRow["КодООП"];
                                        pcRow["КодВидаДеятельности"] = newRow["КодВидаДеятельности"];
                                        finded = true;
                                        break;
                                    }
                                }
                                // Without a match, the row keeps only an ООП that is the plan's
                                // own ООП or a child of it, and only an activity kind that exists
                                // in ВидыДеятельности.
                                if (!finded)
                                {
                                    dsSOLBEFEN.ООПRow rowTestOOP = null;
                                    if (!pcRow.IsКодООПNull())
                                    {
                                        //привязываем к ООП
                                        rowTestOOP = plds.ООП.FindByКод(pcRow.КодООП);
                                        if (rowTestOOP["Код"].ToString() != PRow["КодООП"].ToString() &&
                                            rowTestOOP["КодРодительскогоООП"].ToString() != PRow["КодООП"].ToString())
                                        {
                                            pcRow["КодООП"] = DBNull.Value;
                                        }
                                    }
                                    //проверка на наличие вида деятельности
                                    if (!pcRow.IsКодВидаДеятельностиNull() && plds.ВидыДеятельности.FindByКод(pcRow.КодВидаДеятельности) == null)
                                    {
                                        pcRow["КодВидаДеятельности"] = DBNull.Value;
                                    }
                                }
                            }
                        }
                    }
                //проверяем наличие ссылки на компетенцию в области Компетенции
                if (!pcRow.IsКодКомпетенцииNull())
                {
                    // A link to a competency that is not in the reloaded area is cleared. A valid
                    // link copies Тип, Вид and Источник from the competency into the plan row.
                    cRow = plds.Компетенции.FindByКод(pcRow.КодКомпетенции);
                    if (cRow == null)
                    {
                        pcRow["КодКомпетенции"] = DBNull.Value;
                    }
                    else
                    {
                        pcRow["Тип"] = cRow["Тип"];
                        pcRow["Вид"] = cRow["Вид"];
                        pcRow["Источник"] = cRow["Источник"];
                    }
                }
                // Unlinked rows that have no source get Global.CmptSource.OOrg.
                if (pcRow.IsКодКомпетенцииNull() && pcRow.IsNull("Источник"))
                {
                    pcRow["Источник"] = Global.CmptSource.OOrg;
                }
                //проверка на наличие вида деятельности
                if (!pcRow.IsКодВидаДеятельностиNull() && plds.ВидыДеятельности.FindByКод(pcRow.КодВидаДеятельности) == null)
                {
                    noFindVD = true;
                    if (vdDT == null)
                    {
                        vdDT = new dsSOLBEFEN.ВидыДеятельностиDataTable();
                        //загружаем для ООП плана
                        importVD(PRow, vdDT);
                        //загружаем для профилей
                        foreach (dsSOLBEFEN.ПланыПрофилиRow vdRow in plds.ПланыПрофили.Rows)
                        {
                            if (vdRow.RowState != DataRowState.Deleted)
                            {
                                importVD(vdRow.КодООП, vdDT);
                            }
                        }
                    }
                    if (vdDT.FindByКод(pcRow.КодВидаДеятельности) == null)
                    {
                        pcRow["КодВидаДеятельности"] = DBNull.Value;
                    }
                }
            }
            //проверяем наличие необходимых видов деятельности
            foreach (dsSOLBEFEN.КомпетенцииRow cmptRow in plds.Компетенции.Rows)
            {
                // The same check is made for the loaded competencies. Deleted and Detached rows
                // are skipped because their values cannot be read.
                if (cmptRow.RowState != DataRowState.Deleted && cmptRow.RowState != DataRowState.Detached && !cmptRow.IsКодВидаДеятельностиNull() && plds.ВидыДеятельности.FindByКод(cmptRow.КодВидаДеятельности) == null)
                {
                    noFindVD = true;
                    if (vdDT == null)
                    {
                        vdDT = new dsSOLBEFEN.ВидыДеятельностиDataTable();
                        //загружаем для ООП плана
                        importVD(PRow, vdDT);
                        //загружаем для профилей
                        foreach (dsSOLBEFEN.ПланыПрофилиRow vdRow in plds.ПланыПрофили.Rows)
                        {
                            if (vdRow.RowState != DataRowState.Deleted)
                            {
                                importVD(vdRow.КодООП, vdDT);
                            }
                        }
                    }
                    if (vdDT.FindByКод(cmptRow.КодВидаДеятельности) == null)
                    {
                        cmptRow["КодВидаДеятельности"] = DBNull.Value;
                    }
                }
            }
            dsSOLBEFEN.ВидыДеятельностиRow vdRowBase = null;
            //выстраиваем связи в плане с видами деятельности
            if (noFindVD)
            {
                List<int> kVDs = new List<int>();
                fRows = null;
                vdRowBase = null;
                //сохраняем коды деятельностей плана
                foreach (dsSOLBEFEN.ПланыВидыДеятельностиRow vdpRow in plds.ПланыВидыДеятельности.Rows)
                {
                    if (vdpRow.RowState == DataRowState.Deleted || vdpRow.RowState == DataRowState.Detached || vdpRow.IsКодВидаДеятельностиNull())
                    {
                        continue;
                    }
                    vdRowBase = plds.ВидыДеятельности.FindByКод(vdpRow.КодВидаДеятельности);
                    if (vdRowBase == null)
                    {
                        continue;
                    }
                    //Ищем аналогичную нужной базовой деятельность
                    fRows = vdDT.Select("Наименование like '%" + vdRowBase.Наименование.Replace(";", "").Replace(".", "").Trim() + "%' AND КодООП = " + vdRowBase.КодООП);
                    if (fRows.Length != 0 && !kVDs.Contains((int)fRows[0]["Код"]))
                    {
                        kVDs.Add((int)fRows[0]["Код"]);
                    }
                }
                //очищаем область плана
                plds.ПланыВидыДеятельности.Clear();
                plds.ВидыДеятельности.Clear();
                //заполняем в соответствии с найденными связями
                foreach (dsSOLBEFEN.ВидыДеятельностиRow vdRow in vdDT.Rows)
                {
                    if (vdRow.RowState == DataRowState.Deleted)
                    {
                        continue;
                    }
                    // Every live row of vdDT is copied in. Plan links are re-created only for the
                    // codes collected in kVDs, each with its matching ООП row.
                    plds.ВидыДеятельности.ImportRow(vdRow);
                    if (kVDs.Contains(vdRow.Код))
                    {
                        plds.ПланыВидыДеятельности.AddПланыВидыДеятельностиRow(PRow, vdRow, plds.ООП.FindByКод(vdRow.КодООП), false);
                    }
                }
            }
            else
                //если не всплывают несуществующие виды деятельности на уже подтянутой области, то проставляем выбор
                if (plds.Компетенции.Count > 0 && plds.ВидыДеятельности.Count == 0)
                {
                    importVD(PRow);
                }

            // Outside an import, every live plan activity link is marked as selected, provided the
            // table has an IsSelect column.
            if (plds.ПланыВидыДеятельности.Columns["IsSelect"] != null && !forImport)
            {
                foreach (dsSOLBEFEN.ПланыВидыДеятельностиRow vdpRow in plds.ПланыВидыДеятельности)
                {
                    if (vdpRow.RowState != DataRowState.Deleted && vdpRow.RowState != DataRowState.Detached)
                    {
                        vdpRow["IsSelect"] = 1;
                    }
                }
            }

            // Kinds are loaded again when they are still empty but a competency or a plan link
            // refers to one. If they remain empty after that, the plan links are dropped as well.
            if (plds.ВидыДеятельности.Count == 0)
            {
                if (plds.Компетенции.Select("КодВидаДеятельности is not null").Length != 0 || plds.ПланыВидыДеятельности.Select("КодВидаДеятельности is not null").Length != 0)
                {
                    importVD(PRow);
                }
            }
            if (plds.ВидыДеятельности.Count == 0)
            {
                plds.ПланыВидыДеятельности.Clear();
            }

            foreach (dsSOLBEFEN.ВидыДеятельностиRow vdRow in plds.ВидыДеятельности)
            {
                // One activity kind whose ООП is missing from ООП is enough to reload the kinds
                // for the plan once. The break stops further reloads.
                if (vdRow.RowState != DataRowState.Deleted && vdRow.RowState != DataRowState.Detached && !vdRow.IsКодООПNull() && plds.ООП.FindByКод(vdRow.КодООП) == null)
                {
                    importVD(PRow);
                    break;
                }
            }
            //удаляем соврершенно пустой вид деятельности в области выбранных видов деятельности (с пустым наименованием)
            for (int tc = plds.ВидыДеятельности.Count - 1; tc >= 0; tc--)
            {
                vdRowBase = plds.ВидыДеятельности[tc];
                if (vdRowBase.RowState == DataRowState.Deleted || vdRowBase.RowState == DataRowState.Detached)
                {
                    continue;
                }
                if (vdRowBase["Наименование"].ToString() == "")
                {
                    Global.DeleteLink(vdRowBase);
                    plds.ВидыДеятельности.RemoveВидыДеятельностиRow(vdRowBase);
                }
            }

            // Discipline links are moved onto the ООП of their competency before duplicates are
            // searched, so the profile comparison below sees the corrected profiles.
            CorrectionCmptProfile();
            //проверяем целостность выбранных связок
            dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow rowCD = null, rowCD2 = null;
            foreach (dsSOLBEFEN.ПланыСтрокиRow ldRow in plds.ПланыСтроки)
            {
                if (ldRow.RowState == DataRowState.Deleted || ldRow.RowState == DataRowState.Detached)
                {
                    continue;
                }
                foreach (dsSOLBEFEN.ПланыКомпетенцииRow pcRow in plds.ПланыКомпетенции)
                {
                    if (pcRow.RowState == DataRowState.Deleted || pcRow.RowState == DataRowState.Detached)
                    {
                        continue;
                    }
                    // Links are sorted by profile, so links with the same profile sit next to each
                    // other. Profiles are compared as text, so two null profiles count as
                    // duplicates.
                    fRows = plds.ПланыКомпетенцииДисциплины.Select("КодСтроки = " + ldRow.Код + " AND КодКомпетенции = " + pcRow.Код, "КодПрофиля ASC");
                    //если одна и та же компетенция встречается дважды, значит одна из них ссылкается на профиль дисциплины, что не совсем правильно
                    for (int i = fRows.Length - 1; i > 0; i--)
                    {
                        // Going down from the last link, each earlier link with the same profile
                        // is deleted, and i skips past it. Example: profiles [null, 5, 5]. At i=2,
                        // j=1 matches and is deleted and i becomes 1. Then j=0 does not match, and
                        // the next i-- ends the loop, leaving [null, 5]. Both Deleted and Detached
                        // are checked because deleting a newly added row detaches it.
                        rowCD = fRows[i] as dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow;
                        if (rowCD != null && rowCD.RowState != DataRowState.Deleted && rowCD.RowState != DataRowState.Detached)
                        {
                            for (int j = i - 1; j >= 0; j--)
                            {
                                rowCD2 = fRows[j] as dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow;
                                if (rowCD2 != null && rowCD2.RowState != DataRowState.Deleted && rowCD2.RowState != DataRowState.Detached && rowCD2["КодПрофиля"].ToString() == rowCD["КодПрофиля"].ToString())
                                {
                                    rowCD2.Delete();
                                    i--;
                                }
                            }
                        }
                    }
                }
            }
            //проверяем привязку за эквивалентными дисциплинами
            CorrectionEqualsCmpt();
        }
        /// <summary>
        /// Корректировка текста компетенции.
        /// </summary>
        /// <param name="cdt">Область полного набора компетенций.</param>
        public void CorrectionCmptText(dsSOLBEFEN.КомпетенцииDataTable cdt)
        {
            // With cdt null, the names in plds.Компетенции are normalised instead. The catch ends
            // the whole pass, so rows processed before an exception keep their new names and the
            // rest stay as they were.
            try
            {
                foreach (dsSOLBEFEN.КомпетенцииRow row in cdt == null ? plds.Компетенции : cdt)
                {
                    if (row.RowState != DataRowState.Deleted)
                    {
                        row.Наименование = Global.TrueStringShort(row["Наименование"].ToString());
                    }
                }
            }
            catch { }
        }
        /// <summary>
        /// Корректировка текста компетенции плана.
        /// </summary>
        public void CorrectionPlCmptText()
        {
            // Normalises plan competency names through Global.TrueStringShort. As above, an
            // exception stops the pass and leaves later rows unchanged.
            try
            {
                foreach (dsSOLBEFEN.ПланыКомпетенцииRow row in plds.ПланыКомпетенции)
                {
                    if (row.RowState != DataRowState.Deleted)
                    {
                        row.Наименование = Global.TrueStringShort(row["Наименование"].ToString());
                    }
                }
            }
            catch { }
        }
        /// <summary>
        /// Корректировка компетенций ООП, т.е если компетенции уже введены связанны с другой ООП, то приявзяки на дисциплины переназначаются на эту ООП.
        /// </summary>
        private void CorrectionCmptProfile()
        {
            // Example: the plan's ООП is 10 and a competency has КодООП 12. Its discipline links
            // with no profile, or with profile 11, get profile 12. Links of competencies without
            // an ООП, or with the plan's own ООП, are not touched.
            if (PRow != null && !PRow.IsКодООПNull())
            {
                foreach (dsSOLBEFEN.ПланыКомпетенцииRow row in plds.ПланыКомпетенции.Select("КодООП IS NOT NULL AND КодООП <> " + PRow.КодООП))
                {
                    foreach (DataRow r in plds.ПланыКомпетенцииДисциплины.Select("КодКомпетенции = " + row.Код + " AND (КодПрофиля IS NULL OR КодПрофиля <> " + row.КодООП + ")"))
                    {
                        ((dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)r).КодПрофиля = row.КодООП;
                    }
                }
            }
        }
        /// <summary>
        /// Корректировка привязок к эквивалентным дисциплинам
        /// </summary>
        private void CorrectionEqualsCmpt()
        {
            // The allowed profile list starts with the plan's own ООП, so it is never empty once
            // the guard passes. Example: plan ООП 10 with profiles 11 and 12 gives " AND
            // КодПрофиля NOT IN (10, 11, 12)".
            if (PParamRow == null || PRow.IsКодООПNull())
            {
                return;
            }
            string wt = PRow.КодООП.ToString();
            //собираем коды ОПОПов
            if (plds.ПланыПрофили.Count > 0)
            {
                foreach (dsSOLBEFEN.ПланыПрофилиRow row in plds.ПланыПрофили.Select("КодООП is not null"))
                {
                    wt += (wt != "" ? ", " : "") + row.КодООП;
                }
            }
            if (wt != "")
            {
                wt = " AND КодПрофиля NOT IN (" + wt + ")";
            }
            //сбрасываем все эквиваленты для профилей, которых не существует
            foreach (DataRow row in plds.ПланыКомпетенцииДисциплины.Select("КодПрофиля is not null " + wt))
            {
                ((dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow)row).Delete();
            }
            //проверяем привязки в КД к строкам
            foreach (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow row in plds.ПланыКомпетенцииДисциплины.Select())
            {
                if (row.IsКодСтрокиNull() || plds.ПланыСтроки.FindByКод(row.КодСтроки) == null)
                {
                    row.Delete();
                }
            }
        }
        /// <summary>
        /// Корректировка структуры ОПа
        /// </summary>
        private void CorrectionOPStructure()
        {
            foreach (dsSOLBEFEN.ПланыСтруктураОПRow row in plds.ПланыСтруктураОП)
            {
                // Structure rows without a plan code get the current plan's code. When there is no
                // plan row, they are left as they are.
                if (row.IsКодПланаNull() && PRow != null)
                {
                    row.КодПлана = PRow.Код;
                }
            }
        }
        /// <summary>
        /// Корректировка коодв для не сохраненных строк, чтобы не было конфликта с другими строками.
        /// </summary>
        private void CorrectionСкрытьПериод()
        {
            // Each added row with a non-negative code gets one below the current minimum, capped
            // at -1 at most. Example: codes {3, 7}, both added. For the row with 3 the minimum is
            // 3, giving 2, which becomes -1. For the row with 7 the minimum is now -1, giving -2.
            // The minimum is recomputed after each assignment, so the new codes stay distinct.
            int i = 0;
            foreach (dsSOLBEFEN.СкрытьПериодRow row in plds.СкрытьПериод)
            {
                if (row.RowState == DataRowState.Added && row.Код >= 0)
                {
                    i = (int)Global.GetValueIsDBNull(plds.СкрытьПериод.Compute("Min(Код)", "")) - 1;
                    if (i >= 0)
                    {
                        i = -1;
                    }
                    row.Код = i;
                }
            }
        }
        /// <summary>
        /// уровни вложенности строк дисциплин, если не указаны (актуально для 1811)
        /// </summary>
        private void CorrectionUnits(int code = 0, int level = 1)
        {
            // Code 0 stands for the top level and selects rows with a null parent. Each call sets
            // the level of its children and recurses with level + 1, so a root gets 1, its child 2
            // and a grandchild 3.
            foreach (dsSOLBEFEN.ПланыСтрокиRow row in plds.ПланыСтроки.Select("КодРодителя " + (code == 0 ? "is null" : "= " + code.ToString())))
            {
                if (Global.GetValueIsDBNull(row["УровеньВложения"]) != level)
                {
                    row.УровеньВложения = level;
                }
                CorrectionUnits(row.Код, level + 1);
            }
        }
        /// <summary>
        /// Корректировка филиала.
        /// </summary>
        private void CorrectionFilial()
        {
            // Reference data comes from the database, so nothing is matched while offline.
            if (offline)
            {
                return;
            }
            dsSOLBEFEN.ФилиалыDataTable dt = new dsSOLBEFEN.ФилиалыDataTable();
            clsFilial.LoadFilials(dt);
            dsSOLBEFEN.ФилиалыRow row = null;


            DataRow[] rs = null;
            // The loop runs backwards because unmatched rows are removed from plds.Филиалы by
            // index. Each matched row is passed with the first reference row to
            // Global.ReplacedLink.
            for (int i = plds.Филиалы.Count - 1; i >= 0; i--)
            {
                row = plds.Филиалы[i];
                if (row.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                // Matching runs from strict to loose: both names, then the full name, then a
                // substring. Names are inlined with quotes escaped. Rows that match nothing
                // lose their links and are removed.
                rs = dt.Select("Полное_название = '" + row.Полное_название.Replace("'", "''") + "' AND Краткое_Название = '" + row.Краткое_Название.Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                rs = dt.Select("Полное_название = '" + row.Полное_название.Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                rs = dt.Select("Полное_название like '%" + row.Полное_название.Replace("'", "''") + "%'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                Global.DeleteLink(row);
                plds.Филиалы.RemoveФилиалыRow(row);
            }

            // The local table is handed to ReplaceDT together with the full reference table, after
            // matching has finished. The reference table is then disposed.
            ReplaceDT(plds.Филиалы, dt);

            dt.Dispose();
        }
        /// <summary>
        /// Корректировка факультета.
        /// </summary>
        private void CorrectionFacultet()
        {
            if (offline)
            {
                return;
            }
            dsSOLBEFEN.ФакультетыDataTable dt = new dsSOLBEFEN.ФакультетыDataTable();
            clsFacultet.LoadFacultets(dt);
            dsSOLBEFEN.ФакультетыRow row = null;


            DataRow[] rs = null;
            for (int i = plds.Факультеты.Count - 1; i >= 0; i--)
            {
                row = plds.Факультеты[i];
                if (row.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                // A null abbreviation is compared through ISNULL, so it matches reference rows
                // whose abbreviation is null or empty.
                rs = dt.Select("Факультет = '" + row.Факультет.Replace("'", "''") + "' AND " + (!row.IsСокращениеNull() ? "Сокращение = '" + row.Сокращение.Replace("'", "''") + "'" : "ISNULL(Сокращение, '') = ''"));
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                rs = dt.Select("Факультет = '" + row.Факультет.Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                // The third try takes the local faculty name, trimmed, as the reference's
                // abbreviation or its alias.
                rs = dt.Select("Сокращение = '" + row.Факультет.Trim().Replace("'", "''") + "' OR Псевдоним = '" + row.Факультет.Trim().Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                // The last try removes the lowercase word "факультет", and, when Тип is set, the
                // Тип text, then searches by substring. Example: "Исторический факультет" is
                // searched as "%Исторический%".
                rs = dt.Select("Факультет like '%" + row.Факультет.Replace("факультет", "").Trim().Replace("'", "''") + "%'" + (row["Тип"].ToString() != "" ? " OR Факультет like '%" + row.Факультет.Replace(row["Тип"].ToString(), "").Trim().Replace("'", "''") + "%'" : ""));
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                // A faculty with no match in any of the four tries is unlinked through
                // Global.DeleteLink and removed.
                Global.DeleteLink(row);
                plds.Факультеты.RemoveФакультетыRow(row);
            }
            ReplaceDT(plds.Факультеты, dt);

            dt.Dispose();
        }
        /// <summary>
        /// Корректировка кафедры.
        /// </summary>
        private void CorrectionKaf()
        {
            if (offline)
            {
                return;
            }
            // Departments are handed to Global.UseHandbookFromDB with the shared connection,
            // unless offline.
            Global.UseHandbookFromDB(plds.Кафедры, Global.cnn);
        }
        /// <summary>
        /// Корректировка привязок на подразделения.
        /// </summary>
        private void CorrectionLinkPodr()
        {
            foreach (dsSOLBEFEN.ФилиалыRow fRow in plds.Филиалы)
            {
                // Parent codes that point to no row in this dataset are cleared, and the row
                // itself stays. The three loops check a branch's parent branch, a faculty's branch
                // and a department's faculty.
                if (fRow.RowState == DataRowState.Deleted || fRow.IsКодРодителяNull())
                {
                    continue;
                }
                if (plds.Филиалы.FindByКод_филиала(fRow.КодРодителя) == null)
                {
                    fRow["КодРодителя"] = DBNull.Value;
                }
            }
            foreach (dsSOLBEFEN.ФакультетыRow fRow in plds.Факультеты)
            {
                if (fRow.RowState == DataRowState.Deleted || fRow.IsКод_филиалаNull())
                {
                    continue;
                }
                if (plds.Филиалы.FindByКод_филиала(fRow.Код_филиала) == null)
                {
                    fRow["Код_филиала"] = DBNull.Value;
                }
            }
            foreach (dsSOLBEFEN.КафедрыRow fRow in plds.Кафедры)
            {
                if (fRow.RowState == DataRowState.Deleted || fRow.IsКод_ФакультетаNull())
                {
                    continue;
                }
                if (plds.Факультеты.FindByКод(fRow.Код_Факультета) == null)
                {
                    fRow["Код_Факультета"] = DBNull.Value;
                }
            }
        }
        /// <summary>
        /// Корректировка Привязок
        /// </summary>
        private void CorrectionPersonLinks()
        {
            //привязки у должностным ленам
            DeleteAllRows(plds.ДолжЛица_Планы.Select("КодДолжЛица is null"));
            // Links to officials and to external officials that have no person id are deleted.
            DeleteAllRows(plds.PlanyExternalOfficials.Select("IdExtOfficials is null"));
        }
        /// <summary>
        /// Корректировка должностного лица
        /// </summary>
        private void CorrectionPerson()
        {
            if (offline)
            {
                return;
            }
            dsSOLBEFEN.ДолжностныеЛицаDataTable dt = new dsSOLBEFEN.ДолжностныеЛицаDataTable();
            // Persons are first matched by post and full name against the list loaded with true.
            // On a miss, dt is cleared and reloaded with false and tried once more. From that
            // point on, dt keeps the second list, so later rows match against it and ReplaceDT
            // receives it.
            clsPersons.LoadAllPersons(dt, true);
            dsSOLBEFEN.ДолжностныеЛицаRow row = null;


            DataRow[] rs = null;
            for (int i = plds.ДолжностныеЛица.Count - 1; i >= 0; i--)
            {
                row = plds.ДолжностныеЛица[i];
                if (row.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                rs = dt.Select("Должность = '" + row["Должность"].ToString().Replace("'", "''") + "' AND ФИО = '" + row["ФИО"].ToString().Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }

                dt.Clear();
                clsPersons.LoadAllPersons(dt, false);
                rs = dt.Select("Должность = '" + row["Должность"].ToString().Replace("'", "''") + "' AND ФИО = '" + row["ФИО"].ToString().Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row, rs[0]);
                    continue;
                }
                // A person with no match in either list is unlinked through Global.DeleteLink and
                // removed.
                Global.DeleteLink(row);
                plds.ДолжностныеЛица.RemoveДолжностныеЛицаRow(row);
            }

            ReplaceDT(plds.ДолжностныеЛица, dt);



            dsSOLBEFEN.ExternalOfficialsDataTable dt2 = new dsSOLBEFEN.ExternalOfficialsDataTable();
            clsPersons.LoadExternalOfficials(dt2);
            dsSOLBEFEN.ExternalOfficialsRow row2 = null;

            for (int i = plds.ExternalOfficials.Count - 1; i >= 0; i--)
            {
                row2 = plds.ExternalOfficials[i];
                if (row2.RowState == DataRowState.Deleted)
                {
                    continue;
                }
                // External officials must match on post, name and company all at once. A row with
                // no match is unlinked and removed, and the local table is then handed to
                // ReplaceDT together with the loaded reference table.
                rs = dt2.Select("Post = '" + row2["Post"].ToString().Replace("'", "''") + "' AND Name = '" + row2["Name"].ToString().Replace("'", "''") + "' AND Company = '" + row2["Company"].ToString().Replace("'", "''") + "'");
                if (rs.Length != 0)
                {
                    Global.ReplacedLink(row2, rs[0]);
                    continue;
                }
                Global.DeleteLink(row2);
                plds.ExternalOfficials.RemoveExternalOfficialsRow(row2);
            }

            ReplaceDT(plds.ExternalOfficials, dt2);
        }
        #endregion
    }
}
