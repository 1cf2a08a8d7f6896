using System;
using System.Collections.Generic;
using System.Linq;

namespace SOLBEFEN
{
	public partial class clsWorkSpace : IDisposable
	{
        /// <summary>
        /// Функция подсчета студентов по разбиениям в графике. Т.е. если в графике есть 5 разбиений для кафедр
        /// и во всех разбиениях указаны числа контингента студентов, по кафедрам, то их сумму 
        /// нужно сравнить с контингентом из той части таблицы контингента, которая не
        /// относится к контингенту без кафедр. И если числа не совпадают, выдать сообщение и подсветить ошибку.
        /// </summary>
        /// <param name="IdNewHours">Код ссылки на строку нагрузки плана</param>
        /// <param name="IDProf">Код ООП для контингента</param>
        public void CalculateStudCount(
             int IdNewHours
            , int IDProf
           )
        {
            // When IDProf is 0, the plan's active program is used.
            if (IDProf == 0)
            {
                IDProf = (int)Global.GetValueIsDBNull(PRow["КодАктивногоООП"]);
            }
            dsSOLBEFEN.ПланыНовыеЧасыRow NhRow = plds.ПланыНовыеЧасы.FindByКод(IdNewHours);
            dsSOLBEFEN.ПланыСтрокиRow prw = plds.ПланыСтроки.FindByКод(NhRow.КодОбъекта);
            
            int StudByRas = (int)Global.GetValueIsDBNull(plds.ПланыРазбиения.Compute("Sum(КоличествоСтудентов)", "КодПланыНовыеЧасы=" + IdNewHours.ToString()));
            int StudInDistr = 0;

            // The plan's enrolment is filtered by program only when the row's program equals
            // IDProf and IDProf differs from the plan's own program. Otherwise the whole plan's
            // enrolment for the course is counted.
            bool NotwProfEqual = ((int)Global.GetValueIsDBNull(prw["КодООП"]) == IDProf && IDProf != (int)Global.GetValueIsDBNull(PRow["КодООП"]));
            foreach (dsSOLBEFEN.ПланыКонтингентRow Cntr in plds.ПланыКонтингент.Select(
                "КодПлана=" + PRow.Код.ToString() + (NotwProfEqual ? " and IsNull(КодООП,0)=" + IDProf.ToString() : "") + " and IsNull(Курс,0)=" + Global.GetValueIsDBNull(NhRow["Курс"])))
            {
                // Enrolment is the sum of four student categories, and any null category counts as
                // 0.
                StudInDistr += (int)Global.GetValueIsDBNull(Cntr["ЧислоОбучающихся"]) +
                                (int)Global.GetValueIsDBNull(Cntr["ЧислоПолучДопКвалификацию"]) +
                                (int)Global.GetValueIsDBNull(Cntr["ЧислоСдающихКандидатскиеЭкзамены"]) +
                                (int)Global.GetValueIsDBNull(Cntr["ЧислоСоискателей"]);
            }

            //Добавил дополнительное условие, что контингент выделенный должен совпадать с контингентом в целом для плана, в 
            //том числе если он и получается больше 
            if ((prw.ВидОбъекта == 2 || prw.ВидОбъекта == 3) && prw.ТипОбъекта == 4)
            {
                // For rows of kind 2 or 3 with object type 4, splits from sibling rows with the
                // same work kind, hours type and course are added into StudByRas. This way the
                // whole group is compared against the enrolment once.
                foreach (dsSOLBEFEN.ПланыСтрокиRow prw_c in plds.ПланыСтроки.Select("КодРодителя=" + Global.GetValueIsDBNull(prw["КодРодителя"]).ToString() + " and Код<>" + prw.Код.ToString()))
                {
                    foreach (System.Data.DataRow dr in plds.ПланыНовыеЧасы.Select(
                    "КодОбъекта=" + prw_c.Код.ToString()
                    + " and КодВидаРаботы=" + NhRow.КодВидаРаботы.ToString()
                    + " and КодТипаЧасов=" + NhRow.КодТипаЧасов.ToString()
                    + " and Курс=" + NhRow.Курс.ToString()))
                    {
                        StudByRas += (int)Global.GetValueIsDBNull(plds.ПланыРазбиения.Compute("Sum(КоличествоСтудентов)", "КодПланыНовыеЧасы=" + ((dsSOLBEFEN.ПланыНовыеЧасыRow)dr).Код.ToString()));
                    }
                }
            }

            // StudByRas must be fully accumulated, including siblings, before any messages are
            // written, so these loops have to follow the summing loop.
            foreach (dsSOLBEFEN.ПланыРазбиенияRow DrN in NhRow.GetПланыРазбиенияRows())
            {
                // Only splits that carry a department get the mismatch text. Every other split is
                // cleared to an empty name, which also clears a message left by an earlier
                // mismatch.
                if (!DrN.IsКодКафедрыNull() && StudByRas != StudInDistr)
                {
                    DrN.Наименование = "Контингент обучающихся, указанный в графике, не совпадает с контингентом, распределенным по кафедрам (" + StudInDistr.ToString() + " <> " + StudByRas.ToString() + ")";
                }
                else
                {
                    DrN.Наименование = "";
                }
            }

            //Добавил дополнительное условие, что контингент выделенный должен совпадать с контингентом в целом для плана, в 
            //том числе если он и получается больше 
            if ((prw.ВидОбъекта == 2 || prw.ВидОбъекта == 3) && prw.ТипОбъекта == 4)
            {
                // The same sibling selection is repeated so that sibling splits get the same
                // message or are cleared, keeping the whole group consistent.
                foreach (dsSOLBEFEN.ПланыСтрокиRow prw_c in plds.ПланыСтроки.Select("КодРодителя=" + Global.GetValueIsDBNull(prw["КодРодителя"]).ToString() + " and Код<>" + prw.Код.ToString()))
                {
                    foreach (System.Data.DataRow dr in plds.ПланыНовыеЧасы.Select(
                    "КодОбъекта=" + prw_c.Код.ToString()
                    + " and КодВидаРаботы=" + NhRow.КодВидаРаботы.ToString()
                    + " and КодТипаЧасов=" + NhRow.КодТипаЧасов.ToString()
                    + " and Курс=" + NhRow.Курс.ToString()))
                    {
                        foreach (dsSOLBEFEN.ПланыРазбиенияRow DrN in ((dsSOLBEFEN.ПланыНовыеЧасыRow)dr).GetПланыРазбиенияRows())
                        {
                            if (!DrN.IsКодКафедрыNull() && StudByRas != StudInDistr)
                            {
                                DrN.Наименование = "Контингент обучающихся, указанный в графике, не совпадает с контингентом, распределенным по кафедрам " + StudInDistr.ToString() + " <> " + StudByRas.ToString();
                            }
                            else
                            {
                                DrN.Наименование = "";
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Перерасчет недель для каждой из ветвей лимита в случае, если они идут отдельно в часах практики
        /// </summary>
        public void CalculateWDforDiffPr()
        {
            // w and d are overwritten for every hours row before ChangeWeekDays is called, so no
            // value carries over between rows.
            int w = 0;
            int d = 0;
            ///Перерасчет недель для фактик
            foreach (dsSOLBEFEN.ПланыСтрокиRow prw in plds.ПланыСтроки.Select("ТипОбъекта=" + 3.ToString() + " and РассредПрактика=true"))
            {
                // Only rows with a positive amount, course and semester are taken, and never
                // re-attested ones. The work kind depends on the same no-credit-unit flag that
                // picks the divisor below.
                foreach (dsSOLBEFEN.ПланыНовыеЧасыRow NhRow in plds.ПланыНовыеЧасы.Select(
                    "КодТипаЧасов = 1 AND КодОбъекта=" + prw.Код.ToString()
                    + " and КодВидаРаботы="
                    + ((PParamRow != null && PParamRow.IsIsWithoutZENull() == false && PParamRow.IsWithoutZE) ? (int)EduFormat.ПрактикаБезЗЕ : (int)EduFormat.Практика).ToString() + " and IsNull(Количество,0)>0"
                    + " and IsNull(Курс,0)>0 and IsNull(Семестр,0)>0 and Переаттестовано=false"))
                {
                    // Without the no-credit-unit flag, one week is taken as 1.5 units of
                    // Количество. With the flag, the divisor is 36 when EduForm is 4 or 6 and 54
                    // otherwise.
                    decimal Nedel = 1.5m;
                    if (PParamRow != null && PParamRow.IsIsWithoutZENull() == false && PParamRow.IsWithoutZE)
                    {
                        Nedel = (decimal)((EduForm == 4 || EduForm == 6) ? 36 : 54); //если есть признак распределения практики без зачетных единиц, то считать количество недель в зачетной единице равной 54 или 36
                    }
                    // Whole weeks are truncated, not rounded. With the default divisor of 1.5, an
                    // amount of 3.2 gives w = 2.
                    w = (int)((decimal)NhRow.Количество / Nedel);
                    // The fraction of a week left after whole weeks is scaled to a six-day week.
                    // Example: Количество 4, Nedel 1.5 gives w = 2, remainder 1, d = (int)(1 * 6 /
                    // 1.5) = 4.
                    d = (int)(((decimal)NhRow.Количество - (decimal)w * Nedel) * 6 / Nedel);
                    ChangeWeekDays(prw, NhRow.Курс, NhRow.Семестр, w, d);
                }
            }
        }

        public void ChangeWeekDays(
             dsSOLBEFEN.ПланыСтрокиRow pr
            , int c
            , int i
            , int w
            , int d
            , bool ChangeDistr = true
            ) 
        {
            // A null row ends the method. This also stops the sibling recursion if a null row is
            // passed in.
            if (pr == null)
                return;

            System.Data.DataRow[] Rs = null;
            System.Data.DataRow rw = null;

            bool inmultiselect = false;
            bool changed = false;

            Rs = plds.ПланыНовыеЧасы.Select(
                "КодОбъекта=" + pr.Код.ToString()
                + " and КодВидаРаботы=" + ((int)EduFormat.ПрактикаВНедели).ToString()
                + " and КодТипаЧасов=" + ((int)StudyTypeHoursIds.Аудиторные).ToString()
                + " and Курс=" + c.ToString() + " and Семестр=" + i.ToString());
            if (Rs.Length == 0)
            {
                // A zero weeks and zero days value never creates a new row, but an existing row
                // can be reset to zero in the branch below.
                if (w != 0 || d != 0)
                {
                    dsSOLBEFEN.ПланыНовыеЧасыRow NhRow = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                    NhRow.КодОбъекта = pr.Код;
                    NhRow.КодВидаРаботы = ((int)EduFormat.ПрактикаВНедели);
                    NhRow.КодТипаЧасов = ((int)StudyTypeHoursIds.Аудиторные);
                    NhRow.Курс = (short)c;
                    NhRow.Семестр = (byte)i;
                    NhRow.SetСессияNull();
                    NhRow.Недель = w;
                    NhRow.Дней = d;
                    NhRow.Переаттестовано = false;
                    plds.ПланыНовыеЧасы.Rows.Add(NhRow);
                    changed = true;
                    // Non-mixed rows get only the hours row. The return also skips the sibling
                    // propagation at the end of the method.
                    if (pr.ТипОбъекта != 3) //смешанный
                        return;
                    if (ChangeDistr == true)
                    {
                        // A mixed row gets a split for its own department. A second split with
                        // department 0 is added when the row has a department or when ChangeDistr
                        // is false.
                        AddDistr(NhRow.Код, (int)Global.GetValueIsDBNull(pr["КодКафедры"]), 0, 0, 0, 0, 0, w, d, pr.IsКодКафедрыNull()==false);
                    }
                    if (pr.IsКодКафедрыNull() == false || ChangeDistr == false)
                        AddDistr(NhRow.Код, 0, 0, 0, 0, 0, 0, w, d, true);
                }
            }
            else
                if (Rs.Length > 0)
                {
                    // Only the first matching row is updated. The split rows are touched only when
                    // the stored weeks or days actually differ from the new values.
                    if (Global.GetValueIsDBNull(Rs[0]["Недель"]) != w || Global.GetValueIsDBNull(Rs[0]["Дней"]) != d)
                    {
                        Rs[0]["Недель"] = w;
                        Rs[0]["Дней"] = d;
                        changed = true;
                        // For non-mixed rows the split rows are not touched and the sibling
                        // propagation below is skipped.
                        if (pr.ТипОбъекта != 3) //смешанный
                            return;
                        System.Data.DataRow[] RSr = plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + Rs[0]["Код"].ToString());
                        if (RSr.Length == 0)
                        {
                            if (ChangeDistr == true)
                                AddDistr((int)Rs[0]["Код"], (int)Global.GetValueIsDBNull(pr["КодКафедры"]),
                                            0, 0, 0, 0, 0, w, d, pr.IsКодКафедрыNull() == false);
                            if (pr.IsКодКафедрыNull() == false || ChangeDistr == false)
                                AddDistr((int)Rs[0]["Код"], 0, 0, 0, 0, 0, 0, w, d, false);
                        }
                        else
                        {
                            // When ChangeDistr is false, existing splits keep their old weeks and
                            // days and only the hours row changes.
                            if (ChangeDistr == true)
                                foreach (System.Data.DataRow RW in RSr)
                                {
                                    dsSOLBEFEN.ПланыРазбиенияRow RWr = (dsSOLBEFEN.ПланыРазбиенияRow)RW;
                                    RWr.Недель = w;
                                    RWr.Дней = d;
                                }
                        }
                    }
                }
            // Only nested rows below level 1 with a parent are checked for the parent's
            // Multiselect flag. Otherwise inmultiselect stays false.
            if (pr.IsУровеньВложенияNull()==false && pr.УровеньВложения > 1 && pr.IsКодРодителяNull()==false)
            {
                rw = plds.ПланыСтроки.FindByКод(pr.КодРодителя);
                if (rw != null)
                    inmultiselect = (int)Global.GetValueIsDBNull(rw["Multiselect"]) > 0;
            }
            // For a row of kind 2 whose weeks or days changed, they are pushed to every sibling under
            // the same parent, except level-view rows. This does not happen when the plan allows
            // siblings to differ, when the parent is a multiselect, or when the row has a
            // re-credit type. Each sibling is itself of kind 2 only if its own data says so, and
            // only then does the recursion continue from it.
            if (pr.ВидОбъекта == 2 && changed)
                if (
                  (PParamRow.IsIsNotEqualsOtherNull() || PParamRow.IsNotEqualsOther == false)
                  && !inmultiselect
                   && (pr.IsТипПерезачетаNull() || pr.ТипПерезачета == 0)
                   )
                    foreach (dsSOLBEFEN.ПланыСтрокиRow prw in plds.ПланыСтроки.Select("Код <> " + pr.Код.ToString()
                        + " AND КодРодителя = " + pr.КодРодителя.ToString()
                        + " AND ТипОбъекта <> " + (int)PrefixTypes.LevelView))
                        ChangeWeekDays(prw, c, i, w, d);
        }
        //2002-06-09 Получение контингента в разрезе курсов из деканата
        /// <summary>
        /// Возвращает таблицу с контингентом из деканата для заданного плана в разрезе групп и курсов
        /// </summary>
        /// <param name="prof">Код профиля</param>
        /// <returns>Таблица с контингентом</returns>
        public System.Data.DataTable GetContingentDekanat(int prof = 0)
        {
            // When prof is 0, the plan's active program is used as the filter.
            if (prof == 0)
            {
                prof = (int)Global.GetValueIsDBNull(PRow["КодАктивногоООП"]);
            }

            // The year and file name are put into the SQL with single quotes doubled so that a
            // quote in either value does not end the string literal. The four Факт columns count
            // active students by the foreign-student flag and by study condition, where 1, 2 and 5
            // are grouped against 3.
            return Global.FillDT("" +
              "Select Код, Название, Учебный_План, УчебныйГод, Курс, КодООП, ПланНабора, ПланНабораБ, ПланНабораКом, ПланНабораИностранцы, ПланНабораИнДог" +
              ", (Select Count(Код) From Все_Студенты Where Код_Группы = Все_Группы.Код AND Статус = 1) As Учащихся" +
              ", (Select Count(Код) From Все_Студенты Where Код_Группы = Все_Группы.Код AND Статус = 1 AND ISNULL(Иностранец, 0) = 0 AND УслОбучения IN (1, 2, 5)) As ПланНабораБФакт " +
              ", (Select Count(Код) From Все_Студенты Where Код_Группы = Все_Группы.Код AND Статус = 1 AND ISNULL(Иностранец, 0) = 0 AND УслОбучения = 3) As ПланНабораКомФакт " +
              ", (Select Count(Код) From Все_Студенты Where Код_Группы = Все_Группы.Код AND Статус = 1 AND ISNULL(Иностранец, 0) = 1 AND УслОбучения IN (1, 2, 5)) As ПланНабораИностранцыФакт " +
              ", (Select Count(Код) From Все_Студенты Where Код_Группы = Все_Группы.Код AND Статус = 1 AND ISNULL(Иностранец, 0) = 1 AND УслОбучения = 3) As ПланНабораИнДогФакт " +
              "  From Все_Группы Where Курс > 0 AND УчебныйГод = '" + PRow["УчебныйГод"].ToString().Replace("'", "''") + "' AND Учебный_План = '" + (PRow.IsИмяФайлаNull() ? "" : PRow.ИмяФайла).Replace("'", "''") + "' " +
              "AND IsNull(КодООП, 0) = " + prof.ToString(), null);
        }

        /// <summary>
        /// Возвращает объект словаря с контингентом из деканата по курсам
        /// </summary>
        /// <param name="prof">Выбранная ООП</param>
        /// <returns>Словарь из контингента по курсам</returns>
        public Dictionary<int, object[]> GetContingentDekanatDict(int prof = 0)
        {
            //2020-10-25 выделил для того чтобы можно было передавать на вход внешнего вызова таблицу контингента уже полученную, чтобы не тратить время
            return GetContingentDekanatDict(GetContingentDekanat(prof));
        }

        public Dictionary<int, object[]> GetContingentDekanatDict(System.Data.DataTable ContDek)
        {
            Dictionary<int, object[]> Dict_Cont = new Dictionary<int, object[]>();

            // A null table gives an empty dictionary instead of an exception.
            if (ContDek == null) return Dict_Cont;

            // Groups with no active students and no planned intake are skipped entirely.
            foreach (System.Data.DataRow RwC in ContDek.Select("Учащихся > 0 OR ПланНабора > 0"))
            {
                if (Dict_Cont.ContainsKey((int)RwC["Курс"]))
                {
                    // The array holds boxed ints, so each value is unboxed, summed and boxed
                    // again. A null Учащихся would fail the cast, while a null ПланНабора counts
                    // as 0.
                    Dict_Cont[(int)RwC["Курс"]][0] = (int)Dict_Cont[(int)RwC["Курс"]][0] + (int)RwC["Учащихся"];
                    Dict_Cont[(int)RwC["Курс"]][1] = (int)Dict_Cont[(int)RwC["Курс"]][1] + 1;
                    Dict_Cont[(int)RwC["Курс"]][2] = (int)Dict_Cont[(int)RwC["Курс"]][2] + (int)Global.GetValueIsDBNull(RwC["ПланНабора"]);
                    (Dict_Cont[(int)RwC["Курс"]][3] as List<System.Data.DataRow>)?.Add(RwC);
                }
                else
                {
                    // Each course entry is an object array of the form [students, group count,
                    // planned intake, list of rows]. Code that reads or adds to an entry must keep
                    // these positions.
                    Dict_Cont.Add((int)RwC["Курс"], new object[] { (int)RwC["Учащихся"], 1, (int)Global.GetValueIsDBNull(RwC["ПланНабора"]), new List<System.Data.DataRow>() { RwC } });
                }
            }
            return Dict_Cont;
        }

        /// <summary>
        /// Проверить соотношение контингента из деканата и лимита плана
        /// </summary>
        /// <param name="prof">ООП</param>
        /// <returns>ТРУ/ЛОЖЬ</returns>
        public bool IsContEquals(Dictionary<int, object[]> cnt_dek, int prof)
        {
            System.Data.DataTable res = null;
            // The check runs with the comparison flag set to true. MakeContEquals calls the same
            // routine with false to make the values equal.
            return ContEquals(cnt_dek, prof, true, ref res);
        }

        /// <summary>
        /// Проверить соотношение контингента из деканата и лимита плана
        /// </summary>
        /// <param name="prof">ООП</param>
        /// <returns>ТРУ/ЛОЖЬ</returns>
        public bool IsContEquals(int prof)
        {
            System.Data.DataTable res = null;
            return ContEquals(GetContingentDekanatDict(prof), prof, true, ref res);
        }

        /// <summary>
        /// Проверить соотношение контингента из деканата и лимита плана
        /// </summary>
        /// <param name="prof">ООП</param>
        /// <param name="res">Библиотека, создаваемая для сегмента анализа</param>
        /// <param name="plan_name">УП</param>
        /// <param name="tab_name">Имя таблицы для создания во временных таблицах Mramor_Diag</param>
        /// <param name="err_name">Признак сегмента</param>
        /// <returns>ТРУ/ЛОЖЬ</returns>
        public bool IsContEquals(int prof, ref System.Data.DataTable res, string plan_name = "", string tab_name = "", string err_name = "")
        {
            return ContEquals(GetContingentDekanatDict(prof), prof, true, ref res, plan_name, tab_name, err_name);
        }

        /// <summary>
        /// Проверить соотношение контингента из деканата и лимита плана
        /// </summary>
        /// <param name="prof">ООП</param>
        /// <param name="res">Библиотека, создаваемая для сегмента анализа</param>
        /// <param name="tbl_with_data">Создавать ли таблицу с данными о контингенте</param>
        /// <returns>ТРУ/ЛОЖЬ</returns>
        public bool IsContEquals(Dictionary<int, object[]> cnt_dek, int prof, ref System.Data.DataTable res, bool tbl_with_data)
        {
            return ContEquals(cnt_dek, prof, true, ref res, "", "", "", true, tbl_with_data);
        }

        /// <summary>
        /// Проверить соотношение контингента из деканата и лимита плана
        /// </summary>
        /// <param name="prof">ООП</param>
        /// <param name="res">Библиотека, создаваемая для сегмента анализа</param>
        /// <param name="plan_name">УП</param>
        /// <param name="tab_name">Имя таблицы для создания во временных таблицах Mramor_Diag</param>
        /// <param name="err_name">Признак сегмента</param>
        /// <returns>ТРУ/ЛОЖЬ</returns>
        public bool IsContEquals(Dictionary<int, object[]> cnt_dek, int prof, ref System.Data.DataTable res, string plan_name = "", string tab_name = "", string err_name = "")
        {
            return ContEquals(cnt_dek, prof, true, ref res, plan_name, tab_name, err_name);
        }

        /// <summary>
        /// Сделать равным контингент из деканата и лимита плана
        /// </summary>
        /// <param name="prof">ООП</param>
        /// <param name="from_real_stud">Брать контингент по демст</param>
        public void MakeContEquals(Dictionary<int, object[]> cnt_dek, int prof, bool from_real_stud)
        {
            System.Data.DataTable res = null;
            ContEquals(cnt_dek, prof, false, ref res, "", "", "", from_real_stud);
        }
    }
}
