/*
 * Copies reference data on educational standards from the Jet .mdb file named by dbfile into the
 * typed dataset plds, merging rows by primary key. ImportDataFromMDB is the entry point: it opens
 * one OleDb connection and checks which typed table anydt is. It then either reloads the ООП rows
 * or calls one Fill helper per ООП code for the dependent table. Each Fill helper queries the
 * file, fills an empty schema clone, then imports each fetched row whose key is absent or copies
 * writable columns onto the existing row. The sync flag makes imported rows carry the Added state;
 * GetProgramType classifies an ООП row and NeedUpdate decides whether an existing one is
 * refreshed. The helpers share the caller's open connection and the plds tables, so they run only
 * while that connection is open.
 */
using System;
using System.Data;
using FastReport;
using System.Windows.Forms;
using System.IO;
using System.Data.OleDb;

using System.Linq;

using Microsoft.VisualBasic.FileIO;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Loads one reference table from the file into plds, and anydt selects which. For an ООП
        /// table, the ООП metric rows are read and merged into it; unless sync is set, they are
        /// filtered by the standard type derived from eduform, ost, eduprog and mil. For a
        /// dependent table, rows are loaded for oopId, or for each ООП row in plds when oopId is 0.
        /// Returns with no change when dbfile is empty, and warns through MsgBox when the file is
        /// missing or any step throws.
        /// </summary>
        private void ImportDataFromMDB(int eduform, float ost, int eduprog, bool mil, DataTable anydt, int oopId = 0, bool sync = false)
        {
            // An empty path means no source is configured, so the import is skipped without a
            // message.
            if (dbfile == "")
            { return; }
            // A configured path whose file is missing is reported, but only when a MsgBox handler
            // is attached, and nothing is loaded.
            if (!System.IO.File.Exists(dbfile))
            {
                if (MsgBox != null)
                    MsgBox("Ошибка", "Ошибка при загрузке данных. Отсутствует файл '" + dbfile + "'.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // The Jet 4.0 OLE DB provider reads the .mdb file directly; the using block closes the
            // connection on every exit, including the return inside the catch.
            using (OleDbConnection cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + dbfile + "'"))
            {
                // Any exception from any step below ends the whole import with one warning; rows
                // already merged into plds before the failure stay there.
                try
                {
                    cn.Open();
                    #region госМетрики
                    // anydt is dispatched by its typed-table class: a successful cast selects the
                    // ООП branch, otherwise the else branch tries each dependent table type.
                    dsSOLBEFEN.ООПDataTable oopdt = anydt as dsSOLBEFEN.ООПDataTable;
                    if (oopdt != null)
                    {
                        // The type code and level come from Global and the caller's parameters,
                        // and are computed here, before the loop below overwrites eduform, ost,
                        // eduprog and local_level for each row.
                        int loclTypeGosLDB = Global.GetTypeGOS_LDB(eduform, ost, eduprog, mil);
                        int local_level    = Global.GetLevel(eduform);
                        string filter = "";
                        // In sync mode every ООП metric row in the file is read; otherwise only
                        // rows whose ТипГОС equals the computed type code.
                        if (sync)
                            filter = "";
                        else
                        {
                            filter = " WHERE госМетрики.ТипГОС = " + loclTypeGosLDB.ToString();
                            // Two parameter combinations widen the filter to a pair of type codes,
                            // 19/20 for ost 3.5 and 37/38 for ost 3.75, and also require at least
                            // one competence in the file for that standard; these are the same
                            // codes GetProgramType tests.
                            if (eduform == 4 && ost == 3.5f)
                            {
                                filter = " WHERE госМетрики.ТипГОС IN (19, 20) AND Exists(Select * From госКомпетенции Where госКомпетенции.КодГОС = госМетрики.КодГОС) ";
                            }
                            if (eduform == 4 && ost == 3.75f)
                            {
                                filter = " WHERE госМетрики.ТипГОС IN (37, 38) AND Exists(Select * From госКомпетенции Where госКомпетенции.КодГОС = госМетрики.КодГОС) ";
                            }
                        }
                        // Columns are aliased to the ООП column names so Fill places them straight
                        // into a clone of plds.ООП; rows come in ascending КодГОС order.
                        OleDbDataAdapter ada = new OleDbDataAdapter("SELECT госМетрики.КодГОС as Код, госМетрики.ТипГОС as Квалификация, " +
                            "госМетрики.ШифрСпец as Шифр, госМетрики.НазваниеСпец as Название, госМетрики.СрокОсвоения as СрокЛет, " +
                            "госМетрики.НомерПриказа as НомерДокумента, госМетрики.ДатаУтв as ДатаДокумента, " +
                            "госМетрики.КодРодителя as КодРодительскогоООП, " +
                            "госМетрики.ОбрБазаСрОбщГод, госМетрики.ОбрБазаСрОбщМес, госМетрики.ОбрБазаОснОбщГод, госМетрики.ОбрБазаОснОбщМес, " +
                            "госМетрики.Изменен " +
                            " FROM госМетрики" + filter + " ORDER BY госМетрики.КодГОС;", cn);
                        // The clone has the schema of plds.ООП but no rows, so the file rows can
                        // be adjusted before they reach the live table.
                        dsSOLBEFEN.ООПDataTable locOopdt = plds.ООП.Clone() as dsSOLBEFEN.ООПDataTable;
                        // With the adapter's default settings Fill leaves the fetched rows
                        // Unchanged, which the sync handling below relies on.
                        ada.Fill(locOopdt);
                        dsSOLBEFEN.ООПRow row = null;
                        #region [foreach (dsSOLBEFEN.ООПRow local_oop in locOopdt)]
                        foreach (dsSOLBEFEN.ООПRow local_oop in locOopdt)
                        {
                            // The row's type code is decoded back into eduform, ost, eduprog and
                            // level; from here on these ref variables describe this row rather
                            // than the caller's request, and every later check in the loop uses
                            // them.
                            Global.GetParamOOPfromTypeGosLDB((int)Global.GetValueIsDBNull(local_oop["Квалификация"]), ref eduform, ref ost, ref eduprog, ref local_level);
                            // Such rows are neither imported nor used to load dependent tables.
                            if (eduform == 0) // компетенция 
                                continue;
                            // Computed for every kept row because both the insert path and the
                            // refresh path store it; it may run a query against the file.
                            int ProgramType = GetProgramType(eduform, ost, local_oop, cn);
                            // Set only when the row is inserted or fully refreshed; together with
                            // sync it decides whether dependent tables are loaded at the end of
                            // the loop.
                            bool neednewdata = false;
                            // The lookup uses the primary key Код, which the query filled from
                            // КодГОС.
                            row = oopdt.FindByКод((int)local_oop["Код"]);
                            if (row == null) // нет такой строки в таблице
                            {
                                neednewdata = true;
                                // A new row takes the computed classification; Квалификация
                                // changes from the file's type code to the decoded eduform, while
                                // a zero level or ost leaves those columns as filled.
                                local_oop.ПрограммаПодготовки = ProgramType;
                                if (local_level != 0)
                                    local_oop["УровеньОбразования"] = local_level;
                                if (eduform != 0)
                                    local_oop["Квалификация"] = eduform;
                                if (ost != 0)
                                    local_oop["ТипГОСа"] = ost;
                                // Источник 0 marks the row as coming from this file; later imports
                                // refresh only such rows (or rows without Источник), and the
                                // sync-mode Select calls below pick only them.
                                local_oop["Источник"] = 0;
                                // The edits above turned the Unchanged row into Modified;
                                // AcceptChanges returns it to Unchanged, which SetAdded requires,
                                // so ImportRow copies it as Added.
                                if (sync)
                                {
                                    local_oop.AcceptChanges();
                                    local_oop.SetAdded();
                                }
                                // The name is passed through Global.TrueStringShort before the
                                // copy; a null name is left as it is.
                                if (!local_oop.IsНазваниеNull())
                                    local_oop.Название = Global.TrueStringShort(local_oop.Название);
                                // ImportRow copies values and row state into oopdt, so without
                                // sync the new row keeps the Modified state left by the edits
                                // above.
                                oopdt.ImportRow(local_oop);
                            }
                            else
                            {
                                // тут нужно выполнить проверку даты обновления строки. Если она более "свежая", то ...
                                if (row.IsИсточникNull() || (int)row["Источник"] == 0)
                                {
                                    // Rows from another source (Источник not 0) are never touched.
                                    // A full refresh happens when the decoded row is eduform 4
                                    // with ost 3.75, when the stored row has no Изменен, when the
                                    // file row has a later Изменен, or when NeedUpdate finds
                                    // dependent data missing. For example, a stored Изменен
                                    // earlier than the file's triggers a refresh; equal dates with
                                    // NeedUpdate false lead only to the eduform 4 ProgramType
                                    // check in the else branch.
                                    if( (eduform == 4 && ost == 3.75f) || 
                                        row.IsИзмененNull() || (!local_oop.IsИзмененNull() && local_oop.Изменен > row.Изменен) || // если одна из строк не заполнена, то такую строку считаем "считанной", если источник не задан.
                                        NeedUpdate((int)local_oop["Код"], ost, eduform, cn)
                                        )
                                    {
                                        // Marks the row so that, in sync mode, its dependent
                                        // tables are reloaded after this step.
                                        neednewdata = true;
                                        // таблицы синхронизированы водной базой. Полное обновление данных в локальной таблице ООП
                                        Global.ImportDataRow(local_oop, row, new[] { "УровеньОбразования", "Квалификация", "ТипГОСа", "Используется", "Источник", "Префикс" }, false, false);
                                        // а теперь установка обновленных значений в строку, которые завязаны на значения находящиеся в базовых таблицах префикса.
                                        row.ПрограммаПодготовки = ProgramType;
                                        // Values are compared as text, so a column already holding
                                        // the decoded value is not written again; zero decoded
                                        // values leave whatever Global.ImportDataRow placed there.
                                        if (local_level != 0 && row["УровеньОбразования"].ToString() != local_level.ToString())
                                            row["УровеньОбразования"] = local_level;
                                        if (eduform != 0 && row["Квалификация"].ToString() != eduform.ToString())
                                            row["Квалификация"] = eduform;
                                        if (ost != 0 && row["ТипГОСа"].ToString() != ost.ToString())
                                            row["ТипГОСа"] = ost;
                                        // A refreshed row without Источник gets 0, so the next
                                        // import treats it as sourced from this file.
                                        if (row.IsИсточникNull())
                                            row["Источник"] = 0;
                                        if (!row.IsНазваниеNull())
                                            row.Название = Global.TrueStringShort(row.Название);
                                    }
                                    else
                                        if (eduform == 4)
                                    {
                                        // проверка признака профессиональных программ
                                        if (row.IsПрограммаПодготовкиNull() || row.ПрограммаПодготовки != ProgramType)
                                        {
                                            // For eduform 4 rows that need no refresh, only a
                                            // missing or changed ProgramType is corrected; the
                                            // rest of the stored row is kept.
                                            row.ПрограммаПодготовки = ProgramType;
                                        }
                                    }
                                }
                            }

                            #region [if (neednewdata)    Заполнить дополнительные таблицы]
                            // Dependent tables are loaded only in sync mode and only for ООП rows
                            // just inserted or refreshed. They go into the plds tables, and
                            // because a target table is passed, FillFGOSBlocks also loads
                            // sections, modules and disciplines.
                            if (sync & neednewdata) 
                            {
                                // This Код is the КодГОС that every dependent query filters on.
                                int thisoop = (int)local_oop["Код"];
                                FillVD(thisoop, cn, plds.ВидыДеятельности, sync);
                                FillCmpt(thisoop, cn, plds.Компетенции, sync);
                                FillFGOSBlocks(thisoop, cn, plds.госЦиклы, sync);
                                FillFGOSProfs(thisoop, cn, plds.госПереченьПрофессий, sync);
                                FillFGOSObls(thisoop, cn, plds.госОбласти, sync);
                                FillFGOSNormSroks(thisoop, cn, plds.госНормативныйСрок, sync);
                                // FillFGOSRequirs also rereads the whole requirement directory
                                // (госТребования) on each call, before the values for this ООП.
                                FillFGOSRequirs(thisoop, cn, plds.госЗначенияТребований, sync);
                            }
                            #endregion
                        }
                        #endregion
                        #endregion
                    }
                    else
                    {
                        #region ВидыДеятельности
                        // Every dependent branch follows one rule: oopId 0 loads data for each ООП
                        // row in plds, and any other value loads only that ООП.
                        dsSOLBEFEN.ВидыДеятельностиDataTable vdt = anydt as dsSOLBEFEN.ВидыДеятельностиDataTable;
                        if (vdt != null) // считывание видов деятельности должно выполняться для каждого ООП
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                // With an empty plds.ООП nothing is loaded and no query is run.
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    // With sync, only ООП rows whose Источник is null or 0 are
                                    // used; without it the empty filter selects all rows.
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        // Deleted rows are skipped before Код is read, because a
                                        // deleted row's current values can't be accessed.
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // FillVD always merges into plds.ВидыДеятельности; vdt
                                        // only supplies the schema of its temporary table.
                                        FillVD(locOopre.Код, cn, vdt, sync);
                                    }
                                }
                            }
                            else
                                FillVD(oopId, cn, vdt, sync);
                        }
                        #endregion
                        #region Компетенции
                        else
                        {
                            // Competences follow the same rule, and each FillCmpt call merges into
                            // cmdt.
                            dsSOLBEFEN.КомпетенцииDataTable cmdt = anydt as dsSOLBEFEN.КомпетенцииDataTable;
                            if (cmdt != null)
                            {
                                if (oopId == 0)  // параметр по умолчанию == 0
                                {
                                    if (plds.ООП.Rows.Count > 0)
                                    {
                                        foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                        {
                                            if (locOopre.RowState == DataRowState.Deleted) continue;
                                            // Each call remaps competences bound to a
                                            // specialisation onto that specialisation's code
                                            // before merging.
                                            FillCmpt(locOopre.Код, cn, cmdt, sync);
                                        }
                                    }
                                }
                                else
                                    FillCmpt(oopId, cn, cmdt, sync);
                            }
                            #endregion
                        }
                        #region Тексты
                        // Texts, cycles, professions, areas, terms and requirement values are
                        // tested outside the chain above; since anydt has a single type, at most
                        // one of them matches.
                        dsSOLBEFEN.госТекстыDataTable trgdt = anydt as dsSOLBEFEN.госТекстыDataTable;
                        if (trgdt != null)
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // FillFGOSTexts keys rows by КодГОС, so each ООП keeps at
                                        // most one text row in trgdt.
                                        FillFGOSTexts(locOopre.Код, cn, trgdt, sync);
                                    }
                                }
                            }
                            else
                                FillFGOSTexts(oopId, cn, trgdt, sync);
                        }
                        #endregion
                        #region Циклы
                        dsSOLBEFEN.госЦиклыDataTable cytdt = anydt as dsSOLBEFEN.госЦиклыDataTable;
                        if (cytdt != null)
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // Passing cytdt, which is not null here, makes
                                        // FillFGOSBlocks also load sections, modules and
                                        // disciplines into plds.
                                        FillFGOSBlocks(locOopre.Код, cn, cytdt, sync);
                                    }
                                }
                            }
                            else
                                FillFGOSBlocks(oopId, cn, cytdt, sync);
                        }
                        #endregion
                        #region ПереченьПрофессий
                        dsSOLBEFEN.госПереченьПрофессийDataTable prfdt = anydt as dsSOLBEFEN.госПереченьПрофессийDataTable;
                        if (prfdt != null)
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // Professions are merged by КодПроф for each selected ООП.
                                        FillFGOSProfs(locOopre.Код, cn, prfdt, sync);
                                    }
                                }
                            }
                            else
                                FillFGOSProfs(oopId, cn, prfdt, sync);
                        }
                        #endregion
                        #region Области
                        dsSOLBEFEN.госОбластиDataTable oblDt = anydt as dsSOLBEFEN.госОбластиDataTable;
                        if (oblDt != null)
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // Areas go to oblDt with the same per-ООП selection.
                                        FillFGOSObls(locOopre.Код, cn, oblDt, sync);
                                    }
                                }
                            }
                            else
                                FillFGOSObls(oopId, cn, oblDt, sync);
                        }
                        #endregion
                        #region Сроки
                        dsSOLBEFEN.госНормативныйСрокDataTable nsrokDt = anydt as dsSOLBEFEN.госНормативныйСрокDataTable;
                        if (nsrokDt != null)
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // Standard terms go to nsrokDt with the same per-ООП
                                        // selection.
                                        FillFGOSNormSroks(locOopre.Код, cn, nsrokDt, sync);
                                    }
                                }
                            }
                            else
                                FillFGOSNormSroks(oopId, cn, nsrokDt, sync);
                        }
                        #endregion
                        #region Значения требований
                        dsSOLBEFEN.госЗначенияТребованийDataTable reqDt = anydt as dsSOLBEFEN.госЗначенияТребованийDataTable;
                        if (reqDt != null)
                        {
                            if (oopId == 0)  // параметр по умолчанию == 0
                            {
                                if (plds.ООП.Rows.Count > 0)
                                {
                                    foreach (dsSOLBEFEN.ООПRow locOopre in plds.ООП.Select(sync ? "ISNULL(Источник, 0) = 0" : ""))
                                    {
                                        if (locOopre.RowState == DataRowState.Deleted) continue;
                                        // Each call first refreshes the requirement directory in
                                        // plds, then merges the values of that ООП into reqDt.
                                        FillFGOSRequirs(locOopre.Код, cn, reqDt, sync);
                                    }
                                }
                            }
                            else
                                FillFGOSRequirs(oopId, cn, reqDt, sync);
                        }
                        #endregion
                    }
                }
                catch (Exception ex)
                {
                    // The warning names anydt's table; the return leaves plds holding whatever was
                    // merged before the exception.
                    if (MsgBox != null)
                        MsgBox("Ошибка", "Ошибка при получении данных: справочник " + anydt.TableName + "\r\n" + ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
            }
        }

        /// <summary>
        /// Получение информации о типе программы подготовки (ООП)
        /// </summary>
        private int GetProgramType(int eduform, float ost, DataRow local_oop, OleDbConnection cn)
        {
            // The result is 0, 1 or 2. When qualification or ГОС is unknown, the stored type code
            // decides: 20 or 38 gives 2, and 19 or 37 gives 1. Any other code, or a table without
            // a Квалификация column, falls through to the file query below.
            if (eduform == 0 || ost == 0)  // не определена квалификация или ГОС
            {
                // The column check lets the method accept rows from tables that lack Квалификация
                // without throwing.
                if (local_oop.Table.Columns["Квалификация"] != null)
                {
                    // информация об ООП по источнику локальной базы
                    // проверка квалификации - магистр
                    if (Global.GetValueIsDBNull(local_oop["Квалификация"]) == 20 || Global.GetValueIsDBNull(local_oop["Квалификация"]) == 38)
                        return 2;
                    if (Global.GetValueIsDBNull(local_oop["Квалификация"]) == 19 || Global.GetValueIsDBNull(local_oop["Квалификация"]) == 37)
                        return 1;
                }
            }
            else
            {
                // Any eduform other than 4 gives 0, whatever ost is.
                if (eduform != 4)  // не очная форма обучения
                    return 0;
                // не профессиональное образование или первое высшее
                if (ost < 3.5f)
                    return 1;
                // For ost 3.5 and 3.75 the stored code decides without a query: 20 for 3.5, or 38
                // for 3.75, gives 2, and anything else gives 1. Any other ost of at least 3.5, or
                // a missing Квалификация column, reaches the query.
                if (ost == 3.5f && local_oop.Table.Columns["Квалификация"] != null)
                {
                    // магистратура
                    if (Global.GetValueIsDBNull(local_oop["Квалификация"]) == 20)
                        return 2;
                    return 1;
                }
                if (ost == 3.75f && local_oop.Table.Columns["Квалификация"] != null)
                {
                    // специалитет (дополнительное образование в реестре)
                    if (Global.GetValueIsDBNull(local_oop["Квалификация"]) == 38)
                        return 2;
                    return 1;

                }
            }
            /*
             *  Магистр - наличие среди этих кодов, если по такому шифру имеется какой-то другой ООП с более ранними сроками обучения (в одном из этапов)
             */
            // выполнив предыдущие проверки проверить наличие ООП в глобальной таблице, удовлетворяющие условию
            OleDbDataAdapter ada = new OleDbDataAdapter(
                "SELECT госМетрики.КодГОС FROM госМетрики Where КодГОС <> " + local_oop["Код"].ToString() +
                " AND ТипГОС = " + local_oop["Квалификация"].ToString() + " AND ШифрСпец = ?" +
                " AND ((ОбрБазаСрОбщГод * 12 + ОбрБазаСрОбщМес) < " + (Global.GetValueIsDBNull(local_oop["ОбрБазаСрОбщГод"]) * 12 + Global.GetValueIsDBNull(local_oop["ОбрБазаСрОбщМес"])).ToString() + 
                " OR (ОбрБазаОснОбщГод * 12 + ОбрБазаОснОбщМес) < " + (Global.GetValueIsDBNull(local_oop["ОбрБазаОснОбщГод"]) * 12 + Global.GetValueIsDBNull(local_oop["ОбрБазаОснОбщМес"])).ToString() + ");",
                cn);
            // The query looks for another ООП with the same type code and ШифрСпец whose duration
            // on either education basis is shorter, counted in months as years × 12 + months. For
            // example, a stored 4 years 0 months gives 48; another row with 3 years 10 months (46)
            // leads to 2, and no such row leads to 1. The specialty code is bound through this
            // parameter.
            ada.SelectCommand.Parameters.AddWithValue("@ШифрСпец", local_oop["Шифр"].ToString());
            DataTable dt = new DataTable();
            ada.Fill(dt);
            // Any matching row gives 2; no match gives 1.
            if (dt.Rows.Count > 0)
                return 2;
            return 1;
        }
        /// <summary>
        /// Проверка - нужно ли автоматическое обновление доп. данных справочников
        /// </summary>
        private bool NeedUpdate(int oop, float ost, int eduform, OleDbConnection cn)
        {
            // в зависимости от ГОС существует определенный перечень вложенных справочников.
            // если менее 3 поколения - то обновление не требуется
            if (ost < 3.5f)
                return false;
            // есть ли значения требований в локальной таблице
            // и в каких циклах нет разделов
            if (plds.госЗначенияТребований.Select("КодГОС = " + oop.ToString()).Length == 0 ||
                plds.госЦиклы.ToList().Exists( (dsSOLBEFEN.госЦиклыRow gc) => { return gc.GetгосРазделыЦикловRows().Length == 0; } ) ||
                ( ost >= 3.75f && plds.Компетенции.Select("КодООП = " + oop.ToString()).Length == 0 && HasCmptInLDB(oop, cn) )
                )
                return true;
            // Reaching here means ost is at least 3.5, plds has requirement values for the ООП,
            // every cycle row in plds (of any ООП) has sections, and competences are not missing
            // locally while present in the file.
            bool hasVD = false, hasProfessions = false;
            // One file query sets both flags: any activity row for the ООП, and any with Проф = 1.
            HasVDInLDB(oop, cn, out hasVD, out hasProfessions);
            // The professional-activity check applies only to eduform 4 or 6.
            bool mchk = eduform == 4 || eduform == 6;
            // True when ost is 3.75 or above and plds has no activities for the ООП but the file
            // has some, or when eduform is 4 or 6, ost is at least 3.5, plds has no Тип = 1
            // activities and the file has Проф = 1 ones. FillVD maps Проф into Тип, so the two
            // sides match. Example: ost 3.5, eduform 4, a file row with Проф = 1 and none in plds
            // gives true.
            if ((ost >= 3.75f && plds.ВидыДеятельности.Select("КодООП = " + oop.ToString()).Length == 0 && hasVD) ||
                ( mchk && ost >= 3.5f && plds.ВидыДеятельности.Select("КодООП = " + oop.ToString() + " AND Тип = 1").Length == 0 && hasProfessions )
                )
                return true;
            // Otherwise the stored dependent data counts as complete and no refresh is forced.
            return false;
        }

        /// <summary>
        /// True when the file holds at least one competence for the ООП that is not marked deleted
        /// (Удалён null or 0). FillCmpt uses the same filter, so true means FillCmpt would fetch
        /// rows.
        /// </summary>
        public bool HasCmptInLDB(int oop, OleDbConnection cn)
        {
            using (OleDbDataAdapter ada = new OleDbDataAdapter(
                @"SELECT КодКомпетенции FROM госКомпетенции " +
                 @" WHERE (госКомпетенции.Удалён is null OR госКомпетенции.Удалён = 0) AND госКомпетенции.КодГОС=" + oop.ToString() + " ORDER BY госКомпетенции.КодКомпетенции;",
                 cn))
            {
                System.Data.DataTable dt = new DataTable();
                ada.Fill(dt);
                return (dt.Rows.Count > 0);
            }
        }

        /// <summary>
        /// Reads every activity row of the ООП from the file; hasVD is true for any row, and
        /// hasProfes for any row with Проф = 1. Unlike FillVD, rows with a null Наименование also
        /// count here.
        /// </summary>
        public void HasVDInLDB(int oop, OleDbConnection cn, out bool hasVD, out bool hasProfes)
        {
            using (OleDbDataAdapter ada = new OleDbDataAdapter(
                "SELECT * FROM госВидыДеятельности WHERE КодГОС=" + oop.ToString() + ";",
                cn))
            {
                System.Data.DataTable dt = new DataTable();
                ada.Fill(dt);
                hasVD = dt.Rows.Count > 0;
                // A file without a Проф column gives hasProfes false instead of letting Select
                // fail on an unknown column.
                if (dt.Columns["Проф"] != null)
                    hasProfes = dt.Select("Проф = 1").Length > 0;
                else
                    hasProfes = false;
            }
        }

        /// <summary>
        /// Компетенции
        /// </summary>
        private void FillCmpt(int oop, OleDbConnection cn, dsSOLBEFEN.КомпетенцииDataTable cmdt = null, bool sync = false)
        {
            // Fetches the ООП's competences that are not marked deleted, with columns aliased to
            // the Компетенции names; the text from Global.CmptValueOverloadStr is inserted into
            // the select list before FROM.
            OleDbDataAdapter ada = new OleDbDataAdapter("SELECT " +
              "госКомпетенции.КодКомпетенции as Код, госКомпетенции.Код as ШифрКомпетенции, " +
              "госКомпетенции.Описание as Наименование, госКомпетенции.КодВидаДеятельности, " +
              "госКомпетенции.КодГОС as КодООП, госКомпетенции.КодСпециализации, " +
              "госКомпетенции.Индекс As Номер, госКомпетенции.Категория " + Global.CmptValueOverloadStr() +
              @" FROM госКомпетенции " +
              @" WHERE (госКомпетенции.Удалён is null OR госКомпетенции.Удалён = 0) AND госКомпетенции.КодГОС=" + oop.ToString() + " ORDER BY госКомпетенции.КодКомпетенции;",
              cn);
            // A null target means plds.Компетенции.
            if (cmdt == null)
                cmdt = plds.Компетенции;
            // и загрузка в локальную таблицу
            DataTable tmpdt = cmdt.Clone();
            // КодСпециализации is not in the target schema, so it is added to the clone only for
            // the remap below and removed before merging.
            tmpdt.Columns.Add("КодСпециализации");
            ada.Fill(tmpdt);
            // A competence bound to a specialisation is moved to it: КодСпециализации 57 replaces
            // КодООП 12 with 57. Rows with 0 or null keep the ГОС code, because the filter matches
            // only positive values.
            foreach (DataRow tmpRow in tmpdt.Select("КодСпециализации > 0"))
            {
                tmpRow["КодООП"] = tmpRow["КодСпециализации"];
            }
            // Removing the column makes the temporary rows match the target columns before they
            // are imported or copied.
            tmpdt.Columns.Remove("КодСпециализации");
            foreach (DataRow tmpRow in tmpdt.Rows)
            {
                // Код holds КодКомпетенции, the target's primary key.
                DataRow row = cmdt.FindByКод((int)tmpRow["Код"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    // Источник takes the row's Src value, so the clone must have a Src column.
                    tmpRow["Источник"] = tmpRow["Src"];
                    cmdt.ImportRow(tmpRow);
                }
                else
                {
                    // For an existing row every writable column is overwritten with the file
                    // value.
                    foreach (DataColumn dc in cmdt.Columns)
                    {
                        if (!dc.ReadOnly)
                        {
                            if (row[dc.ColumnName] != tmpRow[dc.ColumnName])
                                row[dc.ColumnName] = tmpRow[dc.ColumnName];
                            // Defaults are applied after the copy, so a null from the file still
                            // ends as false for Удалена, or as the Src value for Источник.
                            if (dc.ColumnName == "Удалена" && row.IsNull(dc.ColumnName))
                                row[dc.ColumnName] = false;
                            else
                                if (dc.ColumnName == "Источник" && row.IsNull(dc.ColumnName))
                                row[dc.ColumnName] = tmpRow["Src"];
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Merges the ООП's named activities from the file into plds.ВидыДеятельности; vdt, when
        /// given, only provides the schema of the temporary table.
        /// </summary>
        private void FillVD(int oop, OleDbConnection cn, dsSOLBEFEN.ВидыДеятельностиDataTable vdt = null, bool sync = false)
        {
            #region получение набора дополнительных полей
            // КодГОС 0 is used to read the column set of госВидыДеятельности, so
            // НаименованиеПоПеречню is selected only in files that have that column.
            OleDbDataAdapter ada0 = new OleDbDataAdapter("SELECT * FROM госВидыДеятельности WHERE госВидыДеятельности.КодГОС = 0;", cn);
            DataTable dtfields = new DataTable();
            ada0.Fill(dtfields);
            string stField = "";
            if (dtfields.Columns.Contains("НаименованиеПоПеречню"))
                stField = ", НаименованиеПоПеречню";
            #endregion
            // Проф is aliased to Тип, which NeedUpdate later tests, and rows with a null
            // Наименование are not loaded.
            OleDbDataAdapter ada = new OleDbDataAdapter("SELECT госВидыДеятельности.Код as Код, госВидыДеятельности.КодГОС as КодООП, " +
              "госВидыДеятельности.Наименование as Наименование, госВидыДеятельности.КодПереченьПроф, госВидыДеятельности.Проф As Тип" + stField +
              " FROM госВидыДеятельности WHERE госВидыДеятельности.Наименование is not null AND госВидыДеятельности.КодГОС = " + oop.ToString() + ";",
              cn);
            if (vdt == null)
                vdt = plds.ВидыДеятельности;
            DataTable tmpdt = vdt.Clone();
            ada.Fill(tmpdt);
            foreach (DataRow tmpRow in tmpdt.Rows)
            {
                // Lookup and import both use plds.ВидыДеятельности, whatever vdt was passed.
                DataRow row = plds.ВидыДеятельности.FindByКод((int)tmpRow["Код"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    plds.ВидыДеятельности.ImportRow(tmpRow);
                }
                else
                {
                    // An existing activity gets every writable column overwritten from the file
                    // row.
                    foreach (DataColumn dc in plds.ВидыДеятельности.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
        }
        #region Тексты
        #region Таблица требований
        /// <summary>
        /// Opens its own connection for a standalone reload of the requirement directory. The
        /// empty-path and missing-file rules of ImportDataFromMDB apply here too, and errors are
        /// reported with the directory named Требования.
        /// </summary>
        private void FillDirectoryRequirenments(dsSOLBEFEN.госТребованияDataTable req = null, bool sync = false)
        {
            if (dbfile == "")
            { return; }
            if (!System.IO.File.Exists(dbfile))
            {
                if (MsgBox != null)
                    MsgBox("Ошибка", "Ошибка при загрузке данных. Отсутствует файл '" + dbfile + "'.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            using (OleDbConnection cn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source='" + dbfile + "'"))
            {
                try
                {
                    cn.Open();
                    // The overload below does the work over the connection opened here.
                    FillDirectoryRequirenments(cn, req, sync);
                }
                catch (Exception ex)
                {
                    if (MsgBox != null)
                        MsgBox("Ошибка", "Ошибка при получении данных: справочник Требования\r\n" + ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
            }
        }

        /// <summary>
        /// Rereads the whole госТребования table, with no ООП filter, over an already open
        /// connection and merges it by КодТребования into req, or into plds.госТребования when req
        /// is null.
        /// </summary>
        private void FillDirectoryRequirenments(OleDbConnection cn, dsSOLBEFEN.госТребованияDataTable req = null, bool sync = false)
        {
            OleDbDataAdapter ada = new OleDbDataAdapter("SELECT * FROM госТребования;", cn);
            if (req == null)
                req = plds.госТребования;
            DataTable dt = req.Clone();
            ada.Fill(dt);
            foreach (DataRow tmpRow in dt.Rows)
            {
                // Existing requirements get their writable columns overwritten; new ones are
                // imported, as Added when sync is set.
                DataRow row = req.FindByКодТребования((int)tmpRow["КодТребования"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    req.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in req.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            // Disposes only the temporary clone; ImportRow placed copies of its rows in req.
            dt.Dispose();
        }
        #endregion
        /// <summary>
        /// Merges the text rows of one ООП into trgtdt, or into plds.госТексты when trgtdt is null.
        /// </summary>
        private void FillFGOSTexts(int oop, OleDbConnection cn, dsSOLBEFEN.госТекстыDataTable trgtdt = null, bool sync = false)
        {
            OleDbDataAdapter ada = new OleDbDataAdapter("SELECT * FROM госТексты WHERE госТексты.КодГОС=" + oop.ToString() + ";", cn);
            if (trgtdt == null)
                trgtdt = plds.госТексты;
            DataTable dt = trgtdt.Clone();
            ada.Fill(dt);
            foreach (DataRow tmpRow in dt.Rows)
            {
                // The key is КодГОС, so a second file row with the same КодГОС overwrites the one
                // just imported.
                DataRow row = trgtdt.FindByКодГОС((int)tmpRow["КодГОС"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    trgtdt.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in trgtdt.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            dt.Dispose();
        }
        #endregion
        #region Циклы (разделы циклов)
        /// <summary>
        /// Loads the cycles of one ООП. When the caller passes a target table, it also loads the
        /// sections, modules and disciplines of those cycles into the plds tables.
        /// </summary>
        private void FillFGOSBlocks(int oop, OleDbConnection cn, dsSOLBEFEN.госЦиклыDataTable trgtdt = null, bool sync = false)
        {
            // locBase is true only when the caller supplied trgtdt; a null argument loads cycles
            // alone, into plds.госЦиклы.
            bool locBase = false;
            OleDbDataAdapter ada1 = new OleDbDataAdapter("SELECT * FROM госЦиклы WHERE госЦиклы.КодГОС=" + oop.ToString() + ";", cn);
            if (trgtdt == null)
                trgtdt = plds.госЦиклы;
            else
                locBase = true;
            DataTable dt = trgtdt.Clone();
            ada1.Fill(dt);
            foreach (DataRow tmpRow in dt.Rows)
            {
                // Cycles are matched by КодЦикла.
                DataRow row = trgtdt.FindByКодЦикла((int)tmpRow["КодЦикла"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    trgtdt.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in trgtdt.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            // Without a caller table the method stops after the cycles.
            if (!locBase)
            {
                dt.Dispose();
                return;
            }
            // Errors while loading sections are caught and ignored, so modules and disciplines are
            // still loaded.
            try
            {
                // The subquery limits sections to the ООП's cycles as stored in the file, and
                // unnamed sections are left out.
                OleDbDataAdapter ada = new OleDbDataAdapter("SELECT * FROM госРазделыЦиклов WHERE НаименованиеРаздела is not null AND КодЦикла IN (Select КодЦикла From госЦиклы WHERE госЦиклы.КодГОС=" + oop.ToString() + ");", cn);
                dsSOLBEFEN.госРазделыЦикловDataTable trgtdt2 = plds.госРазделыЦиклов;
                // dt is reassigned to a fresh clone for each stage, since each stage has a
                // different schema.
                dt = trgtdt2.Clone();
                ada.Fill(dt);

                foreach (DataRow tmpRow in dt.Rows)
                {
                    DataRow row = trgtdt2.FindByКодРаздела((int)tmpRow["КодРаздела"]);
                    if (row == null)
                    {
                        if (sync)
                        {
                            tmpRow.AcceptChanges();
                            tmpRow.SetAdded();
                        }
                        trgtdt2.ImportRow(tmpRow);
                    }
                    else
                    {
                        foreach (DataColumn dc in trgtdt2.Columns)
                        {
                            if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                                row[dc.ColumnName] = tmpRow[dc.ColumnName];
                        }
                    }
                }
            }
            catch (Exception) { }
            // Modules, like disciplines below, are selected through the same cycle subquery and
            // merged by КодМодуля into plds.госМодули.
            OleDbDataAdapter ada2 = new OleDbDataAdapter("SELECT * FROM госМодули WHERE КодЦикла IN (Select КодЦикла From госЦиклы WHERE госЦиклы.КодГОС=" + oop.ToString() + ");", cn);
            dsSOLBEFEN.госМодулиDataTable trgtdt3 = plds.госМодули;
            dt = trgtdt3.Clone();
            ada2.Fill(dt);

            foreach (DataRow tmpRow in dt.Rows)
            {
                DataRow row = trgtdt3.FindByКодМодуля((int)tmpRow["КодМодуля"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    trgtdt3.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in trgtdt3.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            // Disciplines are merged by КодДисц into plds.госДисциплины; errors here, unlike in
            // sections, reach the caller.
            OleDbDataAdapter ada3 = new OleDbDataAdapter("SELECT * FROM госДисциплины WHERE КодЦикла IN (Select КодЦикла From госЦиклы WHERE госЦиклы.КодГОС=" + oop.ToString() + ");", cn);
            dsSOLBEFEN.госДисциплиныDataTable trgtdt4 = plds.госДисциплины;
            dt = trgtdt4.Clone();
            ada3.Fill(dt);

            foreach (DataRow tmpRow in dt.Rows)
            {
                DataRow row = trgtdt4.FindByКодДисц((int)tmpRow["КодДисц"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    trgtdt4.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in trgtdt4.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            dt.Dispose();
        }
        #endregion
        #region Значения требований
        /// <summary>
        /// Merges the requirement values of one ООП, matched by КодЗначения, into trgtdt or
        /// plds.госЗначенияТребований.
        /// </summary>
        private void FillFGOSRequirs(int oop, OleDbConnection cn, dsSOLBEFEN.госЗначенияТребованийDataTable trgtdt = null, bool sync = false)
        {
            // Passing null targets plds.госТребования, so the directory in plds is refreshed
            // whatever trgtdt is.
            FillDirectoryRequirenments(cn, null, sync);
            OleDbDataAdapter ada = new OleDbDataAdapter("SELECT * FROM госЗначенияТребований WHERE госЗначенияТребований.КодГОС=" + oop.ToString() + ";", cn);
            if (trgtdt == null)
                trgtdt = plds.госЗначенияТребований;
            DataTable dt = trgtdt.Clone();
            ada.Fill(dt);
            foreach (DataRow tmpRow in dt.Rows)
            {
                DataRow row = trgtdt.FindByКодЗначения((int)tmpRow["КодЗначения"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    trgtdt.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in trgtdt.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            dt.Dispose();
        }
        #endregion
        #region Перечень профессий
        /// <summary>
        /// Merges one ООП's profession list, matched by КодПроф, into trgtdt or
        /// plds.госПереченьПрофессий.
        /// </summary>
        private void FillFGOSProfs(int oop, OleDbConnection cn, dsSOLBEFEN.госПереченьПрофессийDataTable trgtdt = null, bool sync = false)
        {
            OleDbDataAdapter ada = new OleDbDataAdapter("SELECT * FROM госПереченьПрофессий WHERE госПереченьПрофессий.КодГОС=" + oop.ToString() + ";", cn);
            if (trgtdt == null)
                trgtdt = plds.госПереченьПрофессий;
            DataTable dt = trgtdt.Clone();
            ada.Fill(dt);
            foreach (DataRow tmpRow in dt.Rows)
            {
                // Existing professions get their writable columns overwritten; new ones are
                // imported, as Added when sync is set.
                DataRow row = trgtdt.FindByКодПроф((int)tmpRow["КодПроф"]);
                if (row == null)
                {
                    if (sync)
                    {
                        tmpRow.AcceptChanges();
                        tmpRow.SetAdded();
                    }
                    trgtdt.ImportRow(tmpRow);
                }
                else
                {
                    foreach (DataColumn dc in trgtdt.Columns)
                    {
                        if (!dc.ReadOnly && row[dc.ColumnName] != tmpRow[dc.ColumnName])
                            row[dc.ColumnName] = tmpRow[dc.ColumnName];
                    }
                }
            }
            dt.Dispose();
        }
        #endregion
    }
}
