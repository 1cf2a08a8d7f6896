using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Xml;
using FastReport;
using SOLBEFEN.Plan;

namespace SOLBEFEN
{
    /// <summary>Версии приложения (НомерВерсииПриложения), с которых меняется чтение XML плана.</summary>
    public enum LastChangeStdVersionForImportRUP { Ver3_1_5 = 30105 }

    namespace Plan
    {
        /// <summary>Тип объекта строки плана (ТипОбъекта).</summary>
        public enum clsPlRowsTypeObject { dtModule = 1, dtDiscipline = 2, dtPractice = 3, dtResearch = 4, dtModuleDV = 5, dtGIA = 6 }
    }

    public partial class clsWorkSpace
    {
        /// <summary>Рабочая область для чтения и записи файлов плана (справочники по умолчанию).</summary>
        public clsWorkSpace(bool isWriteToPlx) : this(isWriteToPlx, 0)
        {
        }

        /// <summary>Открывает файл плана со справочниками.</summary>
        public clsWorkSpace(string file) : this(file, true)
        {
        }

        /// <summary>AddNewBlock с именованными параметрами: часть, номер, индекс, наименование, старый код.</summary>
        public dsSOLBEFEN.ПланыЦиклыRow AddNewBlock(int vIDParent, int vIDPlan, int vIDoop, int vTypeBlock, int vTypeObject,
            bool on_base_part, int restore_number, string pindex, string pname, long type_b)
        {
            return AddNewBlock(vIDParent, vIDPlan, vIDoop, vTypeBlock, vTypeObject, on_base_part, restore_number, pindex, pname, (int)type_b);
        }

        #region Часы, контроль, распределение

        /// <summary>
        /// Запись часов строки плана (ПланыНовыеЧасы) за курс, семестр и сессию; такая запись уже
        /// есть - количество прибавляется.
        /// </summary>
        private dsSOLBEFEN.ПланыНовыеЧасыRow AddHoursRow(int obj, int course, int sem, int session, int work, int hourType, float value, bool reatt)
        {
            string filter = "КодОбъекта=" + obj + " AND КодВидаРаботы=" + work + " AND КодТипаЧасов=" + hourType
                + " AND IsNull(Курс,0)=" + course + " AND IsNull(Семестр,0)=" + sem + " AND IsNull(Сессия,0)=" + session
                + " AND IsNull(Переаттестовано,false)=" + reatt;
            var row = plds.ПланыНовыеЧасы.Select(filter).FirstOrDefault() as dsSOLBEFEN.ПланыНовыеЧасыRow;
            if (row != null)
            {
                row.Количество = (row.IsКоличествоNull() ? 0 : row.Количество) + value;
                return row;
            }
            row = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
            row.КодОбъекта = obj;
            row.Курс = (short)course;
            row.Семестр = (byte)sem;
            row.Сессия = (byte)session;
            row.КодВидаРаботы = work;
            row.КодТипаЧасов = hourType;
            row.Количество = value;
            row.Переаттестовано = reatt;
            plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(row);
            return row;
        }

        /// <summary>
        /// Часы вида работ work строки obj; type_comis - вид комиссии ГИА: запись запоминается в
        /// плане как ее компонент (GetIDComponent).
        /// </summary>
        private dsSOLBEFEN.ПланыНовыеЧасыRow AddHours(clsPlans plan, int obj, int course, int sem, int session, int work, int hourType, float value, bool reatt = false, int type_comis = 0)
        {
            var row = AddHoursRow(obj, course, sem, session, work, hourType, value, reatt);
            if (type_comis != 0)
            {
                row["ТипКомиссии"] = type_comis;
                plan.SetIDComponent(work, type_comis, row.Код);
            }
            return row;
        }

        /// <summary>Как AddHours, но только ненулевые часы и с добавлением вида работ в план.</summary>
        private void AddHoursWithCheck(clsPlans plan, int obj, int course, int sem, int session, int work, int hourType, float value, bool reatt = false)
        {
            if (value == 0)
                return;
            CheckContainVZ(plan.ID, work);
            AddHours(plan, obj, course, sem, session, work, hourType, value, reatt);
        }

        /// <summary>Зачетные единицы (или иные единицы вида work) строки obj.</summary>
        private void AddZET(int obj, int course, int sem, int work, int hourType, float value)
        {
            AddHoursRow(obj, course, sem, 0, work, hourType, value, false);
        }

        /// <summary>Недели и дни вида работ (практики) строки obj.</summary>
        private void AddWeekDays(int obj, int course, int sem, int work, int hourType, int weeks, int days, bool reatt)
        {
            var row = AddHoursRow(obj, course, sem, 0, work, hourType, 0, reatt);
            row.Недель = weeks;
            row.Дней = days;
        }

