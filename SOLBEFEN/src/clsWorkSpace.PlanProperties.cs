/*
 * Reads and corrects the plan loaded into the typed dataset plds. Most getters start from PRow,
 * the first Планы row, and fall back to null, 0 or an empty string when no plan is loaded.
 * DefFilterOOPCode and GetQueryCmpt build DataTable.Select expressions, which the competence
 * lookups combine to match link rows by hierarchy level and by the plan's ООП codes.
 * CorrectionPractice, CorrectionSelectVZ and FillPSDT change plds in place by deleting, zeroing,
 * removing or importing rows.
 */
using System;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {

        /// <summary>
        /// Проверка планов практик
        /// </summary>
        public void CorrectionPractice()
        {
            // This loop only checks whether any row with РассредПрактика = 1 lacks Nagruz hours of
            // kind K_Prakt. One such row is enough to call CalculateWDforDiffPr, and break keeps
            // it to a single call.
            foreach (dsSOLBEFEN.ПланыСтрокиRow r in plds.ПланыСтроки.Select("РассредПрактика = 1"))
                if (plds.ПланыНовыеЧасы.Select("КодТипаЧасов = " + (int)TypeHour.Nagruz + " AND КодОбъекта=" + r.Код.ToString() +
                                                 " and КодВидаРаботы=" + ((int)Work.K_Prakt).ToString()).Length == 0)
                {
                    CalculateWDforDiffPr();
                    break;
                }
            // When the plan parameters have IsWithoutZE set, the practice cleanup below is skipped
            // entirely.
            if (PParamRow != null && !PParamRow.IsIsWithoutZENull() && PParamRow.IsWithoutZE)
                return;
            System.Data.DataRow[] fRows = null;
            System.Data.DataRow[] fRows2 = null;
            double amount = 0;
            // Only rows of type ПДисциплина or ПДисциплинаВЧ with СчитатьБезЗЕТ other than 1 are
            // cleaned. For each one, fRows2 holds its K_Prakt load rows that have a course, a
            // semester and a positive week or day count.
            foreach (System.Data.DataRow r in plds.ПланыСтроки.Select("СчитатьБезЗЕТ <> 1 AND (ТипОбъекта = " + ((int)TypeObj.ПДисциплина).ToString() + " OR ТипОбъекта = " + ((int)TypeObj.ПДисциплинаВЧ).ToString() + ")"))
            {
                fRows2 = plds.ПланыНовыеЧасы.Select("КодОбъекта = " + r["Код"].ToString() + " AND КодВидаРаботы = " + ((int)Work.K_Prakt).ToString() +
                                        " AND КодТипаЧасов = " + (int)TypeHour.Nagruz + " AND Курс > 0 AND Семестр > 0 AND (Недель > 0 OR Дней > 0)");
                for (int i = fRows2.Length - 1; i >= 0; i--)
                {
                    // Looks up the work-kind 50 row for the same object, course and semester. Its
                    // Количество decides whether the practice row stays, and amount stays 0 when
                    // no such row exists.
                    fRows = plds.ПланыНовыеЧасы.Select("КодОбъекта = " + r["Код"].ToString() + " AND КодВидаРаботы = " + 50.ToString() +
                                                        " AND КодТипаЧасов = " + (int)TypeHour.Nagruz + " AND Курс = " + fRows2[i]["Курс"].ToString() + " AND Семестр = " + fRows2[i]["Семестр"].ToString());
                    amount = 0;
                    if (fRows.Length > 0)
                        amount = Global.GetValueIsDBNull(fRows[0]["Количество"]);
                    // With a zero amount, a practice row that is referenced from ПланыРазбиения is
                    // kept with Недель and Дней set to 0, and any other such row is deleted.
                    // Example: course 2, semester 3, no work-50 amount and no split rows means the
                    // practice row is deleted.
                    if (amount == 0)
                        if (plds.ПланыРазбиения.Select("КодПланыНовыеЧасы = " + fRows2[i]["Код"].ToString()).Length > 0)
                        {
                            fRows2[i]["Недель"] = 0;
                            fRows2[i]["Дней"] = 0;
                        }
                        else
                            fRows2[i].Delete();
                }
            }
        }

        /// <summary>
        /// корректировка выбранных видов работ
        /// </summary>
        public void CorrectionSelectVZ()
        {
            // Walking backwards keeps the indexes valid, because removing a row shifts every later
            // row down by one. Rows already deleted or detached are skipped, and any other row
            // with a null КодВидаРабот is removed from the table rather than marked deleted.
            for (int i = plds.ВыбранныеВидыРабот.Rows.Count - 1; i >= 0; i--)
            {
                dsSOLBEFEN.ВыбранныеВидыРаботRow r = (dsSOLBEFEN.ВыбранныеВидыРаботRow)plds.ВыбранныеВидыРабот.Rows[i];
                if ((r.RowState != System.Data.DataRowState.Deleted) && (r.RowState != System.Data.DataRowState.Detached) &&
                    r.IsКодВидаРаботNull())
                    plds.ВыбранныеВидыРабот.RemoveВыбранныеВидыРаботRow(r);
            }
        }

        /// <summary>
        /// Возращает Запись о плане
        /// </summary>
        public dsSOLBEFEN.ПланыRow PRow
        {
            // The plan is the first row of Планы. The result is null when plds is absent or Планы
            // is empty, and almost every member below keys on it.
            get
            {
                if (plds != null && plds.Планы.Count > 0)
                    return plds.Планы[0];
                else
                    return null;
            }
        }
        /// <summary>
        /// Возращает Запись параметров плана
        /// </summary>
        public dsSOLBEFEN.ПараметрыПланаRow PParamRow
        {
            get
            {
                // When ПараметрыПлана has no row for the plan's Код, a new row from
                // NewПараметрыПланаRow is returned without being added to the table. Each such
                // call therefore yields a different unattached row holding column defaults. The
                // result is null when no plan is loaded.
                if (PRow != null)
                    if (plds.ПараметрыПлана.FindByКодПлана(PRow.Код) == null)
                        return plds.ПараметрыПлана.NewПараметрыПланаRow();
                    else
                        return plds.ПараметрыПлана.FindByКодПлана(PRow.Код);
                else return null;
            }
        }

        /// <summary>
        /// Возвращает ООП
        /// </summary>
        public dsSOLBEFEN.ООПRow OOPRow
        {
            get
            {
                // Returns null when there is no plan or no КодООП. FindByКод can still return null
                // when the code has no ООП row.
                if (PRow == null || PRow.IsКодООПNull())
                    return null;
                else
                    return plds.ООП.FindByКод(PRow.КодООП);
            }
        }

        /// <summary>
        /// Возвращает код уровня образования
        /// </summary>
        public int EduForm
        {
            get
            {
                // Falls back to 0 when there is no plan or the level is null.
                if (PRow != null && !PRow.IsКодУровняОбразованияNull())
                    return PRow.КодУровняОбразования;
                else
                    return 0;
            }
        }

        /// <summary>
        /// Проверяет уровень образования плана - обучении по программам указанного типа
        /// </summary>
        /// <param name="edutype">код типа программы</param>
        /// <returns></returns>
        public bool IsEdu(int edutype)
        {
            // Because EduForm falls back to 0, IsEdu(0) is true when no plan is loaded or the plan
            // has no level.
            return EduForm == edutype;
        }

        /// <summary>
        /// Возвращает код программы обучения
        /// </summary>
        public int EduProg
        {
            get
            {
                // Falls back to 0 when there is no plan or КодПрограммы is null.
                if (PRow != null && !PRow.IsКодПрограммыNull())
                    return PRow.КодПрограммы;
                else
                    return 0;
            }
        }

        /// <summary>
        /// Возвращает версию госа
        /// </summary>
        public float GOS
        {
            get
            {
                // Falls back to 0F, which DefNewPlanName treats as a version below 3.5.
                if (PRow != null && !PRow.IsТипГОСаNull())
                    return PRow.ТипГОСа;
                else
                    return 0F;
            }
        }

        /// <summary>
        /// Информация о контингенте плана
        /// </summary>
        public string ContPlan
        {
            get
            {
                string result = "";
                // Uses only non-deleted ПланыКонтингент rows of this plan that have students, in
                // table order. Example: course 1 with 25 and course 2 with 30 gives "к1: 25/к2:
                // 30". With no such rows the result is "".
                if (PRow != null)
                    foreach (dsSOLBEFEN.ПланыКонтингентRow cont in plds.ПланыКонтингент)
                        if ((cont.RowState != System.Data.DataRowState.Deleted) && (cont.КодПлана == PRow.Код) && (cont.ЧислоОбучающихся > 0))
                            result += (result == "" ? "" : "/") + "к" + cont.Курс.ToString() + ": " + cont.ЧислоОбучающихся.ToString();
                return result;
            }
        }

        /// <summary>
        /// Имя файла плана
        /// </summary>
        public string NamePlan
        {
            get
            {
                // Returns "НЕТ" instead of a file name when no plan is loaded.
                if (PRow != null)
                    return PRow.ИмяФайла;
                else
                    return "НЕТ";
            }
        }

        /// <summary>
        /// Формирует имя нового плана на основании информации о плане
        /// </summary>
        /// <returns></returns>
        public string DefNewPlanName()
        {
            if (PRow == null)
                return "";
            // These defaults apply when data is missing: "000000" with no ООП row, "00" for the
            // year when УчебныйГод is null or shorter than 4 characters, and "00" for the courses
            // when none qualify.
            string strOOP = "000000", strGOS = "", strYear = "00", strProf = "";
            if (OOPRow != null)
                strOOP = OOPRow.Шифр;
            int oldcourse = 0;
            // Takes contingent rows with any positive count, sorted by course, so equal courses
            // sit next to each other and comparing with the previous course drops repeats.
            // Example: courses 1, 1, 2, 4 give "124". Because oldcourse starts at 0, a course of 0
            // is never appended. Unlike ContPlan, this Select is not limited to the plan's
            // КодПлана.
            foreach (dsSOLBEFEN.ПланыКонтингентRow r in plds.ПланыКонтингент.Select("ЧислоОбучающихся > 0 OR ЧислоПолучДопКвалификацию > 0 OR ЧислоСдающихКандидатскиеЭкзамены > 0 OR ЧислоСоискателей > 0", "Курс ASC"))
                if (!r.IsКурсNull())
                    if (r.Курс != oldcourse)
                    {
                        oldcourse = r.Курс;
                        strProf += oldcourse.ToString();
                    }
            if (strProf == "")
                strProf = "00";
            // A level suffix is added only when GOS is below 3.5 and the level is set. Level codes
            // outside the six cases leave strGOS empty.
            if ((GOS < 3.5) && (!PRow.IsКодУровняОбразованияNull()))
                switch (PRow.КодУровняОбразования)
                {
                    case 1: strGOS = "_65";
                        break;
                    case 2: strGOS = "_62";
                        break;
                    case 3: strGOS = "_68";
                        break;
                    case 10: strGOS = "_75";
                        break;
                    case 7: strGOS = "_78";
                        break;
                    case 11: strGOS = "_72";
                        break;
                }
            // Takes the characters at positions 2 and 3 of УчебныйГод.
            if ((!PRow.IsУчебныйГодNull()) && (PRow.УчебныйГод.Length >= 4))
                strYear = PRow.УчебныйГод.Substring(2, 2);
            // The prefix is "z" for Zaochn, "v" for Vechern and empty otherwise. Example: Zaochn,
            // Шифр S, level 2, GOS 3, year characters yy and courses 1 and 2 give "zS_62_yy_12".
            return (PRow.КодФормыОбучения == (int)StudyForm.Zaochn ? "z" : (PRow.КодФормыОбучения == (int)StudyForm.Vechern ? "v" : ""))
                + strOOP + strGOS + "_" + strYear + "_" + strProf;
        }

        /// <summary>
        /// Титул плана
        /// </summary>
        public string TitulPlan
        {
            get
            {
                if (PRow != null)
                    return PRow.Титул;
                else
                    return "";
            }
        }

        /// <summary>
        /// Фильтр по коду ООП
        /// </summary>
        /// <param name="AttrName">Имя атрибута таблицы</param>
        /// <param name="ProfId">код профиля. Если 0 - берет из плана</param>
        /// <returns></returns>
        public string DefFilterOOPCode(string AttrName = "КодООП", int ProfId = 0)
        {
            // With no plan the result is "", not a filter.
            if (PRow == null)
                return "";
            // Matches rows whose attribute is null or 0, equals the plan's КодООП, or equals
            // ProfId (or КодАктивногоООП when ProfId is 0). Example: plan codes 5 and 7 keep rows
            // whose attribute is null, 0, 5 or 7.
            return "(IsNull([" + AttrName + "],0)=0 or IsNull([" + AttrName + "],0)=" + Global.GetValueIsDBNull(PRow["КодООП"]).ToString() +
                  " or IsNull([" + AttrName + "],0)=" + (ProfId == 0 ? Global.GetValueIsDBNull(PRow["КодАктивногоООП"]) : ProfId).ToString() + ")";
        }

        /// <summary>
        /// Признак отображения кафедры в выборках согласно плану
        /// </summary>
        /// <returns></returns>
        public string KafFilter()
        {
            // The DataView shows current rows only, so deleted plan rows add no department.
            // ToTable(true, ...) returns distinct КодКафедры values, and the loop skips null or
            // blank ones.
            System.Data.DataView dv = new System.Data.DataView(plds.ПланыСтроки);
            System.Data.DataTable dtKaf = dv.ToTable(true, new string[] { "КодКафедры" });
            string strKod = "";
            foreach (System.Data.DataRow r in dtKaf.Select())
                if (r["КодКафедры"].ToString() != "")
                    strKod += (strKod == "" ? "" : ", ") + r["КодКафедры"].ToString();
            if (strKod != "")
                strKod = " OR Код IN (" + strKod + ")";
            // Keeps departments not marked Удалена plus every department the plan uses, even a
            // deleted one. Example: codes 3 and 8 append " OR Код IN (3, 8)".
            return "([Удалена]=false or IsNull([Удалена],0)=0)" + strKod;
        }

        /// <summary>
        /// Возвращает путь до локального файла БД
        /// </summary>
        public string LocalDBFile
        {
            get
            {
                return dbfile;
            }
        }

        public int MaxCourse
        {
            get
            {
                // Compute runs over all of ПланыНовыеЧасы without a plan filter and yields DBNull
                // when no row has a Курс. Its result passes through Global.GetValueIsDBNull before
                // the cast to int.
                return (int)Global.GetValueIsDBNull(plds.ПланыНовыеЧасы.Compute("Max(Курс)", ""));
            }
        }

        public bool IsShowPSSphere
        {
            get
            {
                // Returns false when no plan is loaded or the flag is null.
                if (PParamRow == null || PParamRow.IsShowPSSphereNull())
                    return false;
                else
                    return PParamRow.ShowPSSphere;
            }
            set
            {
                // A plan must be loaded, or PParamRow is null and this throws
                // NullReferenceException. When the plan has no parameters row, the value is
                // written to the unattached row that PParamRow creates.
                PParamRow.ShowPSSphere = value;
            }
        }

        public string GetPSSphere(int grId, int oopId = 0)
        {
            string result = "";
            // strF restricts rows to the group and to the plan's ООП codes, with oopId standing in
            // for the active code when it is non-zero.
            string strF = "КодГруппыПС = " + grId.ToString() + " AND " + DefFilterOOPCode("КодООП", oopId);
            // The note comes from the first row that Select returns with a non-empty Note.
            System.Data.DataRow[] rows = plds.ПланыПрофСтандарты.Select(strF + " AND Note is not null AND Note <> ''");
            if (rows.Length > 0)
                result = rows[0]["Note"].ToString();
            if (result != "")
            {
                // Copies that note to every row of the group whose Note is null or non-empty, and
                // rows holding an empty-string Note are not matched. When no note is found, the
                // method returns "" and changes nothing.
                rows = plds.ПланыПрофСтандарты.Select(strF + " AND (Note is null OR Note <> '')");
                foreach (System.Data.DataRow r in rows)
                    r["Note"] = result;
            }
            return result;
        }

        /// <summary>
        /// Условие отбора связей компетенций для объекта профстандарта или строки плана
        /// </summary>
        /// <param name="obj">объект</param>
        /// <param name="with_child">с учетом подчиненных объектов</param>
        /// <returns></returns>
        public string GetQueryCmpt(object obj, bool with_child = false)
        {
            string result = "";
            // Each branch matches the exact runtime type through GetType(), so a derived type
            // would match no branch. The levels run from псГруппы (КодГруппыПС) through
            // псСтандарты (КодПС), псОбобщенныеФункции (КодОТФ) and псФункции (КодТФ) down to
            // псХарактеристикиФункций (КодХФ). Without with_child every lower key must be null, so
            // only links attached directly to the object match. Example: a псФункцииRow with Код
            // 12 and with_child false gives "КодТФ = 12 AND КодХФ is null".
            if (obj.GetType() == typeof(dsSOLBEFEN.псХарактеристикиФункцийRow))
                result += "КодХФ = " + (obj as dsSOLBEFEN.псХарактеристикиФункцийRow).Код.ToString();
            else if (obj.GetType() == typeof(dsSOLBEFEN.псФункцииRow))
                result += "КодТФ = " + (obj as dsSOLBEFEN.псФункцииRow).Код.ToString() + (with_child ? "" : " AND КодХФ is null");
            else if (obj.GetType() == typeof(dsSOLBEFEN.псОбобщенныеФункцииRow))
                result += "КодОТФ = " + (obj as dsSOLBEFEN.псОбобщенныеФункцииRow).Код.ToString() + (with_child ? "" : " AND КодХФ is null AND КодТФ is null");
            else if (obj.GetType() == typeof(dsSOLBEFEN.псСтандартыRow))
                result += "КодПС = " + (obj as dsSOLBEFEN.псСтандартыRow).Код.ToString() + (with_child ? "" : " AND КодХФ is null AND КодТФ is null AND КодОТФ is null");
            else if (obj.GetType() == typeof(dsSOLBEFEN.псГруппыRow))
                result += "КодГруппыПС = " + (obj as dsSOLBEFEN.псГруппыRow).Код.ToString() + (with_child ? "" : " AND КодХФ is null AND КодТФ is null AND КодОТФ is null AND КодПС is null");
            else if (obj.GetType() == typeof(dsSOLBEFEN.ПланыСтрокиRow))
                result += "КодСтроки=" + (obj as dsSOLBEFEN.ПланыСтрокиRow).Код.ToString() + " AND " + DefFilterOOPCode("КодПрофиля", 0);
            // A plan line gets КодСтроки plus the ООП filter on КодПрофиля, and with_child has no
            // effect there. Any other type returns "", which Select treats as no filter, so every
            // row matches.
            return result;
        }

        /// <summary>
        /// Строка шифров компетенций для объекта профстандарта
        /// </summary>
        /// <param name="obj">объект профстандарта</param>
        /// <returns></returns>
        public string GetCmptStringForPS(object obj)
        {
            if (PRow == null)
                return "";
            string[] codes = new string[0];
            int[] numbers = new int[0];
            dsSOLBEFEN.ПланыКомпетенцииRow cmpt = null;
            System.Data.DataRow[] rows = null;
            bool isNew = false;
            // Passing true takes the links of the object and of everything below it.
            foreach (dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow r in plds.ПланыКомпетенцииПрофСтандарты.Select(GetQueryCmpt(obj, true)))
            {
                // Finds the linked competence within the plan's ООП codes. When several rows
                // match, the one with the lowest Номер is used.
                rows = plds.ПланыКомпетенции.Select("Код = " + ((int)Global.GetValueIsDBNull(r["КодКомпетенции"])).ToString() + " AND " + DefFilterOOPCode("КодООП", 0), "Номер ASC");
                if (rows.Length == 0)
                    continue;
                cmpt = (dsSOLBEFEN.ПланыКомпетенцииRow)rows[0];
                // In effect prefers Шифр when it is non-empty and otherwise uses ШифрКомпетенции.
                string code = (cmpt["Шифр"].ToString() != "" && cmpt["КодРодителя"] != null) ? cmpt["Шифр"].ToString() : cmpt["ШифрКомпетенции"].ToString();
                isNew = true;
                // Skips a code that is already collected. The check compares the stored sort key
                // with the competence's Номер and compares the code case-insensitively.
                for (int i = 0; i < numbers.Length; i++)
                    if ((numbers[i] == Global.GetValueIsDBNull(cmpt["Номер"])) && (codes[i].ToUpper() == code.ToUpper()))
                    {
                        isNew = false;
                        break;
                    }
                if (isNew)
                {
                    Array.Resize<string>(ref codes, codes.Length + 1);
                    Array.Resize<int>(ref numbers, numbers.Length + 1);
                    codes[codes.Length - 1] = code;
                    // A child's sort key is the parent's Номер times 1000 plus its own Номер,
                    // while a top-level competence uses its own Номер. Example: parent 2 with
                    // child 3 gives 2003, which sorts after top-level 2. If the parent is not
                    // found, the key stays 0 and the code sorts first.
                    if (!cmpt.IsКодРодителяNull())
                    {
                        dsSOLBEFEN.ПланыКомпетенцииRow parent = plds.ПланыКомпетенции.FindByКод(cmpt.КодРодителя);
                        if (parent != null)
                            numbers[numbers.Length - 1] = (int)Global.GetValueIsDBNull(parent["Номер"]) * 1000 + (int)Global.GetValueIsDBNull(cmpt["Номер"]);
                    }
                    else
                        numbers[numbers.Length - 1] = (int)Global.GetValueIsDBNull(cmpt["Номер"]);
                }
            }
            // Array.Sort reorders codes together with their keys. Example: keys 2003 and 1 give
            // "top-code; child-code". With no links the result is "".
            Array.Sort<int, string>(numbers, codes);
            return string.Join("; ", codes);
        }

        /// <summary>
        /// Список кодов компетенций для объекта профстандарта
        /// </summary>
        /// <param name="obj">объект профстандарта</param>
        /// <returns></returns>
        public System.Collections.Generic.List<int> GetCmptListForPS(object obj)
        {
            System.Collections.Generic.List<int> result = new System.Collections.Generic.List<int>();
            if (PRow == null)
                return result;
            System.Data.DataRow[] rows = null;
            int cmptId = 0;
            // Only links attached directly to obj count, and only those whose competence passes
            // the ООП filter. Codes are listed once each, in link order.
            foreach (System.Data.DataRow r in plds.ПланыКомпетенцииПрофСтандарты.Select(GetQueryCmpt(obj, false)))
            {
                cmptId = (int)Global.GetValueIsDBNull(r["КодКомпетенции"]);
                rows = plds.ПланыКомпетенции.Select("Код = " + cmptId.ToString() + " AND " + DefFilterOOPCode("КодООП", 0));
                if (rows.Length > 0 && !result.Contains(cmptId))
                    result.Add(cmptId);
            }
            return result;
        }

        public string GetCmptStringForDisc(object obj)
        {
            return "";
        }

        /// <summary>
        /// Список кодов компетенций для дисциплины
        /// </summary>
        /// <param name="obj">объект</param>
        /// <returns></returns>
        public System.Collections.Generic.List<int> GetCmptListForDisc(object obj)
        {
            System.Collections.Generic.List<int> result = new System.Collections.Generic.List<int>();
            if (PRow == null)
                return result;
            int cmptId = 0;
            // For a plan line, GetQueryCmpt adds the КодСтроки and КодПрофиля filter. Unlike the
            // profile-standard list, a competence only needs to exist by FindByКод, with no ООП
            // filter.
            foreach (System.Data.DataRow r in plds.ПланыКомпетенцииДисциплины.Select(GetQueryCmpt(obj, false)))
            {
                cmptId = (int)Global.GetValueIsDBNull(r["КодКомпетенции"]);
                if (plds.ПланыКомпетенции.FindByКод(cmptId) != null && !result.Contains(cmptId))
                    result.Add(cmptId);
            }
            return result;
        }

        /// <summary>
        /// Заполнение таблиц профстандартов плана из справочника
        /// </summary>
        /// <param name="psds">справочник профстандартов</param>
        /// <param name="bFillPS">обновить стандарты</param>
        public void FillPSDT(dsSOLBEFEN psds, bool bFillPS = false)
        {
            string filter = "";
            // Standards are refreshed only when the plan has none or bFillPS is set. With no plan
            // groups the filter stays empty and this step does nothing.
            if (plds.псСтандарты.Count == 0 || bFillPS)
            {
                foreach (dsSOLBEFEN.псГруппыRow r in plds.псГруппы)
                    filter += (filter != "" ? "," : "") + r.Код.ToString();
                if (filter != "")
                {
                    filter = "(КодГруппы IN (" + filter + "))";
                    // Imports the reference standards of the plan's groups that are missing by
                    // Код, then deletes plan standards belonging to any other group.
                    foreach (dsSOLBEFEN.псСтандартыRow r in psds.псСтандарты.Select(filter))
                        if (plds.псСтандарты.FindByКод(r.Код) == null)
                            plds.псСтандарты.ImportRow(r);
                    foreach (System.Data.DataRow r in plds.псСтандарты.Select("NOT " + filter))
                        r.Delete();
                }
            }
            // Each following level is filtered by the current rows of the level above, so the
            // order matters: псОбобщенныеФункции by КодСтандарта, псФункции by КодОбщФункции, and
            // псХарактеристикиФункций by КодФункции. If a level has no rows, its filter stays
            // empty and the level below is neither imported nor pruned.
            filter = "";
            foreach (dsSOLBEFEN.псСтандартыRow r in plds.псСтандарты)
                filter += (filter != "" ? "," : "") + r.Код.ToString();
            if (filter != "")
            {
                filter = "(КодСтандарта IN (" + filter + "))";
                foreach (dsSOLBEFEN.псОбобщенныеФункцииRow r in psds.псОбобщенныеФункции.Select(filter))
                    if (plds.псОбобщенныеФункции.FindByКод(r.Код) == null)
                        plds.псОбобщенныеФункции.ImportRow(r);
                foreach (System.Data.DataRow r in plds.псОбобщенныеФункции.Select("NOT " + filter))
                    r.Delete();
            }
            filter = "";
            foreach (dsSOLBEFEN.псОбобщенныеФункцииRow r in plds.псОбобщенныеФункции)
                filter += (filter != "" ? "," : "") + r.Код.ToString();
            if (filter != "")
            {
                filter = "(КодОбщФункции IN (" + filter + "))";
                foreach (dsSOLBEFEN.псФункцииRow r in psds.псФункции.Select(filter))
                    if (plds.псФункции.FindByКод(r.Код) == null)
                        plds.псФункции.ImportRow(r);
                foreach (System.Data.DataRow r in plds.псФункции.Select("NOT " + filter))
                    r.Delete();
            }
            // Every missing characteristic type is imported whatever the plan holds, and none are
            // pruned.
            foreach (dsSOLBEFEN.псТипыХарактеристикФункцииRow r in psds.псТипыХарактеристикФункции)
                if (plds.псТипыХарактеристикФункции.FindByКод(r.Код) == null)
                    plds.псТипыХарактеристикФункции.ImportRow(r);
            filter = "";
            foreach (dsSOLBEFEN.псФункцииRow r in plds.псФункции)
                filter += (filter != "" ? "," : "") + r.Код.ToString();
            if (filter != "")
            {
                filter = "(КодФункции IN (" + filter + "))";
                foreach (dsSOLBEFEN.псХарактеристикиФункцийRow r in psds.псХарактеристикиФункций.Select(filter))
                    if (plds.псХарактеристикиФункций.FindByКод(r.Код) == null)
                        plds.псХарактеристикиФункций.ImportRow(r);
                foreach (System.Data.DataRow r in plds.псХарактеристикиФункций.Select("NOT " + filter))
                    r.Delete();
            }
        }

        /// <summary>
        /// Признак отсутствия компетенций у объекта профстандарта
        /// </summary>
        /// <param name="psobj">объект профстандарта</param>
        /// <param name="with_child">с учетом подчиненных объектов</param>
        /// <returns></returns>
        public bool IsEmptyPSObject(object psobj, bool with_child = true)
        {
            // With no plan loaded, every object counts as empty.
            if (PRow == null)
                return true;
            // Returns false at the first link whose competence passes the ООП filter. By default
            // with_child is true, so links of descendants also count.
            foreach (dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow r in plds.ПланыКомпетенцииПрофСтандарты.Select(GetQueryCmpt(psobj, with_child)))
                if (plds.ПланыКомпетенции.Select("Код = " + r["КодКомпетенции"].ToString() + " AND " + DefFilterOOPCode("КодООП", 0)).Length > 0)
                    return false;
            return true;
        }

        /// <summary>
        /// Признак отсутствия компетенций у подчиненных объектов профстандарта
        /// </summary>
        /// <param name="psobj">объект профстандарта</param>
        /// <returns></returns>
        public bool IsEmptyChildPSObject(object psobj)
        {
            if (PRow == null)
                return true;
            string filter = "";
            // Unlike GetQueryCmpt, these filters require at least one lower-level key to be set,
            // so only links to descendants count. A псХарактеристикиФункцийRow has no lower level,
            // so its own links are checked. An unknown type gives an empty filter, so every link
            // is checked.
            if (psobj.GetType() == typeof(dsSOLBEFEN.псХарактеристикиФункцийRow))
                filter += "КодХФ = " + (psobj as dsSOLBEFEN.псХарактеристикиФункцийRow).Код.ToString();
            else if (psobj.GetType() == typeof(dsSOLBEFEN.псФункцииRow))
                filter += "КодТФ = " + (psobj as dsSOLBEFEN.псФункцииRow).Код.ToString() + " AND КодХФ is not null";
            else if (psobj.GetType() == typeof(dsSOLBEFEN.псОбобщенныеФункцииRow))
                filter += "КодОТФ = " + (psobj as dsSOLBEFEN.псОбобщенныеФункцииRow).Код.ToString() + " AND (КодХФ is not null OR КодТФ is not null)";
            else if (psobj.GetType() == typeof(dsSOLBEFEN.псСтандартыRow))
                filter += "КодПС = " + (psobj as dsSOLBEFEN.псСтандартыRow).Код.ToString() + " AND (КодХФ is not null OR КодТФ is not null OR КодОТФ is not null)";
            else if (psobj.GetType() == typeof(dsSOLBEFEN.псГруппыRow))
                filter += "КодГруппыПС = " + (psobj as dsSOLBEFEN.псГруппыRow).Код.ToString() + " AND (КодХФ is not null OR КодТФ is not null OR КодОТФ is not null OR КодПС is not null)";
            foreach (dsSOLBEFEN.ПланыКомпетенцииПрофСтандартыRow r in plds.ПланыКомпетенцииПрофСтандарты.Select(filter))
                if (plds.ПланыКомпетенции.Select("Код = " + r["КодКомпетенции"].ToString() + " AND " + DefFilterOOPCode("КодООП", 0)).Length > 0)
                    return false;
            return true;
        }

        /// <summary>
        /// Признак изменений на курсах с контингентом
        /// </summary>
        /// <returns></returns>
        public bool HasChangesOnCorsesWithContingent()
        {
            // With profiles present, the result is true if HasChangesOnCorsesWithContingentEx
            // reports changes for any non-deleted profile that has a КодООП. Profiles without that
            // code are skipped. With no profiles, the check runs once with 0.
            if (plds.ПланыПрофили.Count > 0)
            {
                foreach (dsSOLBEFEN.ПланыПрофилиRow r in plds.ПланыПрофили)
                    if ((r.RowState != System.Data.DataRowState.Deleted) && !r.IsКодООПNull() && HasChangesOnCorsesWithContingentEx(r.КодООП))
                        return true;
            }
            else if (HasChangesOnCorsesWithContingentEx(0))
                return true;
            return false;
        }
    }
}
