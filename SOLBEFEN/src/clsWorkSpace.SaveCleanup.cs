/*
 * Cleanup and loading helpers for the workspace's typed dsSOLBEFEN data. Before saving or after
 * loading, rows are pruned: activity types not ticked on load, and partition rows with no norms
 * unless their hours row leads to a final qualification work or a calculation-graphic or project
 * assignment. Other steps recode bad competence names, normalise elective flags and reorder ООП
 * rows in the plds field. CheckFile test-reads a file's structure, and the path and stream
 * LoadFromFile overloads all forward to the (Stream, String, bool) overload.
 */
using System;
using System.Linq;
using System.IO;
using System.Xml;
using System.Data;
using System.Windows.Forms;


namespace SOLBEFEN
{
    /// <summary>
    /// Класс в котором храняться все таблицы с данными
    /// </summary>
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Удаляет записи в ПланыВидыДеятельности, которые не выбраны при загрузке файла
        /// </summary>
        /// <param name="myds">dsSOLBEFEN, в котором нужно выполнить удаление</param>
        private void DeleteEmptyPlVD(dsSOLBEFEN myds)
        {
            // DataTable.Select raises an error when its filter names a missing column, so pruning
            // is skipped for tables without IsSelect.
            if (myds.ПланыВидыДеятельности.Columns["IsSelect"] != null)
            {
                DataRow[] d = myds.ПланыВидыДеятельности.Select("IsSelect=false");
                // Select returns a separate array, so Delete, which removes never-accepted rows
                // outright and only marks the rest, does not disturb the loop.
                for (int i = d.Length - 1; i >= 0; i--)
                {
                    d[i].Delete();
                }
            }
        }

        /// <summary>
        /// Удаление записей разбиения с нулевыми нормативами
        /// </summary>
        /// <param name="myds">SOLBEFEN с данными</param>
        private void DeleteEmptyPlPartition(dsSOLBEFEN myds)
       {
            // A row counts as empty when all counts and norms are 0 or null, name and teacher are
            // empty, and either weeks and days are both 0 or a duration is set without a
            // department. Example: Недель=2 with КодКафедры null matches; with КодКафедры=5 it is
            // kept.
            DataRow[] d = myds.ПланыРазбиения.Select("(IsNull(КоличествоСтудентов,0)=0 AND IsNull(НормативНаСтуд,0)=0 AND IsNull(НормативНаСтудВНед,0)=0 AND IsNull(НормативНаПодгр,0)=0 AND IsNull(НормативНаПодгрВНед,0)=0 AND IsNull(Наименование,'')='' AND IsNull(КоличествоГрупп,0)=0 AND IsNull(Преподаватель,'')='') AND ((IsNull(Недель,0)=0 AND IsNull(Дней,0)=0) OR (IsNull(КодКафедры,0)=0 AND (IsNull(Недель,0)<>0 OR IsNull(Дней,0)<>0)))");
            for (int i = d.Length - 1; i >= 0; i--)
            {
                // Empty rows are still kept when their hours row belongs to a final qualification
                // work or a РГР/РПЗ work type.
                if(!ParentIsGIA(myds,(dsSOLBEFEN.ПланыРазбиенияRow)d[i]) && !ParentIsKP(myds, (dsSOLBEFEN.ПланыРазбиенияRow)d[i]))
                    d[i].Delete();
            }
        }


        //Перекодирование неправильно закодированнах компетенций
        private void TrueStringCmptName(dsSOLBEFEN myds)
        {
            //Правильные наименования
            foreach (dsSOLBEFEN.ПланыКомпетенцииRow item in myds.ПланыКомпетенции.Select())
            {
                // Names that are null are skipped; only names that Global.HasIncorrectSymbol flags
                // are rewritten.
                if(!item.IsНаименованиеNull())
                if (Global.HasIncorrectSymbol(item.Наименование))
                    item.Наименование = Global.TrueStringShort(item.Наименование, true); ;
            }
        }