        /// <summary>Форма контроля kind (count раз) строки obj; check - с добавлением вида работ в план.</summary>
        private void AddContrl(int obj, int course, int sem, int session = 0, int kind = (int)Global.Контроль.Экзамен, int count = 1, bool check = false)
        {
            if (count <= 0)
                return;
            var srow = plds.ПланыСтроки.FindByКод(obj);
            if (check && srow != null && !srow.IsКодПланаNull())
                CheckContainVZ(srow.КодПлана, kind);
            AddHoursRow(obj, course, sem, session, kind, 1, count, false);
        }

        /// <summary>
        /// Формы контроля из строки семестров ("13" - в 1 и 3 семестрах, семестры после 9-го -
        /// буквами A, B...).
        /// </summary>
        private void GetControlsFact_FromString(clsPlans plan, int obj, int kind, string value)
        {
            int perCourse = plan.dataR.IsСеместровНаКурсеNull() || plan.dataR.СеместровНаКурсе == 0 ? 2 : plan.dataR.СеместровНаКурсе;
            foreach (char c in value ?? "")
            {
                int s = Global.GetNumImestrStr(c.ToString());
                if (s > 0)
                    AddContrl(obj, (s - 1) / perCourse + 1, (s - 1) % perCourse + 1, 0, kind, 1, true);
            }
        }

        /// <summary>Перезачет: тип перезачета строки и перезачтенные часы вида work.</summary>
        private void AddReduce(int obj, int work, float total, float studied, int course, int sem, int session, int type)
        {
            var srow = plds.ПланыСтроки.FindByКод(obj);
            if (srow != null)
                srow.ТипПерезачета = type;
            float value = total > 0 ? Math.Min(total, studied) : studied;
            if (value > 0)
                AddHoursRow(obj, course, sem, session, work, 1, value, true);
        }

        /// <summary>Распределение часов (ПланыРазбиения) записи часов idHours по кафедре и комиссии.</summary>
        public void AddDistr(int idHours, int kaf = 0, int stud = 0, float normStud = 0, float normStudWeek = 0, float normGr = 0, float normGrWeek = 0,
            int weeks = 0, int days = 0, bool sum = false, int commission = 0, string name = "")
        {
            if (idHours == 0)
                return;
            var r = plds.ПланыРазбиения.NewПланыРазбиенияRow();
            r.КодПланыНовыеЧасы = idHours;
            if (kaf != 0 && plds.Кафедры.FindByКод(kaf) != null)
                r.КодКафедры = kaf;
            r.КоличествоСтудентов = stud;
            r.НормативНаСтуд = normStud;
            r.НормативНаСтудВНед = normStudWeek;
            r.НормативНаПодгр = normGr;
            r.НормативНаПодгрВНед = normGrWeek;
            r.Недель = weeks;
            r.Дней = days;
            r.Суммировать = sum;
            r.НомерКомиссии = commission;
            r.Наименование = name ?? "";
            plds.ПланыРазбиения.AddПланыРазбиенияRow(r);
        }

        /// <summary>Добавляет вид работ в выбранные виды работ плана, если его там нет.</summary>
        private void CheckContainVZ(int planId, int work)
        {
            if (plds.ВыбранныеВидыРабот.Select("КодПлана=" + planId + " AND КодВидаРабот=" + work).Length != 0)
                return;
            var r = plds.ВыбранныеВидыРабот.NewВыбранныеВидыРаботRow();
            r.КодПлана = planId;
            r.КодВидаРабот = work;
            plds.ВыбранныеВидыРабот.AddВыбранныеВидыРаботRow(r);
        }

