/*
 * Reads a saved plan document from a stream into the shared dataset plds, then repairs and
 * normalizes the loaded rows so the rest of the program finds consistent data. Header attributes
 * of the "Документ" element go to AppInfo and to local counters. Reference tables are refilled,
 * from local fill methods when offline or from loader classes otherwise, before the diffgram body
 * is read. After AcceptChanges, a long, order-dependent chain of corrections runs: code remapping,
 * removal of orphan and duplicate rows, and clearing of links to missing departments. Constraint
 * checking is off from the header read until the end, where it is switched back on and any
 * violation text is shown. CorrectionHoursType, CorrectionPSData, CleanPSInfoIfNeed and
 * CorrectionOOP are helpers of that chain; CorrectionOOP also merges ООП rows fetched from the
 * database or the local MDB source.
 */
using SOLBEFEN.Plan;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// The stream must be seekable, because it is rewound first, and it is closed by this
        /// method. treeview chooses between attribute-mapped reading with schema ignored and
        /// DiffGram reading.
        /// </summary>
        private void LoadFromFile(Stream stream, string filename, bool treeview)
        {
            // Reading always starts at the beginning, wherever the caller left the stream
            // position.
            stream.Position = 0;
            // Officials and their plan links are emptied so rows of the previously loaded plan do
            // not mix with the file's rows.
            plds.ДолжЛица_Планы.Clear();
            plds.ДолжностныеЛица.Clear();
            XmlTextReader rdr = null;
            rdr = new XmlTextReader(stream);
            // With no resolver, external entities and DTD references in the file are not fetched.
            rdr.XmlResolver = null;
            // Moves to the first "Документ" element; the GetAttribute calls below read that
            // element. If it is absent the reader ends at EOF, GetAttribute gives null, and every
            // TryParse leaves its value at 0.
            rdr.ReadToFollowing("Документ");
            float tgos = 0;
            int ncourses = 0, nsessions = 0, nsem = 0;
            // A missing or unparsable attribute leaves 0, which later code treats as "not given".
            // For example, ЧислоКурсов="abc" leaves ncourses at 0, so PRow.ЧислоКурсов is not
            // overwritten further down.
            float.TryParse(rdr.GetAttribute("ТипГОСа"), out tgos);
            int.TryParse(rdr.GetAttribute("ЧислоКурсов"), out ncourses);
            int.TryParse(rdr.GetAttribute("СеместровНаКурсе"), out nsem);
            int.TryParse(rdr.GetAttribute("СессийНаКурсе"), out nsessions);
            int InfVersion = 0; DateTime dt = new DateTime();
            // Numeric and date fields of AppInfo change only on a successful parse. The string
            // fields below are assigned unconditionally, so an absent attribute sets them to null.
            if (int.TryParse(rdr.GetAttribute("CrAppVer"), out InfVersion))
                this.AppInfo.CrAppVer = InfVersion;
            if (DateTime.TryParse(rdr.GetAttribute("CrWrite"), out dt))
                this.AppInfo.CrWrite = dt;
            if (int.TryParse(rdr.GetAttribute("AppVersion"), out InfVersion))
                this.AppInfo.AppVer = InfVersion;
            if (int.TryParse(rdr.GetAttribute("MinAppVersion"), out InfVersion))
                this.AppInfo.MinAppVer = InfVersion;
            this.AppInfo.RUPHead = rdr.GetAttribute("Тип");
            if (DateTime.TryParse(rdr.GetAttribute("PrevWrite"), out dt))
                this.AppInfo.PrevWrite = dt;
            this.AppInfo.PrevName = rdr.GetAttribute("PrevName");
            if (DateTime.TryParse(rdr.GetAttribute("LastWrite"), out dt))
                this.AppInfo.LastWrite = dt;
            this.AppInfo.LastName = rdr.GetAttribute("LastName");

            // Constraints stay off while rows are read and corrected, so intermediate states such
            // as a child row before its parent, or a key cleared to DBNull, do not throw. They are
            // switched back on near the end.
            plds.EnforceConstraints = false;
            // ReadXml starts from this diffgram element; the header attributes must be read before
            // this point.
            rdr.ReadToFollowing("diffgr:diffgram");

            // Each reference table is emptied and reloaded before the data is read. The offline
            // flag picks the local fill method; otherwise a loader class fills plds.
            plds.СправочникБазы.Clear();
            if (offline)
                FillDirectoryBase();
            else
                clsEduBase.LoadEduBase(plds);

            plds.СправочникТипаЧасов.Clear();
            if (offline)
                FillDirectoryTypeHours();
            else
                clsHoursTypes.LoadHoursTypes(plds);

            plds.СправочникТипаРабот.Clear();
            if (offline)
                FillDirectoryTypeWorks();
            else
                clsWorkTypes.LoadWorkTypes(plds);

            //для того, чтобы установить корректность значений обязательно перед чтением обязательно загрузить таблицу видов работ
            if (plds.СправочникВидыРабот.Count == 0) importWorks();

            // Only in online mode are ООП and Факультеты emptied. Offline, rows already present
            // stay, and the file's rows are read in alongside them.
            if (!offline) plds.ООП.Clear();
            if (!offline) plds.Факультеты.Clear();

            // The NameSource column is taken out of ООП for the duration of ReadXml, and the same
            // DataColumn object is put back afterwards unless the read created a column with that
            // name.
            DataColumn colNameSource = plds.ООП.Columns["NameSource"];
            if (colNameSource != null) plds.ООП.Columns.Remove(colNameSource);
            if (!treeview)
            {
                // Every column not marked Hidden is mapped as an attribute so that the
                // attribute-style XML lines up with the columns when the schema is ignored. Hidden
                // columns keep their mapping.
                foreach (DataTable tbl in plds.Tables)
                {
                    foreach (DataColumn col in tbl.Columns)
                        if (col.ColumnMapping != MappingType.Hidden)
                            col.ColumnMapping = MappingType.Attribute;
                }
                plds.ReadXml(rdr, XmlReadMode.IgnoreSchema);
            }
            else
            {
                // DiffGram mode restores the row states and original values recorded in the file.
                plds.ReadXml(rdr, XmlReadMode.DiffGram);
            }
            if (colNameSource != null)
                if (!plds.ООП.Columns.Contains(colNameSource.ColumnName))
                    plds.ООП.Columns.Add(colNameSource);

            // The stream is closed here, so the caller cannot read it again.
            stream.Close();
            // Accepting makes every loaded row Unchanged. Each correction below then shows up as a
            // modification, which the later Original-versus-Current checks on ООП rely on.
            plds.AcceptChanges();
            FillNullToDefault();
            CorrectionDate();

            //коррекция свойств Min/MaxAppVersion на случай, если сохраняли файлы новой версией и затем открываем старой
            if (PRow != null && PRow.IsMinAppVersionNull())
            {
                UpdateMinAppVersion();
            }

            //коррекция корректное значение курса в записях графика образовательного процесса
            foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow rowGI in plds.ПланыГрафикиЯчейки.Rows)
            {
                // An InvalidCastException from a typed accessor is swallowed. That cell keeps
                // whatever values it had, and the loop moves on to the next cell.
                try
                {
                    if (rowGI.RowState == DataRowState.Deleted)
                        continue;
                    // A cell with no schedule code takes the plan's code, but only when the plan
                    // row has one.
                    if (rowGI.IsКодГрафикаNull() && PRow != null && !PRow.IsКодГрафикаNull())
                    {
                        rowGI.КодГрафика = PRow.КодГрафика;
                    }
                    if (!rowGI.IsКодВидаДеятельностиNull())
                    {
                        // Old activity codes are mapped to current ones, and several old codes can
                        // collapse into one value: for example, both 7 and 30 become Practic.
                        // Codes not listed are left unchanged.
                        switch (rowGI.КодВидаДеятельности)
                        {
                            case 48: rowGI.КодВидаДеятельности = (int)vInfo.vidD.Theory; break; //был коэффициент 1, поправляем теорию
                            case 6:
                            case 28:
                            case 40: rowGI.КодВидаДеятельности = (int)vInfo.vidD.Session; break; //диплом и гос экзамен,фед.экзамен - сессионные
                            case 9: rowGI.КодВидаДеятельности = (int)vInfo.vidD.Practic; break; //педагогическая практика
                            case 7:
                            case 30: rowGI.КодВидаДеятельности = (int)vInfo.vidD.Practic; break; //по профилю
                            case 10:
                            case 42: rowGI.КодВидаДеятельности = 11; break; //факультет.занятия
                            case 29: rowGI.КодВидаДеятельности = (int)vInfo.vidD.VUIT; break; //ВУИТ (защита дипломного проекта)
                            case 16: rowGI.КодВидаДеятельности = (int)vInfo.vidD.GIA; break; //аттестация итоговая
                            case 31:
                            case 41: rowGI.КодВидаДеятельности = (int)vInfo.vidD.Consult; break; //защита ВКР, консультирование
                            case 32: rowGI.КодВидаДеятельности = 26; break; //аттестация итоговая защитой ВР
                            case 47: rowGI.КодВидаДеятельности = (int)vInfo.vidD.Reserv; break; //диплом
                            default: break;
                        }
                    }
                }
                catch (System.InvalidCastException)
                {
                }
            }
            // Cells with Курс 0 are removed outright rather than marked Deleted, so no trace of
            // them stays in the dataset. The loop runs backwards over the selected array.
            DataRow[] rows = plds.ПланыГрафикиЯчейки.Select("Курс=0");
            for (int i = rows.Length - 1; i >= 0; i--)
                plds.ПланыГрафикиЯчейки.RemoveПланыГрафикиЯчейкиRow((dsSOLBEFEN.ПланыГрафикиЯчейкиRow)rows[i]);

            //коррекция для ВЗ к/р
            dsSOLBEFEN.ПланыСтрокиRow rowStr = null;
            CorrectionSelectVZ();
            dsSOLBEFEN.ПланыНовыеЧасыRow rowH = null;
            // The loop runs backwards because removing a row shifts the indexes of the rows after
            // it in Rows.
            for (int i = plds.ПланыНовыеЧасы.Rows.Count - 1; i >= 0; i--)
            {
                rowH = (dsSOLBEFEN.ПланыНовыеЧасыRow)plds.ПланыНовыеЧасы.Rows[i];
                rowStr = null;
                if (rowH.RowState == DataRowState.Deleted || rowH.RowState == DataRowState.Detached)
                    continue;
                // An hours row is dropped when its КодОбъекта is null or points to no ПланыСтроки
                // row, or when its work kind is null.
                if (!rowH.IsКодОбъектаNull())
                    rowStr = plds.ПланыСтроки.FindByКод(rowH.КодОбъекта);
                if (rowStr == null || rowH.IsКодВидаРаботыNull())
                    plds.ПланыНовыеЧасы.RemoveПланыНовыеЧасыRow(rowH);
                else
                {
                    // A null flag is set to false first, because reading a null typed column
                    // throws and the test below reads it.
                    if (rowH.IsПереаттестованоNull())
                        rowH.Переаттестовано = false;
                    // Rows with this particular work kind, hours type and the Переаттестовано flag
                    // set are removed.
                    if (rowH.КодВидаРаботы == 50 && rowH.КодТипаЧасов == 1 && rowH.Переаттестовано)
                        plds.ПланыНовыеЧасы.RemoveПланыНовыеЧасыRow(rowH);
                }
            }

            // For ТипГОСа above 3, every row marked СчитатьБезЗЕТ gets ЗЕТизучено reset to 0.
            if (PRow.ТипГОСа > 3)
            {
                rows = plds.ПланыСтроки.Select("СчитатьБезЗЕТ=1");
                foreach (dsSOLBEFEN.ПланыСтрокиRow r in rows)
                    r.ЗЕТизучено = 0;
            }

            rowStr = null;
            //коррекция кода ООП по коду родителя для записей дисциплин/модулей
            foreach (dsSOLBEFEN.ПланыСтрокиRow r in plds.ПланыСтроки.Select("(КодБлока is null OR КодООП is null) AND КодРодителя is not null"))
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && !r.IsКодРодителяNull())
                {
                    // Only the direct parent is consulted. A child handled before its own parent
                    // has been corrected receives the parent's values as they stood at that
                    // moment.
                    rowStr = plds.ПланыСтроки.FindByКод(r.КодРодителя);
                    if (rowStr != null)
                    {
                        if (r.IsКодБлокаNull()) r.КодБлока = rowStr.КодБлока;
                        if (r.IsКодООПNull() && !rowStr.IsКодООПNull()) r.КодООП = rowStr.КодООП;
                    }
                }

            int n = 0, n1 = 0;
            foreach (dsSOLBEFEN.ПланыСтрокиRow r in plds.ПланыСтроки)
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached)
                {
                    // Department links that find no row in Кафедры are cleared to DBNull.
                    if (!r.IsКодКафедрыNull() && plds.Кафедры.FindByКод(r.КодКафедры) == null)
                        r["КодКафедры"] = DBNull.Value;
                    // Rows of the ПСМАПрактики kind are forced out of the plan totals.
                    if (!r.IsСчитатьВПланеNull() && !r.IsВидОбъектаNull() && r.СчитатьВПлане && r.ВидОбъекта == (int)vInfo.Period.ПСМАПрактики)
                        r.СчитатьВПлане = false;
                    // For ТипОбъекта 2, the practice kind is cleared and both practice flags are
                    // switched off.
                    if (!r.IsТипОбъектаNull() && r.ТипОбъекта == 2)
                    {
                        if (!r.IsВидПрактикиNull()) r["ВидПрактики"] = DBNull.Value;
                        if (!r.IsРассредПрактикаNull() && r.РассредПрактика) r.РассредПрактика = false;
                        if (!r.IsНестандартНедПрактикиNull() && r.НестандартНедПрактики) r.НестандартНедПрактики = false;
                    }

                    // Rows with no ООП take the plan's ООП, when the plan has one.
                    if (r.IsКодООПNull() && !PRow.IsКодООПNull()) r.КодООП = PRow.КодООП;

                    //рассредоточенная практика
                    if (!r.IsТипОбъектаNull() && r.ТипОбъекта == (int)vInfo.objType.Practice && !r.IsРассредПрактикаNull() && r.РассредПрактика)
                    {
                        // For each auditory Practic hours row of a distributed practice, a
                        // PracticRassred entry is generated for the same course and semester, but
                        // only if none exists yet.
                        foreach (dsSOLBEFEN.ПланыНовыеЧасыRow rr in plds.ПланыНовыеЧасы.Select("КодОбъекта = " + r.Код + " AND КодВидаРаботы = " + ((int)vInfo.vidWork.Practic).ToString() + " AND КодТипаЧасов = " + ((int)vInfo.hourType.Auditory).ToString()))
                        {
                            if (plds.ПланыНовыеЧасы.Select("КодОбъекта = " + r.Код + " AND КодВидаРаботы = " + ((int)vInfo.vidWork.PracticRassred).ToString() + " AND КодТипаЧасов = " + ((int)vInfo.hourType.Auditory).ToString() + " AND Курс = " + rr.Курс + " AND Семестр = " + rr.Семестр).Length == 0)
                            {
                                // Hours are Количество × ЧасовВЗЕТ. n is the whole number of
                                // Academhours blocks in that product, and n1 is the leftover hours
                                // divided by DayAcademhours, both truncated by the int cast. With
                                // Количество 3 and ЧасовВЗЕТ 36 the product is 108. n is 108 /
                                // Academhours truncated, and n1 is (108 % Academhours) /
                                // DayAcademhours truncated.
                                n = (int)(rr.Количество * r.ЧасовВЗЕТ / (float)vInfo.VuzConst.Academhours);
                                n1 = (int)((rr.Количество * r.ЧасовВЗЕТ % (float)vInfo.VuzConst.Academhours) / (float)vInfo.VuzConst.DayAcademhours);
                                if (n > 0 || n1 > 0)
                                    AddWeekDays(r.Код, rr.Курс, rr.Семестр, (int)vInfo.vidWork.PracticRassred, (int)vInfo.hourType.Auditory, n, n1, false);
                            }
                        }
                    }
                }

            // Same clearing of department links missing from Кафедры, applied to ПланыРазбиения.
            foreach (dsSOLBEFEN.ПланыРазбиенияRow r in plds.ПланыРазбиения.Rows)
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && !r.IsКодКафедрыNull() && plds.Кафедры.FindByКод(r.КодКафедры) == null)
                    r["КодКафедры"] = DBNull.Value;

            // The plan's profile department link is cleared in the same way when it is not found
            // in Кафедры.
            foreach (dsSOLBEFEN.ПланыRow r in plds.Планы.Rows)
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && !r.IsКодПрофКафедрыNull() && plds.Кафедры.FindByКод(r.КодПрофКафедры) == null)
                    r["КодПрофКафедры"] = DBNull.Value;

            // Among vrSt rows with Сессия above 0, a row is deleted when it matches the last kept
            // row on Курс, Сессия and КодОбъекта. Only neighbours in the returned array are
            // compared. Here Delete marks rows rather than removing them.
            DataRow[] rWR = plds.ПланыНовыеЧасы.Select("КодВидаРаботы=" + ((int)vInfo.vidWork.vrSt).ToString() + " AND Сессия>0");
            // The -1 starting values keep the first row from matching, so it is always kept.
            int Курс = -1, Сессия = -1, КодОбъекта = -1;
            for (int i = 0; i < rWR.Length; i++)
                if (System.Convert.ToInt32(rWR[i]["Курс"]) == Курс && System.Convert.ToInt32(rWR[i]["Сессия"]) == Сессия && System.Convert.ToInt32(rWR[i]["КодОбъекта"]) == КодОбъекта)
                    rWR[i].Delete();
                else
                {
                    КодОбъекта = System.Convert.ToInt32(rWR[i]["КодОбъекта"]);
                    Курс = System.Convert.ToInt32(rWR[i]["Курс"]);
                    Сессия = System.Convert.ToInt32(rWR[i]["Сессия"]);
                }

            CorrectionHoursType();

            //профильный ООП, из-за ошибки могут присутствовать записи из других ООП (2-ой упоминается ниже SELECT)
            if (!PRow.IsКодООПNull())
            {
                // A row is removed only when its КодООП differs from the plan's ООП and also
                // appears in no ПланыПрофили row. The loop runs backwards because rows are
                // removed.
                for (int i = plds.ДолжЛица_Планы.Count - 1; i >= 0; i--)
                {
                    if (plds.ДолжЛица_Планы[i].RowState != DataRowState.Deleted && !plds.ДолжЛица_Планы[i].IsКодООПNull() && plds.ДолжЛица_Планы[i].КодООП != PRow.КодООП && plds.ПланыПрофили.Select("КодООП = " + plds.ДолжЛица_Планы[i].КодООП).Length == 0)
                        plds.ДолжЛица_Планы.RemoveДолжЛица_ПланыRow(plds.ДолжЛица_Планы[i]);
                }

                for (int i = plds.ПланыКонтингент.Count - 1; i >= 0; i--)
                {
                    if (plds.ПланыКонтингент[i].RowState != DataRowState.Deleted && !plds.ПланыКонтингент[i].IsКодООПNull() && plds.ПланыКонтингент[i].КодООП != PRow.КодООП && plds.ПланыПрофили.Select("КодООП = " + plds.ПланыКонтингент[i].КодООП).Length == 0)
                        plds.ПланыКонтингент.RemoveПланыКонтингентRow(plds.ПланыКонтингент[i]);
                }
            }
            // Rows with Код 0 or below are never removed here, whatever their links.
            for (int i = plds.ООП.Count - 1; i >= 0; i--)
            {
                //ООП без записей в других объектах Плана удаляем (проверка также исключает ООП версии)
                if (plds.ООП[i].RowState != DataRowState.Deleted && plds.ООП[i].Код > 0 && !Global.HasLink(plds.ООП[i]))
                    plds.ООП.RemoveООПRow(plds.ООП[i]);
            }

            // Set when any old-style education form has been converted. It later triggers
            // conversion of Квалификация in every ООП row.
            bool bEdForm = false;
            foreach (dsSOLBEFEN.ПланыRow r in plds.Планы)
                if (r.RowState != DataRowState.Deleted && r.IsКодУровняОбразованияNull())
                {
                    // The level code is derived from the old plan type by Global.EduFormOldToNew,
                    // and КодТипаПлана is then zeroed.
                    r.КодУровняОбразования = Global.EduFormOldToNew(r.КодТипаПлана);
                    r["КодТипаПлана"] = 0;
                    bEdForm = true;
                }
            // The education level handbook is loaded only when it is still empty.
            if (plds.Уровень_образования.Rows.Count == 0)
                if (offline)
                    FillDirectoryPlanType();
                else
                    clsPlTypes.LoadPlTypes(plds);

            // Also flags conversion when an ООП row's original ТипГОСа is null and the form
            // derived from its original Квалификация differs from its current Квалификация. The
            // first match is enough.
            foreach (dsSOLBEFEN.ООПRow r in plds.ООП)
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && !r.IsКвалификацияNull() && r.HasVersion(DataRowVersion.Original) && r["ТипГОСа", DataRowVersion.Original] == DBNull.Value && Global.GetEduFormFromTypeGosLDB((int)r["Квалификация", DataRowVersion.Original]) != (int)r["Квалификация", DataRowVersion.Current])
                {
                    bEdForm = true;
                    break;
                }
            if (bEdForm)
                foreach (dsSOLBEFEN.ООПRow r in plds.ООП)
                    if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && !r.IsКвалификацияNull())
                        r.Квалификация = Global.EduFormOldToNew(r.Квалификация);

            //установка УровняОбразования, ТипаГОСа и Квалификации для ООП версий
            DataRow[] rNotSet = plds.ООП.Select("КодРодительскогоООП is not null");
            // A version row with any of the three fields null gets all three copied from its
            // parent, wherever the parent has a value, including fields the version already had.
            dsSOLBEFEN.ООПRow rParent = null;
            foreach (dsSOLBEFEN.ООПRow r in rNotSet)
            {
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached)
                    if (r.IsУровеньОбразованияNull() || r.IsТипГОСаNull() || r.IsКвалификацияNull())
                    {
                        rParent = plds.ООП.FindByКод(r.КодРодительскогоООП);
                        if (rParent != null)
                        {
                            if (!rParent.IsУровеньОбразованияNull()) r.УровеньОбразования = rParent.УровеньОбразования;
                            if (!rParent.IsТипГОСаNull()) r.ТипГОСа = rParent.ТипГОСа;
                            if (!rParent.IsКвалификацияNull()) r.Квалификация = rParent.Квалификация;
                        }
                    }
            }

            if (PRow != null)
            {
                // For files written by application version 40116 or lower, the Consult work kind
                // is linked to the Lection work type, provided both handbook rows exist.
                if (!PRow.IsНомерВерсииПриложенияNull() && PRow.НомерВерсииПриложения <= 40116)
                {
                    dsSOLBEFEN.СправочникВидыРаботRow rV = plds.СправочникВидыРабот.FindByКод((int)SOLBEFEN.vInfo.vidWork.Consult);
                    if (rV != null)
                    {
                        dsSOLBEFEN.СправочникТипаРаботRow rT = plds.СправочникТипаРабот.FindByКод((int)SOLBEFEN.vInfo.typeWork.Lection);
                        if (rT != null)
                            rV.КодТипРабот = rT.Код;
                    }
                }
                // The plan row takes the name of the file it was just loaded from.
                if (PRow.ИмяФайла != filename)
                    PRow.ИмяФайла = filename;
                // Header counts replace the plan row's values only when the header gave a positive
                // number that differs.
                if (ncourses > 0 && PRow.ЧислоКурсов != ncourses)
                    PRow.ЧислоКурсов = ncourses;
                if (nsem > 0 && PRow.СеместровНаКурсе != nsem)
                    PRow.СеместровНаКурсе = (short)nsem;
                if (nsessions > 0 && PRow.ЧислоСессий != nsessions)
                    PRow.ЧислоСессий = nsessions;
                // With ost at 0, a positive header ТипГОСа is applied. Any other ost value
                // overrides the plan's ТипГОСа.
                if (ost == 0f)
                {
                    if (tgos > 0 && PRow.ТипГОСа != tgos)
                        PRow.ТипГОСа = tgos;
                }
                else if (PRow.ТипГОСа != ost) PRow.ТипГОСа = ost;
                //коррекция тип госа в ООПшниках
                foreach (dsSOLBEFEN.ООПRow r in plds.ООП)
                    if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && r.IsТипГОСаNull())
                        r.ТипГОСа = PRow.ТипГОСа;
                if (PRow.IsКодТипаПланаNull()) PRow.КодТипаПлана = 0;
                // For files written by application version 40047 or lower, ООП rows with a
                // negative Код are given Added status.
                if (!PRow.IsНомерВерсииПриложенияNull() && PRow.НомерВерсииПриложения <= 40047)
                    foreach (dsSOLBEFEN.ООПRow r in plds.ООП)
                        if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && r.Код < 0 && r.RowState != DataRowState.Added)
                            Global.SetRowStatus(r, DataRowState.Added);
                // Called with defaults: unused ООП rows are not cleared, and SyncOOP receives
                // false for its tgos flag.
                CorrectionOOP();
            }
            // These corrections run in a fixed order after the ООП rows have been settled above.
            CorrectionCmpt(false);
            CorrectionOPStructure();
            CorrectionСкрытьПериод();
            CorrectionUnits(0, 1);
            CorrectionFilial();
            CorrectionFacultet();
            CorrectionKaf();
            CorrectionLinkPodr();
            CorrectionPractice();
            CorrectionGIA_CI();

            // Fallbacks of 2 and 3.5 are passed to OnlineLoadHandbooks when there is no plan row
            // or its fields are null.
            int nEdForm = 2;
            float ostGOS = 3.5f;
            if (PRow != null)
            {
                if (!PRow.IsКодУровняОбразованияNull())
                    nEdForm = PRow.КодУровняОбразования;
                if (!PRow.IsТипГОСаNull())
                    ostGOS = PRow.ТипГОСа;
                // Only when no profile has a department at all do all profiles take the plan's
                // profile department. The loop that follows then clears any link still missing
                // from Кафедры.
                if (plds.ПланыПрофили.Select("КодПодразделения is not null").Length == 0 && !PRow.IsКодПрофКафедрыNull())
                    foreach (dsSOLBEFEN.ПланыПрофилиRow r in plds.ПланыПрофили)
                        if (r.RowState != DataRowState.Deleted && r.IsКодПодразделенияNull())
                            r.КодПодразделения = PRow.КодПрофКафедры;
                foreach (dsSOLBEFEN.ПланыПрофилиRow r in plds.ПланыПрофили.Select("КодПодразделения is not null"))
                    if (plds.Кафедры.FindByКод(r.КодПодразделения) == null)
                        r["КодПодразделения"] = DBNull.Value;
                // Officials whose Должность and ФИО are both empty strings are removed; the loop
                // runs backwards.
                for (int i = plds.ДолжностныеЛица.Count - 1; i >= 0; i--)
                    if (plds.ДолжностныеЛица[i].RowState != DataRowState.Deleted && plds.ДолжностныеЛица[i].Должность == "" && plds.ДолжностныеЛица[i].ФИО == "")
                        plds.ДолжностныеЛица.RemoveДолжностныеЛицаRow(plds.ДолжностныеЛица[i]);
                // Same fill-when-all-empty rule as for profiles, using the plan's ООП.
                if (plds.ДолжЛица_Планы.Select("КодООП is not null").Length == 0 && !PRow.IsКодООПNull())
                    foreach (dsSOLBEFEN.ДолжЛица_ПланыRow r in plds.ДолжЛица_Планы)
                        if (r.RowState != DataRowState.Deleted && r.IsКодООПNull())
                            r.КодООП = PRow.КодООП;
                for (int i = plds.ДолжЛица_Планы.Count - 1; i >= 0; i--) //удаляем, если все пусто
                    if (plds.ДолжЛица_Планы[i].RowState != DataRowState.Deleted && plds.ДолжЛица_Планы[i].IsКодДолжЛицаNull())
                        plds.ДолжЛица_Планы.RemoveДолжЛица_ПланыRow(plds.ДолжЛица_Планы[i]);
            }
            //не делается коррекция плана для часов вариативных дисциплин (кроме часов общей трудоемкости), потому что не сохраняется таблица буфер факультетив и потом 
            //не узнать какую почасовую нужно оставить, а какую нужно удалить. Конечно можно заменить удаление на перемещение в буфер всегда, но пока отсавим так.
            string AppendWhere = "";
            // Builds a comma-separated list of the selected work kinds. For kinds 5 and 7 the
            // clause below becomes "AND NOT (КодВидаРаботы IN (5,7))".
            foreach (dsSOLBEFEN.ВыбранныеВидыРаботRow r in plds.ВыбранныеВидыРабот)
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached)
                    AppendWhere += (AppendWhere != "" ? "," : "") + r.КодВидаРабот.ToString();
            if (AppendWhere != "")
                AppendWhere = "AND NOT (КодВидаРаботы IN (" + AppendWhere + "))";
            // Rows whose work kind lies strictly between Hours and Days are deleted, except the
            // selected kinds excluded by AppendWhere.
            rows = plds.ПланыНовыеЧасы.Select("КодВидаРаботы > " + ((int)vInfo.vidType.Hours).ToString() + " AND КодВидаРаботы < " + ((int)vInfo.vidType.Days).ToString() + AppendWhere); //AppendWhere для алгоритма вставки недель из БД
            for (int i = rows.Length - 1; i >= 0; i--)
                rows[i].Delete();
            CorrectionSession();
            CorrectionHours();
            CorrectionPerson();
            CorrectionPersonLinks();
            CorrectionVZ();
            // Online, the handbooks are loaded for the chosen form and ТипГОСа. Offline, only the
            // practice kinds handbook is emptied and refilled.
            if (!offline)
                OnlineLoadHandbooks(true, nEdForm, ostGOS);
            else
            {
                plds.СправочникВидыПрактик.Clear();
                FillDirectoryVidPr();
            }
            // Standards that point to a group missing from псГруппы get their group link cleared
            // before the PS corrections run.
            foreach (dsSOLBEFEN.псСтандартыRow r in plds.псСтандарты)
                if (r.RowState != DataRowState.Deleted && r.RowState != DataRowState.Detached && !r.IsКодГруппыNull() && plds.псГруппы.FindByКод(r.КодГруппы) == null)
                    r["КодГруппы"] = DBNull.Value;
            CorrectionPSData();
            CleanPSInfoIfNeed();
            FillFacultativeProperty();

            if (!offline)
            {
                // Any exception from these three loaders is ignored, and loading goes on without
                // their data.
                try
                {
                    clsTracks.LoadTracks(plds, PRow);
                    clsOrgRequirenments.LoadOrgRequirenments(plds, PRow);
                    clsStudDesires.Load(plds, PRow);
                }
                catch { }
            }
            SortOOP(EduForm, GOS);

            try
            {
                // Switching constraints back on validates every row. If that throws, the text
                // built by Global.CheckConstrainsText is shown when it is not empty, and loading
                // is not aborted.
                plds.EnforceConstraints = true;
            }
            catch (System.Exception)
            {
                string text = Global.CheckConstrainsText(this.plds);
                if (text != "")
                    MessageBox.Show(text);
            }
            // Run a second time so that values cleared or added by the corrections above are
            // passed through it again.
            FillNullToDefault();
        }

        /// <summary>
        /// Handles work kinds that lack at least one of the three flags and whose work type is
        /// neither unset, Term nor Stream. A null flag becomes true. A false flag becomes true only
        /// when ПланыНовыеЧасы has a positive amount of the matching hours type for that kind; with
        /// no such row it stays false.
        /// </summary>
        private void CorrectionHoursType()
        {
            //Коррекция информации о типах часов, если вид работы уже используется
            foreach (dsSOLBEFEN.СправочникВидыРаботRow r in plds.СправочникВидыРабот.Select("(ISNULL(HasInter, 0) = 0 OR ISNULL(HasDistr, 0) = 0 OR ISNULL(HasPrPreparing, 0) = 0) AND ISNULL(КодТипРабот, 0) NOT IN (0," + ((int)vInfo.typeWork.Term).ToString() + "," + ((int)vInfo.typeWork.Stream).ToString() + ")"))
            {
                if (r.IsHasInterNull() || r.HasInter == false)
                    r.HasInter = r.IsHasInterNull() || plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + r.Код.ToString() + " AND КодТипаЧасов = " + ((int)vInfo.hourType.Lections).ToString() + " AND Количество > 0").Length != 0;
                if (r.IsHasDistrNull() || r.HasDistr == false)
                    r.HasDistr = r.IsHasDistrNull() || plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + r.Код.ToString() + " AND КодТипаЧасов = " + ((int)vInfo.hourType.DistrStudy).ToString() + " AND Количество > 0").Length != 0;
                // HasPrPreparing is corrected only for kinds whose work type is vrPr; other kinds
                // keep their value.
                if (r.IsHasPrPreparingNull() || r.HasPrPreparing == false)
                    if (!r.IsКодТипРаботNull() && r.КодТипРабот == (int)vInfo.typeWork.vrPr)
                        r.HasPrPreparing = r.IsHasPrPreparingNull() || plds.ПланыНовыеЧасы.Select("КодВидаРаботы = " + r.Код.ToString() + " AND КодТипаЧасов = " + ((int)vInfo.hourType.Preparing_labwork).ToString() + " AND Количество > 0").Length != 0;
            }
        }

        /// <summary>
        /// Refreshes professional-standard data from the database or the local MDB source, then
        /// removes duplicate ПланыПрофСтандарты rows. Every pair is compared, and the later row of
        /// an equal pair is collected. With three equal rows, pairs (0,1), (0,2) and (1,2) give the
        /// list [1, 2, 2], so the same row can appear more than once.
        /// </summary>
        private void CorrectionPSData()
        {
            if (!offline)
                Global.ImportPSFromDB(this);
            else
                Global.UpdatePSFromMDB(this.plds, "", true);
            List<dsSOLBEFEN.ПланыПрофСтандартыRow> rowsZ = new List<dsSOLBEFEN.ПланыПрофСтандартыRow>();
            for (int i = 0; i < plds.ПланыПрофСтандарты.Count; i++)
                for (int j = i + 1; j < plds.ПланыПрофСтандарты.Count; j++)
                {
                    if (Global.RowEqual(plds.ПланыПрофСтандарты[i], plds.ПланыПрофСтандарты[j], true, true))
                        rowsZ.Add(plds.ПланыПрофСтандарты[j]);
                }
            DataRow[] rows = rowsZ.ToArray();
            DeleteAllRows(rows);
        }

        /// <summary>
        /// The same pairwise duplicate removal on ПланыПрофСтандарты, without refreshing from the
        /// database or MDB first.
        /// </summary>
        private void CorrectionDataPS()
        {
            List<dsSOLBEFEN.ПланыПрофСтандартыRow> rowsZ = new List<dsSOLBEFEN.ПланыПрофСтандартыRow>();
            for (int i = 0; i < plds.ПланыПрофСтандарты.Count; i++)
                for (int j = i + 1; j < plds.ПланыПрофСтандарты.Count; j++)
                {
                    if (Global.RowEqual(plds.ПланыПрофСтандарты[i], plds.ПланыПрофСтандарты[j], true, true))
                        rowsZ.Add(plds.ПланыПрофСтандарты[j]);
                }
            DataRow[] rows = rowsZ.ToArray();
            DeleteAllRows(rows);
        }

        /// <summary>
        /// The cleanup runs when any of the five PS tables holds Deleted rows, or when no plan
        /// standards exist while groups or standards do. &amp;&amp; binds tighter than ||, so the
        /// second part is one condition.
        /// </summary>
        private void CleanPSInfoIfNeed()
        {
            if (plds.псГруппы.Select("", "", DataViewRowState.Deleted).Length > 0 || plds.псСтандарты.Select("", "", DataViewRowState.Deleted).Length > 0 || plds.псОбобщенныеФункции.Select("", "", DataViewRowState.Deleted).Length > 0 || plds.псФункции.Select("", "", DataViewRowState.Deleted).Length > 0 || plds.псХарактеристикиФункций.Select("", "", DataViewRowState.Deleted).Length > 0
                || plds.ПланыПрофСтандарты.Count == 0 && (plds.псГруппы.Count > 0 || plds.псСтандарты.Count > 0))
            {
                // Collects the distinct КодГруппыПС values in use. For values 3 and 8, the filter
                // becomes "not (Код IN (3,8))", and every other group is deleted. With no values,
                // the filter stays empty and Select returns, and so deletes, every group.
                DataView view = new DataView(plds.ПланыПрофСтандарты);
                DataTable tbl = view.ToTable(true, new string[] { "КодГруппыПС" });
                string s = "";
                foreach (DataRow r in tbl.Rows)
                    s += (s != "" ? "," : "") + Global.GetValueIsDBNull(r["КодГруппыПС"]);
                if (s != "")
                    s = "not (Код IN (" + s + "))";
                DataRow[] rows = plds.псГруппы.Select(s);
                for (int i = rows.Length - 1; i >= 0; i--)
                    rows[i].Delete();
                // The deletions are accepted here so that the diff import that follows sees the
                // group table without them.
                plds.псГруппы.AcceptChanges();
                if (offline)
                    Global.ImportPSFromMDB_Diff(plds, "", 0);
                else
                    Global.ImportPSFromDB_Diff(plds);
            }
        }

        /// <summary>
        /// Корректоируем ООП так, чтоб их было не больше, чем заполнено в PRow УрОбр + ТипГоса и проставляем правильные ключи для версий
        /// </summary>
        private void CorrectionOOP(bool clear_notusedoop = false, bool sync_tgos_parent_only = false)
        {
            if (clear_notusedoop)
            {
                List<string> names = new List<string>();
                names.Add("ООП");
                for (int i = plds.ООП.Count - 1; i >= 0; i--)
                {
                    if (plds.ООП[i].RowState != DataRowState.Deleted && !Global.HasLink(plds.ООП[i], names))
                        if (plds.ООП[i].IsКодРодительскогоООПNull() || !Global.HasLink(plds.ООП.FindByКод(plds.ООП[i].КодРодительскогоООП), names))
                            plds.ООП.RemoveООПRow(plds.ООП[i]);
                }
            }
            // Without a plan row, only the optional clearing runs.
            if (PRow == null)
                return;
            using (dsSOLBEFEN.ООПDataTable tbl = new dsSOLBEFEN.ООПDataTable())
            {
                // Fallbacks of eduForm_bak and 3.5 are used when the plan's fields are null.
                int edForm = !PRow.IsКодУровняОбразованияNull() ? PRow.КодУровняОбразования : (int)vInfo.EduForm.eduForm_bak;
                float tGos = !PRow.IsТипГОСаNull() ? PRow.ТипГОСа : 3.5f;
                if (offline)
                    ImportOOPFromMDB(edForm, tGos, !PRow.IsКодПрограммыNull() ? PRow.КодПрограммы : 0, !PRow.IsВоенныеNull() ? PRow.Военные : false, tbl, false);
                else
                {
                    // The filter values are passed as SQL parameters and added after the table's
                    // select text.
                    SqlDataAdapter a = new SqlDataAdapter(Global.GetSelectCommand(tbl) + " WHERE Квалификация = @edForm AND ТипГОСа = @tGos", Global.cnn);
                    a.SelectCommand.Parameters.AddWithValue("@edForm", edForm);
                    a.SelectCommand.Parameters.AddWithValue("@tGos", tGos);
                    a.Fill(tbl);
                }
                List<SOLBEFEN.classes.clsChangedRows> lCR = new List<SOLBEFEN.classes.clsChangedRows>();
                // The two passes differ only in their third argument and share lCR, whose
                // collected row statuses are applied before the table contents are swapped in.
                SyncOOP(tbl, ref lCR, false, sync_tgos_parent_only);
                SyncOOP(tbl, ref lCR, true, sync_tgos_parent_only);
                Global.SetRowStatus(ref lCR);
                ReplaceDT(plds.ООП, tbl);
                //Удаляем ООП не соответствующие уровня образования
                dsSOLBEFEN.ООПRow r = null;
                // Version rows whose parent is no longer present after the swap are removed,
                // scanning backwards because rows are removed.
                for (int i = plds.ООП.Count - 1; i >= 0; i--)
                {
                    r = plds.ООП[i];
                    if (r.RowState != DataRowState.Deleted && !r.IsКодРодительскогоООПNull() && plds.ООП.FindByКод(r.КодРодительскогоООП) == null)
                        plds.ООП.RemoveООПRow(r);
                }
            }
        }
    }
}
