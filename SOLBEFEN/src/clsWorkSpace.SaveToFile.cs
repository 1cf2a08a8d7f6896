using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Xml;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN
{
    /// <summary>
    /// Создает и сохраняет файл плана
    /// </summary>
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Замена текущего плана извне. Это позволяет обойтись без удаленного доступа к БД:
        /// план в формате xml формируется в хранимой процедуре на сервере, затем отправляется
        /// в память и грузится в дата сет, после чего может быть обработан.
        /// </summary>
        /// <param name="pId">Код плана, который нужно залить в дата сет</param>
        /// <param name="message"></param>
        /// <param name="cnn"></param>
        /// <returns></returns>
        private bool ReplacePlan(int pId, ref string message, SqlConnection cnn = null)
        {
            // Without a current plan row there is nothing to re-key, so the database copy is not
            // even loaded.
            if (PRow == null)
                return false;
            message = "Получение версии плана из БД";
            // Loads the database version of the same plan into a separate workspace whose rows are
            // matched against this one and then consumed.
            clsWorkSpace tw = new clsWorkSpace(pId, cnn);
            message = "Обнуление связей";
            // If the plan was not found in the database, this plan is left untouched.
            if (tw.PRow == null)
                return false;
            // Relations are dropped, last to first so indexes stay valid, so that rows can be
            // removed from the loaded copy one by one without constraints or cascades touching
            // related tables.
            for (int i = (tw.plds.Relations.Count - 1); i >= 0; i--)
                tw.plds.Relations.Remove(tw.plds.Relations[i]);
            message = "Смена статуса плана";
            // Marking the plan row as modified makes the save update the existing database record
            // instead of inserting a new one.
            Global.SetRowStatus(PRow, DataRowState.Modified);
            PRow.Код = tw.PRow.Код;
            // сопоставляем и вычищаем профили
            message = "Синхронизация профилей";
            AssociateProf(tw.plds, plds.ПланыПрофили.Select());
            // сопоставляем и вычищаем дисциплины
            message = "Синхронизация объектов плана: проход 1";
            // Child rows are matched first, deepest nesting level first, and only then the root
            // rows, so a row is re-keyed before its parent's code changes.
            AssociateUnits(tw.plds, plds.ПланыСтроки.Select("КодРодителя is not null", "УровеньВложения DESC"));
            message = "Синхронизация объектов плана: проход 2";
            AssociateUnits(tw.plds, plds.ПланыСтроки.Select("КодРодителя is null"));
            // The plan row of the loaded copy is cleared so it is not imported back on top of this
            // plan's own row.
            tw.plds.Планы.Clear();
            message = "Синхронизация компетенций: проход 1";
            // Competencies with a parent are matched before root competencies; matching a child
            // looks up its parent by the parent's current code in this plan.
            AssociateCmpt(tw.plds, plds.ПланыКомпетенции.Select("КодРодителя is not null"));
            message = "Синхронизация компетенций: проход 2";
            AssociateCmpt(tw.plds, plds.ПланыКомпетенции.Select("КодРодителя is null"));
            message = "Подготовка к удалению лишней информации";
            // Whatever is left in the loaded copy after matching has no counterpart in this plan
            // and is prepared for deletion before it is merged in.
            tw.AsDelete();
            message = "Синхронизация изменений";
            // Rows left in the loaded copy are imported into this plan's data set, so the save can
            // apply those deletions in the database.
            CopyFromSourceDS(tw.plds);
            tw.plds = null;
            tw = null;
            return true;
        }
        /// <summary>
        /// Сопоставляем строки профилей c плохими кодами 
        /// и существующими с теми, которые есть в БД
        /// </summary>
        /// <param name="sds">Данные о плане из БД в формате xml, сформированном сервером</param>
        /// <param name="source">Строки профилей текущего плана</param>
        private void AssociateProf(dsSOLBEFEN sds, DataRow[] source)
        {
            dsSOLBEFEN.ПланыПрофилиRow psRow = null;
            DataRow[] dr = null;
            foreach (dsSOLBEFEN.ПланыПрофилиRow sRow in source)
            {
                if (!sRow.IsКодООПNull())
                {
                    // Profiles are matched only by КодООП; the first database row with the same
                    // КодООП wins.
                    dr = sds.ПланыПрофили.Select("КодООП = " + sRow.КодООП.ToString());
                    if (dr.Length != 0)
                        psRow = dr[0] as dsSOLBEFEN.ПланыПрофилиRow;
                    else
                        psRow = null;
                    if (psRow != null)
                    {   // заменяем плохой код строкой из БД и удаляем оригинал
                        // The local row takes the database code, so later saving updates that
                        // record instead of adding a duplicate.
                        sRow.Код = psRow.Код;
                        // при обновлении должен срабатывать каскадный update в БД
                        // считаем, что хороших кодов (меньше нуля) не бывает
                        // поэтому специально записываем изменения - все хорошие коды отправятся в БД
                        Global.SetRowStatus(sRow, DataRowState.Modified);
                        // The matched database row is removed so CopyFromSourceDS does not import
                        // it a second time.
                        sds.ПланыПрофили.RemoveПланыПрофилиRow(psRow);
                    }
                }
            }
        }
        /// <summary>
        /// Сопоставляет дисциплины текущего плана с дисциплинами из набора данных sds.
        /// У одинаковых строк в обоих наборах исправляет гид на тот, что из sds
        /// УДАЛЯЕТ строки из sds (во избежание возникновения дубля)
        /// </summary>
        /// <param name="sds">Данные о плане из БД в формате xml, сформированном сервером</param>
        /// <param name="source">Строки с дисциплинами текущего плана</param>
        private void AssociateUnits(dsSOLBEFEN sds, DataRow[] source)
        {
            dsSOLBEFEN.ПланыСтрокиRow sdRow = null;
            foreach (dsSOLBEFEN.ПланыСтрокиRow psRow in source)
            {
                // When no analogue is found, the row keeps its own code and nothing is removed
                // from sds.
                sdRow = FindAnalogDisc(psRow, sds);
                if (sdRow != null)
                {
                    psRow.Код = sdRow.Код;
                    // при обновлении должен срабатывать каскадный update в БД
                    // считаем, что хороших кодов (меньше нуля) не бывает
                    // поэтому специально записываем изменения - все хорошие коды отправятся в БД
                    Global.SetRowStatus(psRow, DataRowState.Modified);
                    // Removing the matched row keeps it from being imported again as a duplicate
                    // by CopyFromSourceDS.
                    sds.ПланыСтроки.RemoveПланыСтрокиRow(sdRow);
                }
                else
                    sdRow = null;
            }
        }
        /// <summary>
        /// Сопоставляем компетенции плана. Здесь дело обстоит посложнее, так как компетенции
        /// могут связываться с оригинальными компетенциями через поле компетенций КодРодителя:
        /// могут быть однаковые компетенции в разных семестрах в скобках вызов старой компетенции.
        /// Поэтому вычисление выполняется посредством перебора групп компетенций,
        /// и строка подбирается на основании общей структуры: ищем строку меньщего уровня,
        /// а затем ищем строку старшего уровня родителя.
        /// </summary>
        /// <param name="sds">Данные о плане из БД в формате xml, сформированном сервером</param>
        /// <param name="source">Строки компетенций текущего плана</param>
        private void AssociateCmpt(dsSOLBEFEN sds, DataRow[] source)
        {
            DataRow[] drr = null;
            dsSOLBEFEN.ПланыКомпетенцииRow sdRow = null;
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow psRow in source)
            {
                // Rows already deleted or detached cannot have their values read and are skipped.
                if (psRow.RowState == DataRowState.Deleted || psRow.RowState == DataRowState.Detached)
                    continue;

                // Single quotes are doubled so a code such as O'1 does not break the filter
                // expression.
                drr = sds.ПланыКомпетенции.Select("ШифрКомпетенции = '" + psRow.ШифрКомпетенции.Replace("'", "''") + "'");
                sdRow = null;
                if (drr.Length == 1)
                    sdRow = drr[0] as dsSOLBEFEN.ПланыКомпетенцииRow;// все просто
                else if (drr.Length > 1) // кошмар начинается
                {
                    // With several candidates and no parent, a candidate with the same name wins;
                    // otherwise the first candidate is taken.
                    if (psRow.IsКодРодителяNull())
                    {
                        foreach (dsSOLBEFEN.ПланыКомпетенцииRow icm in drr)
                        {
                            if (icm["Наименование"].ToString() == psRow["Наименование"].ToString())
                            {   // режем по компетенции, основанной непосредственно в стандарте
                                sdRow = icm;
                                break;
                            }
                        }
                        if (sdRow == null)
                            sdRow = drr[0] as dsSOLBEFEN.ПланыКомпетенцииRow;
                    }
                    else
                    {   // сложный случай - берем родителя, смотрим его ШифрКомпетенции
                        // и пробегаем по найденным кодам родительской компетенции,
                        // пока не встретим родителя с таким ШифрКомпетенции - в этом случае будем
                        // считать, что нашли копию компетенции текущего плана
                        dsSOLBEFEN.ПланыКомпетенцииRow parent = plds.ПланыКомпетенции.FindByКод(psRow.КодРодителя);
                        if (parent != null)
                        {
                            dsSOLBEFEN.ПланыКомпетенцииRow par1 = null;
                            foreach (dsSOLBEFEN.ПланыКомпетенцииRow icm in drr)
                            {
                                if (!icm.IsКодРодителяNull())
                                {
                                    par1 = sds.ПланыКомпетенции.FindByКод(icm.КодРодителя);
                                    if (par1 != null && parent["ШифрКомпетенции"].ToString() == par1["ШифрКомпетенции"].ToString())
                                    {
                                        sdRow = icm;
                                        break; // нашли
                                    }
                                }
                            }
                        }
                    }
                }
                if (sdRow != null)
                {
                    psRow.Код = Convert.ToInt32(sdRow["Код"]);
                    // при обновлении должен срабатывать каскадный update в БД
                    // считаем, что хороших кодов (меньше нуля) не бывает
                    // поэтому специально записываем изменения - все хорошие коды отправятся в БД
                    Global.SetRowStatus(psRow, DataRowState.Modified);
                    // The matched row leaves sds so it is neither matched again nor imported as a
                    // duplicate.
                    sds.ПланыКомпетенции.Rows.Remove(sdRow);
                }
                else
                {   // отдадим минимальное значение кода, уменьшенное на 1
                    // An unmatched competency gets a code below every existing one in its table,
                    // so it cannot collide with a database code: minimum 12 gives 0 - 1 = -1,
                    // minimum -3 gives -4.
                    int newkod = (int)Global.GetValueIsDBNull(psRow.Table.Compute("Min(Код)", ""));
                    if (newkod > 0)
                        newkod = 0;
                    psRow.Код = newkod - 1;
                }
            }
            // пройдемся по всем записям о компетенциях в дисциплинах, выставим для них записать изменения
            // иначе они не запишутся туда плановыми процедурами
            foreach (dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow cd in plds.ПланыКомпетенцииДисциплины)
            {
                // Every non-deleted link between competencies and disciplines is forced to Added,
                // because codes changed above and the plan procedures only write rows flagged as
                // changed.
                if (cd.RowState != DataRowState.Deleted)
                    Global.SetRowStatus(cd, DataRowState.Added);
            }
        }
        /// <summary>
        /// Копируем все таблицы в свой дата сет
        /// </summary>
        private void CopyFromSourceDS(dsSOLBEFEN sds)
        {
            DataTable tplds = null;
            foreach (DataTable trow in Global.GetTablesForPlan(sds))
            {
                tplds = plds.Tables[trow.TableName];
                // Tables that this data set does not have are skipped silently.
                if (tplds != null)
                {
                    foreach (DataRow row in trow.Rows)
                    {
                        // ImportRow keeps the row state of the source row, so rows prepared for
                        // deletion stay that way in this data set.
                        tplds.ImportRow(row);
                    }
                }
            }
        }
        /// <summary>
        /// Сохраняем справочники в БД
        /// </summary>
        /// <returns>true - сохранение состоялось</returns>
        public bool SaveHandbooks(SqlConnection cnn, SqlTransaction tnn)
        {
            // tablename is passed by reference into every save so that an error message can name
            // the table that failed.
            string tablename = "";
            try
            {
                // Tables are saved one after another in this order on the caller's transaction; an
                // exception stops the sequence and is rethrown with the table name attached.
                Global.Save(plds.УровеньОбразования, ref tablename, false, cnn, tnn);
                Global.Save(plds.ООП, ref tablename, false, cnn, tnn);
                Global.Save(plds.ФормаОбучения, ref tablename, false, cnn, tnn);
                Global.Save(plds.ПрограммаПодготовки, ref tablename, false, cnn, tnn);
                Global.Save(plds.Уровень_образования, ref tablename, false, cnn, tnn);
                Global.Save(plds.ДолжностныеЛица, ref tablename, false, cnn, tnn);
                Global.Save(plds.Филиалы, ref tablename, false, cnn, tnn);
                Global.Save(plds.Факультеты, ref tablename, false, cnn, tnn);
                Global.Save(plds.Кафедры, ref tablename, false, cnn, tnn);
                Global.Save(plds.ТипыСтрЕд, ref tablename, false, cnn, tnn);
                Global.Save(plds.СтруктурныеЕдиницы, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникТипаРабот, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникТипаЧасов, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникТипОбъекта, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникТипБлока, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникВидыПрактик, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникВидОбъекта, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникВидыРабот, ref tablename, false, cnn, tnn);
                Global.Save(plds.СправочникБазы, ref tablename, false, cnn, tnn);
                Global.Save(plds.ВидыДеятельности, ref tablename, false, cnn, tnn);
                // Competencies are saved row by row, with the parent reference column named
                // explicitly.
                foreach (dsSOLBEFEN.КомпетенцииRow rR in plds.Компетенции) {
                  Global.SaveRow(rR, cnn, tnn, "КодРодителя");
                }
                Global.Save(plds.псГруппы, ref tablename, false, cnn, tnn);
                Global.Save(plds.псСтандарты, ref tablename, false, cnn, tnn);
                Global.Save(plds.псОбобщенныеФункции, ref tablename, false, cnn, tnn);
                Global.Save(plds.псФункции, ref tablename, false, cnn, tnn);
                Global.Save(plds.псТипыХарактеристикФункции, ref tablename, false, cnn, tnn);
                Global.Save(plds.псХарактеристикиФункций, ref tablename, false, cnn, tnn);
                Global.Save(plds.Треки, ref tablename, false, cnn, tnn);
                return true;
            }
            catch (Exception ex)
            {
                throw new Exception("Ошибка при сохранении справочника '" + tablename + "'. \r\n" + ex.Message, ex);
            }
        }

        /// <summary>
        /// Проверяет необходимость синхронизации справочников
        /// </summary>
        /// <returns></returns>
        public bool NeedSyncHandbooks() {
            // An error while checking makes HandbooksForSync return an empty list, so this then
            // reports that no synchronisation is needed.
            if (HandbooksForSync().Count > 0)
                return true;
            else
                return false;
        }



        /// <summary>
        /// Список дата таблиц, в которых найдены изменения
        /// </summary>
        /// <returns></returns>
        public List<DataTable> HandbooksForSync(bool all = false) {
            // With all = true every listed table is returned without checks; otherwise a changed
            // table is either added to the result or, for some tables, replaced by the database
            // version and left out of the result.
            var result = new List<DataTable>();
			string TName = "";
          try {
            if (all || Global.HasModify(plds.УровеньОбразования, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.УровеньОбразования, Global.cnn);
              } else {
                result.Add(plds.УровеньОбразования);
              }
            }

            if (all || Global.HasModify(plds.ООП, ref TName)) {
                result.Add(plds.ООП);
            }
            
            if (all || Global.HasModify(plds.ФормаОбучения, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.ФормаОбучения, Global.cnn);
              } else  {
                result.Add(plds.ФормаОбучения);
              }
            }
            
            if (all || Global.HasModify(plds.ПрограммаПодготовки, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.ПрограммаПодготовки, Global.cnn);
              } else {
                result.Add(plds.ПрограммаПодготовки);
              }
            }
            
            if (all || Global.HasModify(plds.Уровень_образования, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.Уровень_образования, Global.cnn);
              } else {
                result.Add(plds.Уровень_образования);
              }
            }
            
            if (all || Global.HasModify(plds.ДолжностныеЛица, ref TName)) {
                result.Add(plds.ДолжностныеЛица);
            }
            
            if (all || Global.HasModify(plds.Кафедры, ref TName)) {
                result.Add(plds.Кафедры);
            }
            
            if (all || Global.HasModify(plds.Факультеты, ref TName)) {
                result.Add(plds.Факультеты);
            }
            
            if (all || Global.HasModify(plds.Филиалы, ref TName)) {
                result.Add(plds.Филиалы);
            }
            
            if (all || Global.HasModify(plds.ТипыСтрЕд, ref TName)) {
                result.Add(plds.ТипыСтрЕд);
            }
            
            if (all || Global.HasModify(plds.СтруктурныеЕдиницы, ref TName)) {
                result.Add(plds.СтруктурныеЕдиницы);
            }
            
            if (all || Global.HasModify(plds.СправочникТипаРабот, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.СправочникТипаРабот, Global.cnn);
              }  else {
                result.Add(plds.СправочникТипаРабот);
              }
            }
            
            if (all || Global.HasModify(plds.СправочникТипаЧасов, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.СправочникТипаЧасов, Global.cnn);
              } else {
                result.Add(plds.СправочникТипаЧасов);
              }
            }
            
            if (all || Global.HasModify(plds.СправочникТипОбъекта, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.СправочникТипОбъекта, Global.cnn);
              } else {
                result.Add(plds.СправочникТипОбъекта);
              }
            }
            
            if (all || Global.HasModify(plds.СправочникТипБлока, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.СправочникТипБлока, Global.cnn);
              } else {
                result.Add(plds.СправочникТипБлока);
              }
            }
            
            if (all || Global.HasModify(plds.СправочникВидыПрактик, ref TName)) {
                if (!all) {
                  Global.UseHandbookFromDB(plds.СправочникВидыПрактик, Global.cnn);
                } else {
                  result.Add(plds.СправочникВидыПрактик);
                }
            }
            
            if (all || Global.HasModify(plds.СправочникВидОбъекта, ref TName)) {
                if (!all) {
                  Global.UseHandbookFromDB(plds.СправочникВидОбъекта, Global.cnn);
                } else {
                  result.Add(plds.СправочникВидОбъекта);
                }
            }
            
            if (all || Global.HasModify(plds.СправочникВидыРабот, ref TName)) {
              result.Add(plds.СправочникВидыРабот);
            }
            
            if (all || Global.HasModify(plds.СправочникБазы, ref TName))  {
                if (!all) {
                  Global.UseHandbookFromDB(plds.СправочникБазы, Global.cnn);
                } else {
                  result.Add(plds.СправочникБазы);
                }
            }
            
            if (all || Global.HasModify(plds.ВидыДеятельности, ref TName)) {
              result.Add(plds.ВидыДеятельности);
            }
            
            if (all || Global.HasModify(plds.Компетенции, ref TName)) {
              result.Add(plds.Компетенции);
            }
            
            if (all || Global.HasModify(plds.псХарактеристикиФункций, ref TName)) {
              if (!all) {
                // The passed true is used only for the professional standard tables, tracks and
                // organisation tables.
                Global.UseHandbookFromDB(plds.псХарактеристикиФункций, Global.cnn, true);
              } else {
                result.Add(plds.псХарактеристикиФункций);
              }
            }
            
            if (all || Global.HasModify(plds.псТипыХарактеристикФункции, ref TName)) {
              if (!all){
                Global.UseHandbookFromDB(plds.псТипыХарактеристикФункции, Global.cnn, true);
              } else {
                result.Add(plds.псТипыХарактеристикФункции);
              }
            }
            
            if (all || Global.HasModify(plds.псФункции, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.псФункции, Global.cnn, true);
              } else {
                result.Add(plds.псФункции);
              }
            }
            
            if (all || Global.HasModify(plds.псОбобщенныеФункции, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.псОбобщенныеФункции, Global.cnn, true);
              } else {
                result.Add(plds.псОбобщенныеФункции);
              }
            }
            
            if (all || Global.HasModify(plds.псСтандарты, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.псСтандарты, Global.cnn, true);
              } else {
                result.Add(plds.псСтандарты);
              }
            }
            
            if (all || Global.HasModify(plds.псГруппы, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.псГруппы, Global.cnn, true);
              } else {
                result.Add(plds.псГруппы);
              }
            }
            
            if (all || Global.HasModify(plds.Треки, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.Треки, Global.cnn, true);
              } else {
                result.Add(plds.Треки);
              }
            }

            if (all || Global.HasModify(plds.plOrganisation, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.plOrganisation, Global.cnn, true);
              } else {
                result.Add(plds.plOrganisation);
              }
            }

            if (all || Global.HasModify(plds.plOrgRequirenments, ref TName)) {
              if (!all) {
                Global.UseHandbookFromDB(plds.plOrgRequirenments, Global.cnn, true);
              } else {
                result.Add(plds.plOrgRequirenments);
              }
            }

            return result;
          } catch (Exception ex) {
              // Any failure is reported through MsgBox, if set, and an empty list is returned
              // instead of an exception.
              MsgBox?.Invoke("Ошибка", "Ошибка при проверке справочника '" + TName + "'. \r\n" + ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error);
              return new List<DataTable>();
          }
        }
        /// <summary>
        /// Пытается загрузить файл с именем file_name
        /// </summary>
        /// <param name="file_name">Имя файла</param>
        /// <returns>Документ или пустая ссылка (null)</returns>
        private XmlDocument GetBackupFile(string file_name)
        {
            // A missing file is not an error; it only means there is no earlier version to back
            // up.
            if (!File.Exists(file_name))
                return null;
            XmlDocument xDoc = new XmlDocument();
            // With no resolver, loading the old file fetches no external DTDs or entities.
            xDoc.XmlResolver = null;
            try
            {
                xDoc.Load(file_name);
            }
            catch (XmlException)
            {
                return null;
            }
            return xDoc;
        }
        /// <summary>
        /// Сохраняет данные в системе в файле plx 
        /// </summary>
        /// <param name="file_name">Полное имя файла</param>
        /// <returns>true - сохранение состоялось</returns>
        public bool SaveToFile(string file_name, PlAppInfo appi = null)
        {
            // The extension check ignores case; a name without .plx gets it appended, so "plan"
            // becomes "plan.plx".
            if (Path.GetExtension(file_name.ToLower()) != ".plx")
                file_name = file_name + ".plx";
            if (!Directory.Exists(Path.GetDirectoryName(file_name)))
            {
                MsgBox?.Invoke("Ошибка", "Каталог " + Path.GetDirectoryName(file_name) + " не существует.\r\nСохранение файла не выполнено!", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            dsSOLBEFEN myds = null;
            dsSOLBEFEN.ПланыRow plrow = null;
            string lastOp = "Операция сохранения плана";
            XmlDocument backFl = null;
            try
            {
                if (!SavePrepare(ref myds, ref plrow))
                    return false;
                // The existing file is read into memory before the writer opens and truncates it;
                // this copy is the only way back if writing fails.
                backFl = GetBackupFile(file_name);
                XmlWriterSettings settings = GetXmlSettings();
                using (XmlWriter xwr = XmlWriter.Create(file_name, settings))
                {
                    WriteXML(xwr, myds, plrow, file_name, appi);
                    xwr.Close();
                    lastOp = "Проверка сохраненного плана";
                    // The written file is checked while still inside the writer block; a failure
                    // here is reported as a check failure through lastOp.
                    this.CheckFile(file_name);
                }
                myds.Dispose();
                return true;
            }
            catch (Exception ex)
            {
                // Access denied is rethrown with a hint about folder rights only when a message
                // handler is set, and in that case no backup is written.
                if (ex.GetType() == typeof(UnauthorizedAccessException) && MsgBox != null)
                    throw new Exception(ex.Message + "\r\nВозможно у Вас недостаточно прав для сохранения файлов в выбранную папку (" + Path.GetDirectoryName(file_name) + "). Попробуйте выбрать другое место сохранения, например, Мои документы или Рабочий стол. Или обратитесь к вашему системному администратору для выделения необходимых прав.", ex);
                // The previous contents are written beside the file as name.plx.bak only when
                // saving fails and an older file existed.
                if (backFl != null)
                    backFl.Save(file_name + ".bak");
                throw new Exception(lastOp + " завершилась неудачей:\r\n" + ex.Message + "\r\n\r\nВо избежание потери данных сохраните план повторно.", ex);
            }
        }

        /// <summary>
        /// Сохраняет текущий процесс в xml потоке любого типа
        /// </summary>
        /// <param name="stream">Тип потока</param>
        /// <returns></returns>
        public bool GetXML(Stream stream)
        {
            dsSOLBEFEN myds = null;
            dsSOLBEFEN.ПланыRow plrow = null;
            try
            {
                // Preparation works on a copy, so the data set of the plan itself is not trimmed.
                if (!SavePrepare(ref myds, ref plrow))
                    return false;
                XmlWriterSettings settings = GetXmlSettings();
                var wr = XmlWriter.Create(stream, settings);
                this.WriteXML(wr, myds, plrow, "", AppInfo);
                wr.Flush();
                myds.Dispose();
                return true;
            }
            catch (Exception)
            {
                // Any failure while writing to the stream is reported only as false; the exception
                // is not passed on.
                return false;
            }
        }

        /// <summary>
        /// подготовка данных к сохранению в xml, потенциально одно и то же можно было бы печатать в поток 
        /// и сохранять сразу как файл, но для отладки все же лучше иметь промежуточный дата сет
        /// </summary>
        /// <param name="myds"></param>
        /// <param name="plrow"></param>
        /// <returns></returns>
        private bool SavePrepare(ref dsSOLBEFEN myds, ref dsSOLBEFEN.ПланыRow plrow)
        { // подготавливает копию данных для печати в формат xml, удаляет лишние строки
            UpdateMinAppVersion();
            // All trimming below is done on a copy; plds itself keeps every row.
            myds = (dsSOLBEFEN)plds.Copy();
            if (myds != null && myds.Планы.Count > 0) plrow = myds.Планы[0];
            // Without a plan row in the copy there is nothing to write and saving stops.
            if (plrow == null) return false;
            // удаляем лишние строки: ООП, Планы, ПланыПрофили, ПланыКонтингент, ПланыЦиклы,
            // ПланыНовыеЧасы, ПланыСтроки, ПредОбразование
            DataRow[] drr = null;

          #region ООП
          //Заполняем коды ООП, используемые в плане  
          String ooplnp = Global.GetValueIsDBNull(plrow["КодООП"]).ToString();

            // Collects the distinct КодООП values used by plan rows, for example 5 and 7 give the
            // list "5, 7".
            DataView dv = new DataView(myds.ПланыСтроки);
            DataTable ooplist = dv.ToTable(true, "КодООП");

            string OOPListString = "";
            foreach (DataRow dRow in ooplist.Rows) {
              if (dRow["КодООП"].ToString() != "") {
                OOPListString += (OOPListString == "" ? "" : ", ") + dRow["КодООП"].ToString(); 
              }
            }
            // OOP rows used by the plan, by its rows, or whose parent is one of those, are
            // excluded from removal.
            if (OOPListString != "") OOPListString = " AND Код NOT IN (" + OOPListString + ") AND IsNull(КодРодительскогоООП, 0) NOT IN (" + OOPListString + ")";
            //Выбираем все ООП, которые не входят в список используемых
            drr = myds.ООП.Select("Код <> " + ooplnp + " AND IsNull(КодРодительскогоООП, 0) <> " + ooplnp + OOPListString);
            //Удаляем ООП, которые не используются в плане
            for (int i = drr.Length - 1; i >= 0; i--) {
                // AcceptChanges makes the row unchanged so SetAdded is allowed; deleting a row in
                // the Added state then drops it from the table with no deletion recorded.
                drr[i].AcceptChanges();
                drr[i].SetAdded();
                drr[i].Delete();
            }
          #endregion

            // оставляем строку собственную - удаляем остальное
            // удаление не помечается, это позволяет указать серверу (что он и делает) не считать
            // таблицу пришедшую из xml измененной - в результате в базу данных на сервер не сохраняются
            // эти строки - а запись происходит каскадом через сохранение строки в Планы
            drr = myds.Планы.Select("Код<>" + plrow.Код.ToString());  // только свой план
            // Other plans' rows are dropped without a deletion mark, so the server does not treat
            // the table as changed; this plan's related rows are written by cascade from its Планы
            // row.
            DeleteAllRows(drr);
            // удаляем лишние профили ...- только те, что относятся к этому плану
            drr = myds.ПланыПрофили.Select();
            dsSOLBEFEN.ПланыПрофилиRow rpr = null;
            for (int i = drr.Length - 1; i >= 0; i--)
            {
                rpr = (dsSOLBEFEN.ПланыПрофилиRow)drr[i];
                // A profile is kept only when its OOP exists, has a parent, and that parent is the
                // plan's own OOP.
                if (rpr.ООПRow == null)
                    rpr.Delete();
                else if (rpr.ООПRow.IsКодРодительскогоООПNull() || plrow.IsКодООПNull())
                    rpr.Delete();
                else if (rpr.ООПRow.КодРодительскогоООП != plrow.КодООП)
                    rpr.Delete();
            }
            DeleteIncorrectContingent(myds, plrow);
            // удаляем циклы, не относящиеся к плану --- вдруг появятся
            drr = myds.ПланыЦиклы.Select("КодПлана<>" + plrow.Код.ToString());
            DeleteAllRows(drr);
            // новые часы с нулевыми значениями
            drr = myds.ПланыНовыеЧасы.Select("IsNull(Количество,0)=0 and IsNull(Недель,0)=0 and IsNull(Дней,0)=0 and IsNull(Переаттестовано,0)=0 and IsNull(ТипКомиссии,0)=0");
            DeleteAllRows(drr);
            // Удаление пустых строк ВД и Раздела из Плана
            DeleteEmptyPlVD(myds);
            DeleteEmptyPlPartition(myds);
            // удаляем дисциплины, так и не распределенные
            drr = myds.ПланыСтроки.Select("(Дисциплина='' or Дисциплина is null) AND (IsNull(КодКафедры,0)=0 OR IsNull(ЧасовПоПлану,0)=0)");
            DeleteAllRows(drr);
            // Competency codes are normalised after the row cleanup, on the copy only.
            TrueStringCmpt(myds);
            // чищу, если нет наименования предыдущего образования
            DeleteAllRows(myds.ПредОбразование.Select("Trim(ISNull(НаименованиеДокумента, '')) = ''"));
            //Сделано, чтобы при выгрузке использовался реляции, иначе выгружаются дубли. (Ошибка из-за этого).
            DataColumn dc = null;
            DataTable w = null;
            // Columns are walked last to first because hidden ones are removed while iterating.
            for (int i = myds.Tables.Count - 1; i >= 0; i--)
            {
                w = myds.Tables[i];
                if (w != null)
                {
                    for (int j = w.Columns.Count - 1; j >= 0; j--)
                    {
                        dc = w.Columns[j];
                        if (dc != null)
                        {
                            // Visible columns are written as XML attributes; hidden columns are
                            // removed so they do not appear in the output at all.
                            if (dc.ColumnMapping != MappingType.Hidden)
                                dc.ColumnMapping = MappingType.Attribute;
                            else
                                try
                                {
                                    // A column that cannot be removed is left in place and the
                                    // loop continues.
                                    w.Columns.Remove(dc);
                                }
                                catch { }
                        }
                    }
                }
            }
            // Accepting changes makes every remaining row unchanged, so the DiffGram written later
            // holds only current values and no deletions.
            myds.AcceptChanges();
            return true;
        }

        /// <summary>
        /// Чиним компетенции с не строковым значением ШифрКомпетенции
        /// </summary>
        /// <param name="myds">Дата сет с компетенциями</param>
        private void TrueStringCmpt(dsSOLBEFEN myds)
        {
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow row in myds.ПланыКомпетенции)
            {
                if (row.RowState == DataRowState.Deleted)
                    continue;
                // Commas in competency codes become dots, so "1,2" is written as "1.2".
                if (row.ШифрКомпетенции.IndexOf(",") != -1)
                    row.ШифрКомпетенции = row.ШифрКомпетенции.Replace(",", ".");
            }
            TrueStringCmptName(myds);
        }

        /// <summary>
        /// Настройки записи xml потока в файл
        /// </summary>
        /// <returns>Параметры</returns>
        private XmlWriterSettings GetXmlSettings()
        {
            var result = new XmlWriterSettings();
                result.Indent = true;
                // Line breaks inside values are written as character entities so they survive
                // reading the file back.
                result.NewLineHandling = NewLineHandling.Entitize;
                // Closing the writer also closes the file or stream it writes to.
                result.CloseOutput = true;
                // Files are written in UTF-16.
                result.Encoding = Encoding.Unicode;
            return result;
        }

        /// <summary>
        /// Запись плана в поток
        /// </summary>
        /// <param name="xmlTxtWr">Указатель на поток вывода</param>
        /// <param name="myds">Набор данных, в котором находится текущий план</param>
        private void WriteXML(XmlWriter xmlTxtWr, dsSOLBEFEN myds, dsSOLBEFEN.ПланыRow plrow, string file_name = "", PlAppInfo appi = null)
        {
            xmlTxtWr.WriteStartDocument();
            xmlTxtWr.WriteStartElement("Документ");
            if (appi != null)
            {
                xmlTxtWr.WriteAttributeString("CrAppVer", appi.CrAppVer.ToString());
                xmlTxtWr.WriteAttributeString("CrWrite", appi.CrWrite.ToString());
                xmlTxtWr.WriteAttributeString("AppVersion", appi.AppVer.ToString());
                // The minimum version is taken from this plan's own row, which SavePrepare updates
                // before the copy is made.
                xmlTxtWr.WriteAttributeString("MinAppVersion", this.PRow["MinAppVersion"].ToString());
                xmlTxtWr.WriteAttributeString("Тип", appi.RUPHead);
                xmlTxtWr.WriteAttributeString("PrevName", appi.PrevName);
                xmlTxtWr.WriteAttributeString("PrevWrite", appi.PrevWrite.ToString());
                xmlTxtWr.WriteAttributeString("LastName", appi.LastName);
                xmlTxtWr.WriteAttributeString("LastWrite", appi.LastWrite.ToString());
            }
            else
            {
                // Without application info only the file name and the current time are recorded.
                if (file_name != "")
                    xmlTxtWr.WriteAttributeString("LastName", Path.GetFileName(file_name));
                xmlTxtWr.WriteAttributeString("LastWrite", DateTime.Now.ToString());
            }
            if (file_name != "")
                xmlTxtWr.WriteAttributeString("WrPth", (file_name.Length > 4 ? file_name.Substring(0, 4) : file_name) + "~");
            xmlTxtWr.WriteAttributeString("UserName", Environment.UserDomainName + "\\" + Environment.UserName);
            xmlTxtWr.WriteAttributeString("UserPC", Environment.MachineName);
            xmlTxtWr.WriteAttributeString("ЧислоКурсов", plrow.ЧислоКурсов.ToString());
            xmlTxtWr.WriteAttributeString("СеместровНаКурсе", plrow.СеместровНаКурсе.ToString());
            xmlTxtWr.WriteAttributeString("СессийНаКурсе", plrow.ЧислоСессий.ToString());
            // When the plan has a schedule code that is not found in the copy, the number of parts
            // per week is written as 6.
            if (!plrow.IsКодГрафикаNull())
                xmlTxtWr.WriteAttributeString("ЭлементовВНеделе", myds.ПланыНовыеГрафики.FindByКод(plrow.КодГрафика)?.КоличествоЧастейВНеделе.ToString() ?? "6");
            xmlTxtWr.WriteAttributeString("ТипГОСа", plrow.ТипГОСа.ToString());
            xmlTxtWr.WriteAttributeString("КодУровняОбразования", plrow.КодУровняОбразования.ToString());
            xmlTxtWr.WriteAttributeString("КодФормыОбучения", plrow.КодФормыОбучения.ToString());
            // The data set goes inside the root element as a DiffGram, after the header
            // attributes.
            myds.WriteXml(xmlTxtWr, XmlWriteMode.DiffGram);
            xmlTxtWr.WriteEndElement();
            xmlTxtWr.WriteEndDocument();
            return;
            
        }

        /// <summary>
        /// Подчищаем Колличество обучающихся и студентов получивших диплом если они не указаны для плана 
        /// развитие от ООП_ом плана или от кафедры
        /// </summary>
        /// <param name="myds">Модель плана</param>
        private void DeleteIncorrectContingent(dsSOLBEFEN myds, dsSOLBEFEN.ПланыRow plrow)
        {
            if (plrow == null)
                return;
            // Without the plan's own OOP no contingent rows are removed at all.
            if (plrow.IsКодООПNull())
                return;
            DataRow[] drr; DataRow[] drr2;
            drr = myds.ООП.Select("КодРодительскогоООП=" + plrow.КодООП.ToString());
            drr2 = null;
            foreach (dsSOLBEFEN.ООПRow oop in drr)
            {
                // Contingent of a child OOP is removed when no profile of the plan refers to that
                // OOP.
                if (myds.ПланыПрофили.Select("КодООП=" + oop.Код.ToString()).Length == 0)
                {
                    drr2 = myds.ПланыКонтингент.Select("КодООП=" + oop.Код.ToString());
                    DeleteAllRows(drr2);
                }
            }
            // Contingent rows in which every count is zero or null are removed for every OOP.
            drr = myds.ПланыКонтингент.Select("ISNULL(ЧислоГрупп, 0) = 0 AND ISNULL(ЧислоОбучающихся, 0) = 0 AND ISNULL(ЧислоПолучДопКвалификацию, 0) = 0 AND ISNULL(ЧислоСдающихКандидатскиеЭкзамены, 0) = 0 AND ISNULL(ЧислоСоискателей, 0) = 0");
            DeleteAllRows(drr);
        }
    }
}