        /// <summary>
        /// Works on the plds field. A null flag first becomes false, and is then set true if its
        /// cycle has Факультативы=true, so such a cycle ends with all its strings elective.
        /// </summary>
        private void FillFacultativeProperty()
        { 
            //пустые факультативы делаем нефакультативными
            plds.ПланыСтроки.Where(it=>it.IsФакультативNull()).ToList().ForEach(it=>it.Факультатив=false);

            //Для циклов с факультативами делаем все нефакультативные как факультативные
            plds.ПланыЦиклы.Where(b=>!b.IsФакультативыNull() && b.Факультативы).ToList().ForEach(b=>
                    b.GetПланыСтрокиRows().Where(it=>it.IsФакультативNull() || !it.Факультатив).ToList().ForEach(it=>it.Факультатив=true));

        }

        /// <summary>
        /// Если родитель ГИА, то факт. дисциплина или рекомендуемая РП
        /// </summary>
        /// <param name="r">Запись с фактической дисциплиной</param>
        /// <returns>true - родитель ГИА; false - в других случаях</returns>
        private bool ParentIsGIA(dsSOLBEFEN myds, dsSOLBEFEN.ПланыРазбиенияRow r)
        {
            // Any broken link (null row, null code, missing hours row) yields false instead of an
            // error.
            if (r == null) return false;
            if (r.IsКодПланыНовыеЧасыNull()) return false;
            dsSOLBEFEN.ПланыНовыеЧасыRow d = myds.ПланыНовыеЧасы.FindByКод(r.КодПланыНовыеЧасы);
            if (d == null) return false;
            if (!d.IsКодОбъектаNull())
            {
                // The parent counts as ГИА only if a ПланыСтроки row with this object code also
                // has the final qualification work object type.
                DataRow[] dd = myds.ПланыСтроки.Select("Код = " + d.КодОбъекта.ToString() + " AND ТипОбъекта = " + ((int)Global.ОбъектыПлана.ВыпускнаяКвалификационнаяРабота).ToString());
                if (dd.Length != 0)
                    return true;
            }
            return false;
        }
        /// <summary>
        /// Если родитель РГР, РАБ, то факт. дисциплина или рекомендуемая РП
        /// </summary>
        /// <param name="r">Запись с фактической дисциплиной</param>
        /// <returns>true - родитель РГР,РАБ; false - в других случаях</returns>
        private bool ParentIsKP(dsSOLBEFEN myds, dsSOLBEFEN.ПланыРазбиенияRow r)
        {
            if (r == null) return false;
            if (r.IsКодПланыНовыеЧасыNull()) return false;
            dsSOLBEFEN.ПланыНовыеЧасыRow d = myds.ПланыНовыеЧасы.FindByКод(r.КодПланыНовыеЧасы);
            if (d == null) return false;
            if (!d.IsКодВидаРаботыNull())
            {
                // Only the calculation-graphic work and calculation-project assignment work types
                // count.
                if (d.КодВидаРаботы == ((int)Global.ВидыРаботПланов.РасчетноГрафическаяРабота) || d.КодВидаРаботы == ((int)Global.ВидыРаботПланов.РасчетноПроектноеЗадание))
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Проверка структуры файла на соответствие файлу данных
        /// </summary>
        /// <param name="file_name">Путь к файлу, загружаемому из файла</param>
        private void CheckFile(String file_name)
        {
            // Parsing the whole file first makes malformed XML fail here, before the dataset read.
            XmlDocument doc = new XmlDocument();
            // With a null resolver no external DTDs or entities are fetched.
            doc.XmlResolver = null;
            doc.Load(file_name);
            using (FileStream fs = new FileStream(file_name, FileMode.Open, FileAccess.Read))
            {
                XmlTextReader xtr = null;
                dsSOLBEFEN myds = new dsSOLBEFEN();                
                xtr = new XmlTextReader(fs);
                xtr.XmlResolver = null;
                // Moves to the diffgram inside the Документ element, so only that block is read
                // into the dataset.
                xtr.ReadToFollowing("Документ");
                xtr.ReadToFollowing("diffgr:diffgram");
                // Constraints are off because rows arrive in file order and children may precede
                // parents.
                myds.EnforceConstraints = false;
                foreach (System.Data.DataTable table in myds.Tables)
                {
                    foreach (System.Data.DataColumn column in table.Columns)
                    {
                        if (column.ColumnMapping != System.Data.MappingType.Hidden)
                        {
                            // Every visible column is mapped to an attribute so values are read
                            // from element attributes.
                            column.ColumnMapping = System.Data.MappingType.Attribute;
                        }
                    }
                }
                myds.ReadXml(xtr, XmlReadMode.IgnoreSchema);
                // The method's only result is whether it throws: with no plan row the index fails,
                // and a null ТипГОСа makes the typed getter throw.
                String s = myds.Планы[0].ТипГОСа.ToString();
                fs.Close();
            }

        }

        // Удаление из множества
        private void DeleteAllRows(DataRow[] drows)
        {
            // Deleting from the end matches the other row loops; the array itself is not changed
            // by Delete.
            for (int i = drows.Length - 1; i >= 0; i--)
            {
               drows[i].Delete();
            }
        }

        /// <summary>
        /// AcceptChanges commits each row; a row marked deleted is removed from its table at this
        /// point.
        /// </summary>
        private void AcceptAllRows(DataRow[] drows)
        {
            for (int i = drows.Length - 1; i >= 0; i--)
            {
                drows[i].AcceptChanges();
            }
        }

        /// <summary>
        /// Если заочка и 3,75 остаток то сортируем блоки ООП
        /// </summary>
        private void SortOOP(int eduform, float ost)
        {
            // Runs only for form code 7 with remainder 3.75; 3.75 is exact in float, so a passed
            // 3.75 compares equal.
            if (plds != null && eduform == 7 && ost == 3.75)
            {
                // The table is copied so the rows survive the Clear below.
                var q = ((dsSOLBEFEN.ООПDataTable)plds.ООП.Copy()).ToList().Select(it =>
                                                             {
                                                                 // Шифр is split at dots, and up to three parts are
                                                                 // parsed; unparsable or missing parts stay 0.
                                                                 // Example: "38.03.01" gives 38,3,1 and "5.1" gives
                                                                 // 5,1,0.
                                                                 string[] parts = ( it["Шифр"].ToString() ).Split(new char[] { '.' }, StringSplitOptions.RemoveEmptyEntries);
                                                                 int[] partInt = new int[3];
                                                                 for (int i = 0; i < (parts.Length > 3 ? 3 : parts.Length); i++)
                                                                     int.TryParse(parts[i], out partInt[i]); 

                                                                 // Sort key is СрокЛет (null as 0), then the three
                                                                 // code parts numerically.
                                                                 return new
                                                                            {
                                                                                item = it,
                                                                                srok = it.IsСрокЛетNull() ? 0 : it.СрокЛет,
                                                                                part1 = partInt[0],
                                                                                part2 = partInt[1],
                                                                                part3 = partInt[2]
                                                                             };
                                                             }
                                        ).OrderBy(o => o.srok).ThenBy(o => o.part1).ThenBy(o => o.part2).ThenBy(o => o.part3);

                //Отключаем контроль связанности
                bool enfFld = plds.EnforceConstraints;
                // Clearing and refilling ООП while related rows exist would otherwise break
                // relations; the previous setting is restored afterwards.
                plds.EnforceConstraints = false;

                plds.ООП.Clear();

                // Rows are imported back one by one in sorted order, which sets the table's row
                // order.
                q.Select(it => it.item).ToList().ForEach(it => plds.ООП.ImportRow(it));

                plds.EnforceConstraints = enfFld;
            }
        }

        /// <summary>
        /// Метод загрузки данных из файла
        /// </summary>
        /// <param name="path">Путь к туже</param>
        public void LoadFromFile(String path)
        {
            // Loads without the tree-view option.
            LoadFromFile(path, false);
        }

        public void LoadFromFile(String path, bool treeview)
        {
            //Open the file
            FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read);
            // Only the file name without directory is passed on with the opened stream.
            LoadFromFile(fs, Path.GetFileName(path),treeview);
        }

        public void LoadFromFile(Stream stream, String filename)
        {
            // Stream loading without the tree-view option.
            LoadFromFile(stream, filename, false);
        }
    }
}