        /// <summary>Итоги строки: часы по плану (занятия 101-999) и зачетные единицы (вид 50).</summary>
        private void calcItog(dsSOLBEFEN.ПланыСтрокиRow row)
        {
            object h = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" + row.Код
                + " AND КодВидаРаботы>100 AND КодВидаРаботы<1000 AND КодТипаЧасов=1 AND IsNull(Переаттестовано,false)=false");
            object z = plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" + row.Код
                + " AND КодВидаРаботы=50 AND КодТипаЧасов=1 AND IsNull(Переаттестовано,false)=false");
            row.ЧасовПоПлану = h == DBNull.Value ? 0 : Convert.ToSingle(h);
            if (z != DBNull.Value)
                row.ЗЕТфакт = Convert.ToSingle(z);
        }

        /// <summary>Номер новой строки - следующий за последним среди строк того же родителя и блока.</summary>
        private void SetNumberObject(dsSOLBEFEN.ПланыСтрокиRow row)
        {
            string filter = "IsNull(КодПлана,0)=" + (row.IsКодПланаNull() ? 0 : row.КодПлана)
                + " AND IsNull(КодРодителя,0)=" + (row.IsКодРодителяNull() ? 0 : row.КодРодителя)
                + " AND IsNull(КодБлока,0)=" + (row.IsКодБлокаNull() ? 0 : row.КодБлока);
            object max = plds.ПланыСтроки.Compute("Max(Номер)", filter);
            row.Номер = (max == DBNull.Value ? 0 : Convert.ToInt32(max)) + 1;
        }

        #endregion

        /// <summary>Планы по условию отбора (без подчиненных таблиц).</summary>
        public List<clsPlans> loadAllPlans(string query = "")
        {
            return loadAllPlans(query, false);
        }

        /// <summary>Строка ГИА плана для профиля (0 - активного); exceptID - кроме этой строки.</summary>
        private dsSOLBEFEN.ПланыСтрокиRow GetGIAUnit(int profile, int exceptID)
        {
            string prof = profile != 0 ? "КодООП = " + profile
                : "(КодООП is null or КодООП = " + Global.GetValueIsDBNull(PRow?["КодООП"]) + ")";
            var sel = plds.ПланыСтроки.Select((exceptID != 0 ? "Код <> " + exceptID + " AND " : "")
                + "ТипОбъекта = " + (int)Global.Граф.ИтоговаяГосА + " AND Дисциплина <> '' AND " + prof);
            return sel.FirstOrDefault() as dsSOLBEFEN.ПланыСтрокиRow;
        }

        /// <summary>Первая запись распределения часов ГИА плана для профиля; нет - null.</summary>
        public dsSOLBEFEN.ПланыРазбиенияRow GetGIARow(int profile, int exceptID)
        {
            var unit = GetGIAUnit(profile, exceptID);
            if (unit == null)
                return null;
            return unit.GetПланыНовыеЧасыRows().Where(h => h.RowState != DataRowState.Deleted)
                .SelectMany(h => h.GetПланыРазбиенияRows()).FirstOrDefault(r => r.RowState != DataRowState.Deleted);
        }

        /// <summary>
        /// Член комиссии ГИА: распределение часов вида работ work (0 - член комиссии) комиссии типа
        /// tcomis с номером ncomis; dh - запись распределения плана, вид которой меняется (иначе
        /// добавляется новая); kaf - кафедра. Ошибка - текстом.
        /// </summary>
        public string AddMemberGIA(int tcomis, int ncomis, int work, int profile, dsSOLBEFEN.ПланыРазбиенияRow dh, int kaf = 0)
        {
            var unit = GetGIAUnit(profile, 0);
            if (unit == null)
                return "В плане нет государственной итоговой аттестации";
            if (work == 0)
                work = (int)TypesWorksPlan.ЭкзаменVCyda;
            var h = plds.ПланыНовыеЧасы.Select("КодОбъекта = " + unit.Код + " AND КодВидаРаботы = " + work + " AND ТипКомиссии = '" + tcomis + "'")
                .FirstOrDefault() as dsSOLBEFEN.ПланыНовыеЧасыRow;
            if (h == null)
            {
                h = plds.ПланыНовыеЧасы.NewПланыНовыеЧасыRow();
                h.КодОбъекта = unit.Код;
                h.КодВидаРаботы = work;
                h.КодТипаЧасов = 1;
                h.ТипКомиссии = tcomis;
                h.Количество = 1;
                h.Курс = (short)LastCourseGIA();
                h.Семестр = (byte)LastSemGIA(true);
                plds.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(h);
            }
            var r = dh != null && dh.Table == plds.ПланыРазбиения ? dh : plds.ПланыРазбиения.NewПланыРазбиенияRow();
            r.КодПланыНовыеЧасы = h.Код;
            r.НомерКомиссии = ncomis;
            if (kaf != 0 && plds.Кафедры.FindByКод(kaf) != null)
                r.КодКафедры = kaf;
            if (r.RowState == DataRowState.Detached)
                plds.ПланыРазбиения.AddПланыРазбиенияRow(r);
            return "";
        }

        #region Компетенции

        /// <summary>Связь строки плана с компетенцией (ПланыКомпетенцииДисциплины), если ее нет.</summary>
        private void UpdateInfoCmpt(int rowId, int cmptId)
        {
            if (plds.ПланыКомпетенцииДисциплины.Select("КодСтроки=" + rowId + " AND КодКомпетенции=" + cmptId).Length != 0)
                return;
            var r = plds.ПланыКомпетенцииДисциплины.NewПланыКомпетенцииДисциплиныRow();
            r.КодСтроки = rowId;
            r.КодКомпетенции = cmptId;
            plds.ПланыКомпетенцииДисциплины.AddПланыКомпетенцииДисциплиныRow(r);
        }

        /// <summary>Новая компетенция плана с шифром и наименованием; номер - следующий.</summary>
        private dsSOLBEFEN.ПланыКомпетенцииRow AddNewCmpt(int planId, int oopId, int parentId, string shifr, string name)
        {
            var r = plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
            r.КодПлана = planId;
            if (oopId != 0)
                r.КодООП = oopId;
            if (parentId != 0)
                r.КодРодителя = parentId;
            r.ШифрКомпетенции = shifr;
            r.Наименование = name;
            object max = plds.ПланыКомпетенции.Compute("Max(Номер)", "КодПлана=" + planId);
            r.Номер = (max == DBNull.Value ? 0 : Convert.ToInt32(max)) + 1;
            plds.ПланыКомпетенции.AddПланыКомпетенцииRow(r);
            return r;
        }

        #endregion

        #region Импорт

        /// <summary>
        /// Строка физкультуры старого формата XML: наименование из атрибута "Дис", строка
        /// добавляется в план.
        /// </summary>
        private void ReadXMLDifFromOldRUP(clsPlans plan, dsSOLBEFEN.ПланыСтрокиRow row, XmlNode node)
        {
            row.Дисциплина = Global.GetStrAttrib(node, "Дис");
            row.КодПлана = plan.ID;
            row.ТипОбъекта = (int)Global.Граф.Дисциплина;
            row.СчитатьВПлане = true;
            SetNumberObject(row);
            plds.ПланыСтроки.AddПланыСтрокиRow(row);
        }

        /// <summary>
        /// Практики из плана sws: у найденных в текущем плане практик (FindDisc) заменяются поля
        /// и часы.
        /// </summary>
        private void ImportSeePlanPr(clsWorkSpace sws)
        {
            string[] skip = { "Код", "КодПлана", "КодРодителя", "КодБлока", "КодООП", "КодКафедры", "Номер" };
            foreach (dsSOLBEFEN.ПланыСтрокиRow su in sws.plds.ПланыСтроки.Select("ТипОбъекта=" + (int)Global.Граф.Практика))
            {
                dsSOLBEFEN.ПланыСтрокиRow dr = FindDisc(su, sws.plds);
                if (dr == null)
                    continue;
                Global.ImportDataRow(su, dr, skip, false);
                foreach (DataRow h in plds.ПланыНовыеЧасы.Select("КодОбъекта=" + dr.Код))
                    h.Delete();
                foreach (DataRow h in sws.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + su.Код))
                {
                    var nh = Global.ImportRow(h, plds.ПланыНовыеЧасы, new[] { "КодОбъекта" }, false) as dsSOLBEFEN.ПланыНовыеЧасыRow;
                    nh.КодОбъекта = dr.Код;
                }
            }
        }

        #endregion

        #region Отчеты

        /// <summary>Показывает или скрывает строку таблицы отчета; скрытая строка получает нулевую высоту.</summary>
        private void RowVisibility(Report rep, string name_row, bool visibility)
        {
            FastReport.Table.TableRow rw = rep.FindObject(name_row) as FastReport.Table.TableRow;
            if (rw != null)
            {
                if (!visibility) rw.Height = 0;
                rw.Visible = visibility;
            }
        }

        /// <summary>Скрывает названные полосы отчета, остальные не меняются.</summary>
        private void SetVisibilityBands(Report rep, string[] band_names)
        {
            SetVisibilityBands(rep, band_names, false, false);
        }

        /// <summary>Названным полосам - vis, всем остальным - обратное.</summary>
        private void SetVisibilityBands(Report rep, string[] band_names, bool vis)
        {
            SetVisibilityBands(rep, band_names, vis, true);
        }

        /// <summary>Строка кадрового обеспечения отчета 2024 года по преподавателю и должности.</summary>
        private FastReport.Table.TableRow AddKadrRow(FastReport.Table.TableObject tbl, int nrow, string disc, int idprep, int iddolgprep,
            float hours, float stavpercent, out FastReport.Table.TableCell cell1, out FastReport.Table.TableCell cell2, bool has_step)
        {
            return AddKadrRow(tbl, nrow, disc, idprep, iddolgprep, hours, stavpercent, out cell1, out cell2, has_step, false, true);
        }

        #endregion
    }
}
