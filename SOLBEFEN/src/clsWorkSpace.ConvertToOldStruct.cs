/*
 * Copies the first plan in the typed dataset plds into database tables of another structure,
 * building every SQL statement as a string and running it through Global.ExecuteNonQuery. The plan
 * row is updated first. Then two ПланыГрафики rows are inserted for each course from 1 to 7. Each
 * ПланыСтроки row, in ДисциплинаКод order, is then spread by its ТипОбъекта into ПланыЧасы and
 * ПланыЧасыСессии, into ПланыПрактики with its department rows, or into ПланыСпецРаботы, and is
 * finally updated itself. All steps share the DefaultView.RowFilter of several dataset tables,
 * which each step sets before reading and clears afterwards. Exceptions are caught and returned as
 * a message, and ПланыДисциплины is refreshed after the try block whether or not the conversion
 * succeeded.
 */
using Microsoft.VisualBasic;
using System;
using System.Data;
using System.Windows.Forms;
using FastReport;
using System.Linq;
using System.Data.SqlClient;
namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Returns an empty string when every statement ran, or the message of the first exception.
        /// No transaction is opened here, so rows written before an exception stay in the database.
        /// Nothing here deletes rows written by an earlier call, so a second call for the same plan
        /// issues all the INSERT statements again. Only plds.Планы[0] is read; if that table is
        /// empty, the indexer throws inside the try block and its message is returned.
        /// </summary>
        public string ConvertToOldStruct()
        {
            // mError stays empty unless the catch block stores an exception message in it, and it
            // is the method's only result.
            var mError = "";
            // Everything from the plan update to the last ПланыСтроки update sits in this one try
            // block, so the first exception skips every later step of the conversion.
            try {
				// Преобразование из новой версии в старую
				int iType = 1; // Тип плана в старой версии
                // The education level picks the type written to КодТипаПлана: 1 gives 1, 2 or 3
                // give 2, 7 gives 4, 6 gives 5, 4 gives 6, and any other level keeps the initial
                // 1. The check that follows raises types 1 and 2 to 3 when КодФормыОбучения is 2.
                // So level 2 with form 2 ends as 3, while level 7 with form 2 stays 4. The value 4
                // later changes how contingent numbers are counted.
                switch (plds.Планы[0].КодУровняОбразования)
                {
                    case 1:
                        {
                            iType = 1;
                            break;
                        }

                    case 2:
                    case 3:
                        {
                            iType = 2;
                            break;
                        }

                    case 7:
                        {
                            iType = 4;
                            break;
                        }

                    case 6:
                        {
                            iType = 5;
                            break;
                        }

                    case 4:
                        {
                            iType = 6;
                            break;
                        }
                }

				// Заочное обучение = ФСПО
                if (plds.Планы[0].КодФормыОбучения == 2 & iType < 3)
                    iType = 3;
				
				// Перенос планов
				string Shifr, Spec;
				// Both values become SQL literals. A missing code gives the unquoted word NULL;
				// otherwise the looked-up text is put in single quotes with each embedded quote
				// doubled, so Ab'c is written as 'Ab''c'. A DBNull code prints as an empty string,
				// which is what the test detects. FindByКод on a typed table returns null for an
				// absent key, so a code without a matching ООП or Факультеты row throws here and
				// ends the conversion in the catch block.
				Shifr = "NULL";
				if (plds.Планы[0]["КодООП"].ToString() != "")
					Shifr = "'" + plds.ООП.FindByКод(plds.Планы[0].КодООП).Шифр.ToString().Replace("'", "''") + "'";
				Spec = "NULL";
				if (plds.Планы[0]["КодФакультета"].ToString() != "")
					Spec = "'" + plds.Факультеты.FindByКод(plds.Планы[0].КодФакультета).Факультет.ToString().Replace("'", "''") + "'";
				// The plan row is rewritten in place. The ООП Шифр goes to Специальность and the
				// faculty name to Факультет. ФГОС and ВключатьЧасыНаЭкзамены are forced to 1, and
				// КодТипаПлана gets the mapped type. СтатусВНагрузке is spliced in as whatever
				// text GetValueIsDBNull returns for the dataset value; no quoting is added here.
				Global.ExecuteNonQuery("UPDATE Планы SET Специальность = " + Shifr + ", Факультет = " + Spec + ", ФГОС = 1, КодТипаПлана = " + iType + ", СтатусВНагрузке = " + Global.GetValueIsDBNull(plds.Планы[0]["СтатусВНагрузке"]) + ", ВключатьЧасыНаЭкзамены = 1 WHERE Код = " + plds.Планы[0].Код);
				
				// Перенос графиков
                for (int i = 1; i <= 7; i++)
                {
                    // All seven courses are handled. A course with no contingent rows and no
                    // Заезды rows still gets its two ПланыГрафики rows, with zero counts and NULL
                    // dates. The filter on ПланыКонтингент has only a Курс term, so every row of
                    // that course in the table is counted.
                    plds.ПланыКонтингент.DefaultView.RowFilter = "(Курс = " + i + ")";
                    // The counters restart at zero for each course. Student goes to ЧислоСтудентов
                    // and Grs to ЧислоГрупп. SoisOrderins goes to СдающиеКандидатский, Orderins to
                    // Соиск_с_руков and DopLic to ПолучДопКвалификацию.
                    int Student = 0;
                    int Grs = 0;
                    int Orderins = 0;
                    int SoisOrderins = 0;
                    int DopLic = 0;
                    foreach (DataRowView drv in plds.ПланыКонтингент.DefaultView)
                    {
						// ЧислоГрупп is assigned, not added, so when a course has several rows the
						// last non-null value in view order wins.
						if (drv["ЧислоГрупп"] != DBNull.Value)
							Grs = Convert.ToInt32(drv["ЧислоГрупп"]);
                        // For plan type 4, ЧислоОбучающихся is also assigned, so the last row
                        // wins, while the other three columns are summed. For every other type
                        // only ЧислоОбучающихся is read, and it is summed. Example: two rows with
                        // 10 and 15 give 15 for type 4 and 25 otherwise. Rows holding DBNull leave
                        // a counter unchanged.
                        if (iType == 4) 
						{
							if (drv["ЧислоОбучающихся"] != DBNull.Value)
								Student = Convert.ToInt32(drv["ЧислоОбучающихся"]);
							if (drv["ЧислоСоискателей"] != DBNull.Value)
								Orderins = (Orderins + Convert.ToInt32(drv["ЧислоСоискателей"]));
							if (drv["ЧислоСдающихКандидатскиеЭкзамены"] != DBNull.Value)
								SoisOrderins = (SoisOrderins + Convert.ToInt32(drv["ЧислоСдающихКандидатскиеЭкзамены"]));
							if (drv["ЧислоПолучДопКвалификацию"] != DBNull.Value)
								DopLic = (DopLic + Convert.ToInt32(drv["ЧислоПолучДопКвалификацию"]));
						} 
						else 
							if (drv["ЧислоОбучающихся"] != DBNull.Value)
								Student = (Student + Convert.ToInt32(drv["ЧислоОбучающихся"]));
                    }
                    // Clearing the filter gives the rest of the method, and anything else bound to
                    // this DefaultView, the full table again.
                    plds.ПланыКонтингент.DefaultView.RowFilter = "";

                    // DateTime.MinValue marks a missing date. A slot stays MinValue unless a
                    // session row supplies a date, and the INSERT writes NULL for such slots.
                    // Index 0 to 2 holds sessions 1 to 3. Durations default to 0, and 0 is written
                    // as-is for a session without data.
                    var DateOfStart = new DateTime[3] { DateTime.MinValue, DateTime.MinValue, DateTime.MinValue };
                    var Durations = new int[3];
                    var DateOfEnd = new DateTime[3] { DateTime.MinValue, DateTime.MinValue, DateTime.MinValue };
                    // Sessions 1 to 3 are looked up one by one. This filter includes КодПлана,
                    // unlike the contingent filter, and when several Заезды rows match, only the
                    // first in view order is used.
                    for (int ii = 1; ii <= 3; ii++)
                    {
                        plds.Заезды.DefaultView.RowFilter = "(КодПлана = " + plds.Планы[0].Код + ") AND (Курс = " + i + ") AND (Сессия = " + ii + ")";
                        if (plds.Заезды.DefaultView.Count > 0)
                        {
                            if (plds.Заезды.DefaultView[0]["ДатаНачала"] != DBNull.Value)
                                DateOfStart[ii - 1] = Convert.ToDateTime(plds.Заезды.DefaultView[0]["ДатаНачала"]);
                            if (plds.Заезды.DefaultView[0]["Продолжительность"] != DBNull.Value)
                                Durations[ii - 1] = Convert.ToInt32(plds.Заезды.DefaultView[0]["Продолжительность"]);
                            // An end date is set only when a start date and a positive duration
                            // both exist. The end is inclusive, start plus duration minus one, so
                            // a session starting on the 10th that lasts 5 days ends on the 14th. A
                            // start with zero duration leaves the end as NULL.
                            if (Durations[ii - 1] > 0 & DateOfStart[ii - 1] != DateTime.MinValue)
                                DateOfEnd[ii - 1] = DateOfStart[ii - 1].AddDays(Durations[ii - 1] - 1);
                        }
                        // Each session filter is cleared right after use, so the next pass and
                        // later code start from the unfiltered view.
                        plds.Заезды.DefaultView.RowFilter = "";
                    }
                    // The value of GetCountW(i, 1, 12) is split in two. The int cast drops the
                    // fraction toward zero and gives КаникулНедель. The remainder times 6,
                    // rounded, gives КаникулДней. Math.Round uses its default round-to-even rule
                    // on midpoints. So 3.25 gives 3 and 0.25 × 6 = 1.5, which rounds to 2, while
                    // 3.75 gives 3 and 4.5, which rounds to 4.
                    int sM = (int)GetCountW(i, 1, 12);
                    int dM = (int)Math.Round(((GetCountW(i, 1, 12) - sM) * 6f), 0);
                    // The two rows of a course differ only in НомерСтроки, which is 2·i−1 here and
                    // 2·i in the next statement, so course 3 gets 5 and 6. The course number is
                    // written to both Курс and КурсЗаоч. Dates become 'yyyyMMdd' literals or NULL.
                    // GetCountW(i, 1, 1) and GetCountW(i, 2, 1) fill НедОсенью and НедВесной.
                    // График is the two GetOldGrafString results for parts 1 and 2, joined without
                    // a separator.
                    Global.ExecuteNonQuery("INSERT INTO ПланыГрафики (КодПлана, Курс, НедОсенью, НедВесной, ЧислоГрупп, ЧислоСтудентов, СдающиеКандидатский, Соиск_с_руков, ПолучДопКвалификацию, НачалоСессии1, НачалоСессии2, НачалоСессии3, ОкончаниеСессии1, ОкончаниеСессии2, ОкончаниеСессии3, ДнейСессия1, ДнейСессия2, ДнейСессия3, КурсЗаоч, НомерСтроки, График, КаникулНедель, КаникулДней) VALUES (" + plds.Планы[0].Код + ", " + i + ", " + GetCountW(i, 1, 1) + ", " + GetCountW(i, 2, 1) + ", " + Grs + "," + Student + ", " + SoisOrderins + ", " + Orderins + ", " + DopLic + ", " + (DateOfStart[0] == DateTime.MinValue ? "NULL" : "'" + DateOfStart[0].ToString("yyyyMMdd") + "'") + ", " + (DateOfStart[1] == DateTime.MinValue ? "NULL" : "'" + DateOfStart[1].ToString("yyyyMMdd") + "'") + ", " + (DateOfStart[2] == DateTime.MinValue ? "NULL" : "'" + DateOfStart[2].ToString("yyyyMMdd") + "'") + ", " + (DateOfEnd[0] == DateTime.MinValue ? "NULL" : "'" + DateOfEnd[0].ToString("yyyyMMdd") + "'") + ", " + (DateOfEnd[1] == DateTime.MinValue ? "NULL" : "'" + DateOfEnd[1].ToString("yyyyMMdd") + "'") + ", " + (DateOfEnd[2] == DateTime.MinValue ? "NULL" : "'" + DateOfEnd[2].ToString("yyyyMMdd") + "'") + ", " + Durations[0] + ", " + Durations[1] + ", " + Durations[2] + ", " + i + ", " + ((i - 1) * 2 + 1) + ", '" + GetOldGrafString(i, 1, plds.Планы[0].КодУровняОбразования) + GetOldGrafString(i, 2, plds.Планы[0].КодУровняОбразования) + "', " + sM + ", " + dM + ")");
                    // Identical to the statement above apart from НомерСтроки 2·i, so both rows of
                    // a course always carry the same counts, dates and schedule text.
                    Global.ExecuteNonQuery("INSERT INTO ПланыГрафики (КодПлана, Курс, НедОсенью, НедВесной, ЧислоГрупп, ЧислоСтудентов, СдающиеКандидатский, Соиск_с_руков, ПолучДопКвалификацию, НачалоСессии1, НачалоСессии2, НачалоСессии3, ОкончаниеСессии1, ОкончаниеСессии2, ОкончаниеСессии3, ДнейСессия1, ДнейСессия2, ДнейСессия3, КурсЗаоч, НомерСтроки, График, КаникулНедель, КаникулДней) VALUES (" + plds.Планы[0].Код + ", " + i + ", " + GetCountW(i, 1, 1) + ", " + GetCountW(i, 2, 1) + ", " + Grs + "," + Student + ", " + SoisOrderins + ", " + Orderins + ", " + DopLic + ", " + (DateOfStart[0] == DateTime.MinValue ? "NULL" : "'" + DateOfStart[0].ToString("yyyyMMdd") + "'") + ", " + (DateOfStart[1] == DateTime.MinValue ? "NULL" : "'" + DateOfStart[1].ToString("yyyyMMdd") + "'") + ", " + (DateOfStart[2] == DateTime.MinValue ? "NULL" : "'" + DateOfStart[2].ToString("yyyyMMdd") + "'") + ", " + (DateOfEnd[0] == DateTime.MinValue ? "NULL" : "'" + DateOfEnd[0].ToString("yyyyMMdd") + "'") + ", " + (DateOfEnd[1] == DateTime.MinValue ? "NULL" : "'" + DateOfEnd[1].ToString("yyyyMMdd") + "'") + ", " + (DateOfEnd[2] == DateTime.MinValue ? "NULL" : "'" + DateOfEnd[2].ToString("yyyyMMdd") + "'") + ", " + Durations[0] + ", " + Durations[1] + ", " + Durations[2] + ", " + i + ", " + ((i - 1) * 2 + 2) + ", '" + GetOldGrafString(i, 1, plds.Планы[0].КодУровняОбразования) + GetOldGrafString(i, 2, plds.Планы[0].КодУровняОбразования) + "', " + sM + ", " + dM + ")");
                }

                // Перенос часов по дисциплинам
                int Num = 1;
                // Select with an empty filter returns every ПланыСтроки row as an array sorted by
                // ДисциплинаКод. Changing DefaultView filters inside the loop therefore does not
                // change which rows are visited. Num starts at 1 and is written to НомерСтроки in
                // this sorted order, for rows of every type.
                foreach (DataRow PRow in plds.ПланыСтроки.Select(filterExpression: "", sort: "ДисциплинаКод ASC"))
                {
                    // CountSam totals the Количество of work kind 107 for this row over all
                    // courses and semesters, limited to Сессия 0 and hour types other than 3.
                    // DBNull amounts are skipped. The total ends up in ЧасовСамостоятельнаяРабота
                    // of ПланыСтроки. The filter set here is replaced by the per-course filters
                    // further down.
                    float CountSam = 0;
                    plds.ПланыНовыеЧасы.DefaultView.RowFilter = "КодОбъекта = " + PRow["Код"] + " AND КодТипаЧасов <> 3 AND Сессия = 0";
                    foreach (DataRowView CourseRow in plds.ПланыНовыеЧасы.DefaultView)
                    {
                        if (CourseRow["КодВидаРаботы"].ToString() == "107" & CourseRow["Количество"] != DBNull.Value)
                            CountSam = (CountSam + Convert.ToSingle(CourseRow["Количество"]));
                    }
                    // SemInDay becomes 2 when РассредПрактика is true and stays 1 otherwise,
                    // DBNull included. It is used only as ТипПрактики when a practice row is
                    // inserted.
                    int SemInDay = 1;
                    if (PRow["РассредПрактика"] != DBNull.Value && Convert.ToBoolean(PRow["РассредПрактика"]))
                        SemInDay = 2;

                    // Courses run from 0 to 7, eight passes. Course 0 collects hours stored with
                    // Курс 0, and in the hours branch it always gives SemNo 0.
                    for (int Course = 0; Course <= 7; Course++)
                    {
                        // ТипОбъекта decides where the row's hours go. Types "1", "2" and "4" fill
                        // ПланыЧасы, "3" creates ПланыПрактики rows and "6" creates
                        // ПланыСпецРаботы rows. Any other value writes nothing per course, but the
                        // row still gets the ПланыСтроки update after this loop.
                        switch (PRow["ТипОбъекта"].ToString())
                        {
                            case "1":
                            case "2":
                            case "4":
                                {
                                    // codePlansDisciplines is reset for each course and is set
                                    // only in session mode. The first session with hours inserts a
                                    // ПланыЧасы row and keeps the value ExecuteNonQuery returns as
                                    // that row's Код. Later sessions of the same course then add
                                    // into that one row instead of creating another.
                                    int codePlansDisciplines = 0;
                                    // Sem runs from 0 to 4. In session mode it is the Сессия
                                    // number, and 0 means hours with Сессия 0 that are marked
                                    // Переаттестовано. Without sessions it is the Семестр value
                                    // stored in the hours rows.
                                    for (int Sem = 0; Sem <= 4; Sem++)
                                    {
                                        // SemNo numbers semesters across the whole plan: (Course −
                                        // 1) × СеместровНаКурсе + Sem. A stored 0 is treated as
                                        // one semester per course, and course 0 always gives 0.
                                        // Example: 2 semesters per course, course 3 and Sem 1 give
                                        // 2·2+1 = 5.
                                        int SemNo = 0;
                                        if (Course == 0)
                                            SemNo = 0;
                                        else
                                            SemNo = (Course - 1) * (Convert.ToInt32(plds.Планы[0]["СеместровНаКурсе"]) == 0 ? 1 : Convert.ToInt32(plds.Планы[0]["СеместровНаКурсе"])) + Sem;
                                        // ЧислоСессий above zero selects session mode, which
                                        // filters on Сессия; otherwise rows are filtered on
                                        // Семестр. Every filter keeps КодОбъекта and Курс and
                                        // leaves out КодТипаЧасов 3.
                                        if (plds.Планы[0].ЧислоСессий > 0)
                                        {
                                            // Session 0 takes only rows marked Переаттестовано, so
                                            // ordinary hours with Сессия 0 stay out of the
                                            // per-session rows. Those hours still count towards
                                            // CountSam.
                                            if (Sem > 0)
                                                plds.ПланыНовыеЧасы.DefaultView.RowFilter = "(КодОбъекта = " + PRow["Код"] + ") AND (Курс = " + Course + ") AND (Сессия = " + Sem + ") AND КодТипаЧасов <> 3";
                                            else
                                                plds.ПланыНовыеЧасы.DefaultView.RowFilter = "(КодОбъекта = " + PRow["Код"] + ") AND (Курс = " + Course + ") AND (Сессия = 0) AND Переаттестовано = 1 AND КодТипаЧасов <> 3";
                                        }
                                        else
                                            plds.ПланыНовыеЧасы.DefaultView.RowFilter = "(КодОбъекта = " + PRow["Код"] + ") AND (Курс = " + Course + ") AND (Семестр = " + Sem + ") AND КодТипаЧасов <> 3";

                                        // All totals restart for each course and Sem pass, so each
                                        // written row holds only that pass's hours. Flags such as
                                        // Экзамен and ExmFin only ever become 1. Counts are ints,
                                        // hours are floats, and CreditForCourse0 is a double.
                                        var LecAuden = default(float);
                                        var PracAuden = default(float);
                                        var LR = default(float);
                                        var RH = default(float);
                                        var KolVo = default(int);
                                        var Экзамен = default(int);
                                        var Зачет = default(int);
                                        var Курсовая = default(int);
                                        var Проект = default(int);
                                        var ExmFin = default(int);
                                        var ZchFin = default(int);
                                        var KrsFin = default(int);
                                        var PrjFin = default(int);
                                        var ExamHours = default(float);
                                        var LecturesIntr = default(float);
                                        var LabIntr = default(float);
                                        var PracIntr = default(float);
                                        var ZO30 = default(int);
                                        var Control = default(int);
                                        var RL = default(int);
                                        var esse = default(int);
                                        var rgr = default(int);
                                        var IndConsult = default(float);
                                        var R = default(int);
                                        var Seminar = default(float);
                                        var GupEx = default(float);
                                        var GruppaEx = default(float);
                                        var TactUchenia = default(float);
                                        var KomandoShtUchenia = default(float);
                                        var KSR = default(float);
                                        var KursDesign = default(float);
                                        var SamClaimLaboratory = default(float);
                                        var MetodDizHappen = default(float);
                                        var KlinDizHappen = default(float);
                                        var DiseaseHistories = default(float);
                                        var Conferences = default(float);
                                        var DistLec = default(float);
                                        var DistPrac = default(float);
                                        var DistLab = default(float);
                                        var SelfWork = default(float);
                                        double CreditForCourse0 = 0;

                                        // Each hours row that passes the filter adds into one
                                        // accumulator, chosen by its КодВидаРаботы as text. Codes
                                        // not listed below, for example 7 or 51, are ignored in
                                        // this branch.
                                        foreach (DataRowView HRow in plds.ПланыНовыеЧасы.DefaultView)
                                        {
                                            int kod = 0;
                                            // kod is Количество parsed as a whole number, and it
                                            // feeds only the counting kinds 6, 8 to 11, 49 and 50.
                                            // int.TryParse leaves 0 when the text is empty, as it
                                            // is for DBNull, or when it has a fractional part: "3"
                                            // gives 3, but a value such as 2.5 gives 0. The hour
                                            // kinds further down read Количество with
                                            // Convert.ToSingle instead.
                                            int.TryParse(HRow["Количество"].ToString(), out kod);
                                            switch (HRow["КодВидаРаботы"].ToString())
                                            {
                                                // Kinds 1 to 5 only set presence flags, so several
                                                // rows of the same kind still give 1. A row whose
                                                // Переаттестовано prints as "True" also sets the
                                                // matching re-credit flag. Kind 3 sets ZO30, written
                                                // to ЗачетСОценкой, but shares ZchFin with kind 2,
                                                // so either re-credited kind fills ПерезачтеноЗачет.
                                                case "1":
                                                    {
                                                        Экзамен = 1;
                                                        if (HRow["Переаттестовано"].ToString() == "True")
                                                            ExmFin = 1;
                                                        break;
                                                    }

                                                case "2":
                                                    {
                                                        Зачет = 1;
                                                        if (HRow["Переаттестовано"].ToString() == "True")
                                                            ZchFin = 1;
                                                        break;
                                                    }

                                                case "3":
                                                    {
                                                        ZO30 = 1;
                                                        if (HRow["Переаттестовано"].ToString() == "True")
                                                            ZchFin = 1;
                                                        break;
                                                    }

                                                case "4":
                                                    {
                                                        // Kind 4 maps to КурсовойПроект and kind 5 to
                                                        // КурсоваяРабота, each with its own re-credit
                                                        // column.
                                                        Проект = 1;
                                                        if (HRow["Переаттестовано"].ToString() == "True")
                                                            PrjFin = 1;
                                                        break;
                                                    }

                                                case "5":
                                                    {
                                                        Курсовая = 1;
                                                        if (HRow["Переаттестовано"].ToString() == "True")
                                                            KrsFin = 1;
                                                        break;
                                                    }

                                                case "6":
                                                    {
                                                        // Kind 6 counts go to KolVo, written to
                                                        // КолВоКонтрРабот, for form code 2, and to Control,
                                                        // written to Контрольных, for any other form. Kind
                                                        // 49 always adds to KolVo, so for form 2 the two
                                                        // kinds are summed together.
                                                        if (plds.Планы[0].КодФормыОбучения == 2)
                                                            KolVo = (KolVo + kod);
                                                        else
                                                            Control = (Control + kod);
                                                        break;
                                                    }

                                                case "8":
                                                    {
                                                        // Counting kinds map as follows: 8 to R
                                                        // (ОценкаПоРейтингу), 9 to esse (Эссе), 10 to RL
                                                        // (Реферат) and 11 to rgr (РГР). Each sums kod over
                                                        // the matching rows.
                                                        R = R + kod;
                                                        break;
                                                    }

                                                case "9":
                                                    {
                                                        esse = esse + kod;
                                                        break;
                                                    }

                                                case "10":
                                                    {
                                                        RL = RL + kod;
                                                        break;
                                                    }

                                                case "11":
                                                    {
                                                        rgr = rgr + kod;
                                                        break;
                                                    }

                                                case "49":
                                                    {
                                                        KolVo = (KolVo + kod);
                                                        break;
                                                    }

                                                case "50":
                                                    {
                                                        // Kind 50 sums into CreditForCourse0, which is
                                                        // written as ЗачетныхЕденицНаКурс. Because kod is a
                                                        // whole number, fractional credit amounts add 0.
                                                        CreditForCourse0 = (CreditForCourse0 + kod);
                                                        break;
                                                    }

                                                case "101":
                                                    {
                                                        // Kinds 101, 102 and 103 are split by КодТипаЧасов.
                                                        // Type 1 adds to the plain column, 2 to the Инт
                                                        // column and 4 to the Дист column; any other hour
                                                        // type is dropped. For kind 101 these are Лекций,
                                                        // ИнтЛекций and ДистЛекции. Rows with DBNull
                                                        // Количество are skipped.
                                                        if (HRow["Количество"] != DBNull.Value)
                                                        {
                                                            switch (HRow["КодТипаЧасов"].ToString())
                                                            {
                                                                case "1":
                                                                    {
                                                                        LecAuden = (LecAuden + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                case "2":
                                                                    {
                                                                        LecturesIntr = (LecturesIntr + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                case "4":
                                                                    {
                                                                        DistLec = (DistLec + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                default:
                                                                    {
                                                                        break;
                                                                    }
                                                            }
                                                        }
                                                        break;
                                                    }

                                                case "102":
                                                    {
                                                        // Kind 102 fills LR for Лабораторных, LabIntr for
                                                        // ИнтЛабораторных and DistLab for ДистЛабораторные.
                                                        if (HRow["Количество"] != DBNull.Value)
                                                        {
                                                            switch (HRow["КодТипаЧасов"].ToString())
                                                            {
                                                                case "1":
                                                                    {
                                                                        LR = (LR + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                case "2":
                                                                    {
                                                                        LabIntr = (LabIntr + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                case "4":
                                                                    {
                                                                        DistLab = (DistLab + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                default:
                                                                    {
                                                                        break;
                                                                    }
                                                            }
                                                        }
                                                        break;
                                                    }

                                                case "103":
                                                    {
                                                        // Kind 103 fills PracAuden for Практик, PracIntr for
                                                        // ИнтПрактик and DistPrac for ДистПрактики.
                                                        if (HRow["Количество"] != DBNull.Value)
                                                        {
                                                            switch (HRow["КодТипаЧасов"].ToString())
                                                            {
                                                                case "1":
                                                                    {
                                                                        PracAuden = (PracAuden + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                case "2":
                                                                    {
                                                                        PracIntr = (PracIntr + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                case "4":
                                                                    {
                                                                        DistPrac = (DistPrac + Convert.ToSingle(HRow["Количество"]));
                                                                        break;
                                                                    }

                                                                default:
                                                                    {
                                                                        break;
                                                                    }
                                                            }
                                                        }
                                                        break;
                                                    }

                                                case "104":
                                                    {
                                                        // From kind 104 on, only hour type 1 is counted.
                                                        // Rows of other hour types for these kinds add
                                                        // nothing.
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            Seminar = (Seminar + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "105":
                                                // Kinds 105 and 141 both add into IndConsult, which
                                                // is written to ИндивидуальныеКонсультации.
                                                case "141":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            IndConsult = (IndConsult + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "106":
                                                    {
                                                        // Kind 106 goes to RH, which is written to the КСР
                                                        // column. Kind 113 goes to KSR, which is written to
                                                        // ЧасыНаКонтрольныеРаботы.
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            RH = (RH + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "107":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            SelfWork = (SelfWork + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "108":
                                                    {
                                                        // Kind 108 feeds ЧасовНаЭкзамены through ExamHours,
                                                        // and kind 107 feeds СамРабота through SelfWork.
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            ExamHours = (ExamHours + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "109":
                                                    {
                                                        // Kind 109 goes to GupEx (ГрупповыеУпражнения) and
                                                        // kind 110 to GruppaEx (ГрупповыеЗанятия).
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            GupEx = (GupEx + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "110":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            GruppaEx = (GruppaEx + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "111":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            TactUchenia = (TactUchenia + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "112":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            KomandoShtUchenia = (KomandoShtUchenia + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "113":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            KSR = (KSR + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "114":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            KursDesign = (KursDesign + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "115":
                                                    {
                                                        // Kind 115 is written to
                                                        // СамРаботаПодРуководствомПреподавателя, and kind
                                                        // 114 to КурсовоеПроектирование.
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            SamClaimLaboratory = (SamClaimLaboratory + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "116":
                                                    {
                                                        // Kind 116 fills KlinDizHappen, written to
                                                        // КлиническиеПрактическиеЗанятия. Kind 117 fills
                                                        // MetodDizHappen, written to МетодическиеЗанятия.
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            KlinDizHappen = (KlinDizHappen + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "117":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            MetodDizHappen = (MetodDizHappen + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "118":
                                                    {
                                                        // Kinds 118 and 119 go to ИсторииБолезней and
                                                        // Конфренции. When a later session is merged into an
                                                        // existing row, these two values and the credits are
                                                        // the only ones rounded to two decimals.
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            DiseaseHistories = (DiseaseHistories + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }

                                                case "119":
                                                    {
                                                        if (HRow["Количество"] != DBNull.Value && HRow["КодТипаЧасов"].ToString() == "1")
                                                            Conferences = (Conferences + Convert.ToSingle(HRow["Количество"]));
                                                        break;
                                                    }
                                            }
                                        }

                                        // Nothing is written for a pass whose filter matched no
                                        // rows, so an empty semester or session leaves no
                                        // ПланыЧасы row.
                                        if (plds.ПланыНовыеЧасы.DefaultView.Count > 0)
                                        {
                                            // In session mode, the per-course row is created once
                                            // and merged afterwards, and every session with hours
                                            // also gets its own ПланыЧасыСессии row. Without
                                            // sessions, each semester with hours inserts a
                                            // separate ПланыЧасы row, and its credits are not
                                            // rounded. Example in session mode: 4 lecture hours in
                                            // session 1 and 6 in session 2 leave one ПланыЧасы row
                                            // with Лекций 10, plus two session rows holding 4 and
                                            // 6.
                                            if (plds.Планы[0].ЧислоСессий > 0)
                                            {
                                                // A value of 0 means this course has no ПланыЧасы
                                                // row yet in the current pass sequence.
                                                if (codePlansDisciplines == 0)
                                                {
                                                    // The int returned by ExecuteNonQuery is kept as the
                                                    // new row's Код. The merge UPDATE and the
                                                    // КодСтрокиЧасы of the session rows both use it, so
                                                    // this path depends on that value being the inserted
                                                    // key.
                                                    codePlansDisciplines = Global.ExecuteNonQuery("INSERT INTO ПланыЧасы (КодСтроки, Лекций, Практик, Лабораторных, КСР, КолВоКонтрРабот, Семестр, Курс, Экзамен, Зачет, КурсоваяРабота, КурсовойПроект, ПерезачтеноЭкзамен, ПерезачтеноЗачет, ПерезачтеноКурсоваяРабота, ПерезачтеноКурсовойПроект, СамРабота, ЧасовНаЭкзамены, ИнтЛекций, ИнтЛабораторных, ИнтПрактик, ЗачетСОценкой, Контрольных, Реферат, Эссе, РГР, ИндивидуальныеКонсультации, ОценкаПоРейтингу, СеминарскиеЗанятия, ГрупповыеУпражнения, ГрупповыеЗанятия, ТактическиеУчения, КомандноШтабныеУчения, ЧасыНаКонтрольныеРаботы, КурсовоеПроектирование, СамРаботаПодРуководствомПреподавателя, МетодическиеЗанятия, КлиническиеПрактическиеЗанятия, ДистЛекции, ДистПрактики, ДистЛабораторные, ЗачетныхЕденицНаКурс, ИсторииБолезней, Конфренции) VALUES (" + PRow["Код"] + ", " + LecAuden + ", " + PracAuden + ", " + LR + ", " + RH + ", " + KolVo + ", " + SemNo + ", " + Course + ", " + Экзамен + ", " + Зачет + ", " + Курсовая + ", " + Проект + ", " + ExmFin + ", " + ZchFin + ", " + KrsFin + ", " + PrjFin + ", " + SelfWork + ", " + ExamHours + ", " + LecturesIntr + ", " + LabIntr + ", " + PracIntr + ", " + ZO30 + ", " + Control + ", " + RL + ", " + esse + ", " + rgr + ", " + IndConsult + ", " + R + ", " + Seminar + ", " + GupEx + ", " + GruppaEx + ", " + TactUchenia + ", " + KomandoShtUchenia + ", " + KSR + ", " + KursDesign + ", " + SamClaimLaboratory + ", " + MetodDizHappen + ", " + KlinDizHappen + ", " + DistLec + ", " + DistPrac + ", " + DistLab + ", " + Math.Round(CreditForCourse0, 2) + ", " + DiseaseHistories + ", " + Conferences + ")");
                                                }
                                                else
                                                {
                                                    // The merge reads the stored row back with OpenTable
                                                    // and then writes it again. Hour and count columns
                                                    // become the stored value plus this session's total.
                                                    // Flag columns take the larger of the two, so a
                                                    // stored 1 is never cleared. Семестр and Курс are
                                                    // overwritten, leaving the row with the SemNo of the
                                                    // last session that had hours.
                                                    var CMT = OpenTable("SELECT * FROM ПланыЧасы WHERE Код = " + codePlansDisciplines);
                                                    // ЗачетныхЕденицНаКурс, ИсторииБолезней and
                                                    // Конфренции are the only merged values rounded to
                                                    // two decimals; the float sums are written
                                                    // unrounded.
                                                    Global.ExecuteNonQuery("UPDATE ПланыЧасы SET Лекций = " + (LecAuden + Convert.ToSingle(CMT.Rows[0]["Лекций"])) + ", Практик = " + (PracAuden + Convert.ToSingle(CMT.Rows[0]["Практик"])) + ", Лабораторных = " + (LR + Convert.ToSingle(CMT.Rows[0]["Лабораторных"])) + ", КСР = " + (RH + Convert.ToSingle(CMT.Rows[0]["КСР"])) + ", КолВоКонтрРабот = " + (KolVo + Convert.ToInt32(CMT.Rows[0]["КолВоКонтрРабот"])) + ", Семестр = " + SemNo + ", Курс = " + Course + ", Экзамен = " + Math.Max(Экзамен, Convert.ToInt32(CMT.Rows[0]["Экзамен"])) + ", Зачет = " + Math.Max(Зачет, Convert.ToInt32(CMT.Rows[0]["Зачет"])) + ", КурсоваяРабота = " + Math.Max(Курсовая, Convert.ToInt32(CMT.Rows[0]["КурсоваяРабота"])) + ", КурсовойПроект = " + Math.Max(Проект, Convert.ToInt32(CMT.Rows[0]["КурсовойПроект"])) + ", ПерезачтеноЭкзамен = " + Math.Max(ExmFin, Convert.ToInt32(CMT.Rows[0]["ПерезачтеноЭкзамен"])) + ", ПерезачтеноЗачет = " + Math.Max(ZchFin, Convert.ToInt32(CMT.Rows[0]["ПерезачтеноЗачет"])) + ", ПерезачтеноКурсоваяРабота = " + Math.Max(KrsFin, Convert.ToInt32(CMT.Rows[0]["ПерезачтеноКурсоваяРабота"])) + ", ПерезачтеноКурсовойПроект = " + Math.Max(PrjFin, Convert.ToInt32(CMT.Rows[0]["ПерезачтеноКурсовойПроект"])) + ", СамРабота = " + (SelfWork + Convert.ToSingle(CMT.Rows[0]["СамРабота"])) + ", ЧасовНаЭкзамены = " + (ExamHours + Convert.ToSingle(CMT.Rows[0]["ЧасовНаЭкзамены"])) + ", ИнтЛекций = " + (LecturesIntr + Convert.ToSingle(CMT.Rows[0]["ИнтЛекций"])) + ", ИнтЛабораторных = " + (LabIntr + Convert.ToSingle(CMT.Rows[0]["ИнтЛабораторных"])) + ", ИнтПрактик = " + (PracIntr + Convert.ToSingle(CMT.Rows[0]["ИнтПрактик"])) + ", ЗачетСОценкой = " + Math.Max(ZO30, Convert.ToInt32(CMT.Rows[0]["ЗачетСОценкой"])) + ", Контрольных = " + (Control + Convert.ToInt32(CMT.Rows[0]["Контрольных"])) + ", Реферат = " + (RL + Convert.ToInt32(CMT.Rows[0]["Реферат"])) + ", Эссе = " + (esse + Convert.ToInt32(CMT.Rows[0]["Эссе"])) + ", РГР = " + (rgr + Convert.ToInt32(CMT.Rows[0]["РГР"])) + ", ИндивидуальныеКонсультации = " + (IndConsult + Convert.ToSingle(CMT.Rows[0]["ИндивидуальныеКонсультации"])) + ", ОценкаПоРейтингу = " + (R + Convert.ToInt32(CMT.Rows[0]["ОценкаПоРейтингу"])) + ", СеминарскиеЗанятия = " + (Seminar + Convert.ToSingle(CMT.Rows[0]["СеминарскиеЗанятия"])) + ", ГрупповыеУпражнения = " + (GupEx + Convert.ToSingle(CMT.Rows[0]["ГрупповыеУпражнения"])) + ", ГрупповыеЗанятия = " + (GruppaEx + Convert.ToSingle(CMT.Rows[0]["ГрупповыеЗанятия"])) + ", ТактическиеУчения = " + (TactUchenia + Convert.ToSingle(CMT.Rows[0]["ТактическиеУчения"])) + ", КомандноШтабныеУчения = " + (KomandoShtUchenia + Convert.ToSingle(CMT.Rows[0]["КомандноШтабныеУчения"])) + ", ЧасыНаКонтрольныеРаботы = " + (KSR + Convert.ToSingle(CMT.Rows[0]["ЧасыНаКонтрольныеРаботы"])) + ", КурсовоеПроектирование = " + (KursDesign + Convert.ToSingle(CMT.Rows[0]["КурсовоеПроектирование"])) + ", СамРаботаПодРуководствомПреподавателя = " + (SamClaimLaboratory + Convert.ToSingle(CMT.Rows[0]["СамРаботаПодРуководствомПреподавателя"])) + ", МетодическиеЗанятия = " + (MetodDizHappen + Convert.ToSingle(CMT.Rows[0]["МетодическиеЗанятия"])) + ", КлиническиеПрактическиеЗанятия = " + (KlinDizHappen + Convert.ToSingle(CMT.Rows[0]["КлиническиеПрактическиеЗанятия"])) + ", ДистЛекции = " + (DistLec + Convert.ToSingle(CMT.Rows[0]["ДистЛекции"])) + ", ДистПрактики = " + (DistPrac + Convert.ToSingle(CMT.Rows[0]["ДистПрактики"])) + ", ДистЛабораторные = " + (DistLab + Convert.ToSingle(CMT.Rows[0]["ДистЛабораторные"])) + ", ЗачетныхЕденицНаКурс = " + Math.Round(CreditForCourse0 + Convert.ToDouble(CMT.Rows[0]["ЗачетныхЕденицНаКурс"]), 2) + ", ИсторииБолезней = " + Math.Round(DiseaseHistories + Convert.ToDouble(CMT.Rows[0]["ИсторииБолезней"]), 2) + ", Конфренции = " + Math.Round(Conferences + Convert.ToDouble(CMT.Rows[0]["Конфренции"]), 2) + " WHERE Код = " + codePlansDisciplines);
                                                }
                                                // ВидСессии takes Sem, so the re-attested hours of
                                                // pass 0 get a session row with ВидСессии 0. This
                                                // row holds only this session's totals. It leaves
                                                // out the Инт, Дист, credit and re-credit columns,
                                                // and several others, that are kept on the ПланыЧасы
                                                // row.
                                                Global.ExecuteNonQuery("INSERT INTO ПланыЧасыСессии (КодСтрокиЧасы, ВидСессии, Лекции, Лабораторные, Практики, КСР, КолВоКонтрольныхРабот, Экзамен, Зачет, КурсоваяРабота, КурсовойПроект, СамРабота, Контрольных, Реферат, Эссе, РГР, ЗачетСОценкой, ИндивидуальныеКонсультации, ЧасовНаЭкзамены, ОценкаПоРейтингу, СеминарскиеЗанятия, ГрупповыеУпражнения, ЧасыНаКонтрольныеРаботы, КурсовоеПроектирование, СамРаботаПодРуководствомПреподавателя, МетодическиеЗанятия, ГрупповыеЗанятия) VALUES (" + codePlansDisciplines + ", " + Sem + ", " + LecAuden + ", " + LR + ", " + PracAuden + ", " + RH + ", " + KolVo + ", " + Экзамен + ", " + Зачет + ", " + Курсовая + ", " + Проект + ", " + SelfWork + ", " + Control + ", " + RL + ", " + esse + ", " + rgr + ", " + ZO30 + ", " + IndConsult + ", " + ExamHours + ", " + R + ", " + Seminar + ", " + GupEx + ", " + KSR + ", " + KursDesign + ", " + SamClaimLaboratory + ", " + MetodDizHappen + ", " + GruppaEx + ")");
                                            }
                                            else
                                                Global.ExecuteNonQuery("INSERT INTO ПланыЧасы (КодСтроки, Лекций, Практик, Лабораторных, КСР, КолВоКонтрРабот, Семестр, Курс, Экзамен, Зачет, КурсоваяРабота, КурсовойПроект, ПерезачтеноЭкзамен, ПерезачтеноЗачет, ПерезачтеноКурсоваяРабота, ПерезачтеноКурсовойПроект, СамРабота, ЧасовНаЭкзамены, ИнтЛекций, ИнтЛабораторных, ИнтПрактик, ЗачетСОценкой, Контрольных, Реферат, Эссе, РГР, ИндивидуальныеКонсультации, ОценкаПоРейтингу, СеминарскиеЗанятия, ГрупповыеУпражнения, ГрупповыеЗанятия, ТактическиеУчения, КомандноШтабныеУчения, ЧасыНаКонтрольныеРаботы, КурсовоеПроектирование, СамРаботаПодРуководствомПреподавателя, МетодическиеЗанятия, КлиническиеПрактическиеЗанятия, ДистЛекции, ДистПрактики, ДистЛабораторные, ЗачетныхЕденицНаКурс, ИсторииБолезней, Конфренции) VALUES (" + PRow["Код"] + ", " + LecAuden + ", " + PracAuden + ", " + LR + ", " + RH + ", " + KolVo + ", " + SemNo + ", " + Course + ", " + Экзамен + ", " + Зачет + ", " + Курсовая + ", " + Проект + ", " + ExmFin + ", " + ZchFin + ", " + KrsFin + ", " + PrjFin + ", " + SelfWork + ", " + ExamHours + ", " + LecturesIntr + ", " + LabIntr + ", " + PracIntr + ", " + ZO30 + ", " + Control + ", " + RL + ", " + esse + ", " + rgr + ", " + IndConsult + ", " + R + ", " + Seminar + ", " + GupEx + ", " + GruppaEx + ", " + TactUchenia + ", " + KomandoShtUchenia + ", " + KSR + ", " + KursDesign + ", " + SamClaimLaboratory + ", " + MetodDizHappen + ", " + KlinDizHappen + ", " + DistLec + ", " + DistPrac + ", " + DistLab + ", " + CreditForCourse0 + ", " + DiseaseHistories + ", " + Conferences + ")");
                                        }
                                    }

                                    break;
                                }

                            case "3":
                                {
                                    // СоответствиеПланов is just the plan's Код, passed to
                                    // GetStudentCount to fill the Студентов column.
                                    int СоответствиеПланов = plds.Планы[0].Код;
                                    // Practice hours are read for each semester of the course,
                                    // from 1 to СеместровНаКурсе. Unlike the hours branch, this
                                    // filter does not leave out КодТипаЧасов 3 and does not look
                                    // at Сессия.
                                    for (int semestrO = 1, loopTo1 = plds.Планы[0].СеместровНаКурсе; semestrO <= loopTo1; semestrO++)
                                    {
                                        // NoChasS is the plan-wide semester number. Example: 2
                                        // semesters per course, course 2 and semester 2 give 1·2+2
                                        // = 4. It becomes Семестр of both the practice row and the
                                        // ПланыЧасы row.
                                        int NoChasS = (Course - 1) * plds.Планы[0].СеместровНаКурсе + semestrO;
                                        plds.ПланыНовыеЧасы.DefaultView.RowFilter = "(КодОбъекта = " + PRow["Код"] + ") AND (Семестр = " + semestrO + ") AND (Курс = " + Course + ")";
                                        // A practice row is created only for semesters with hours.
                                        // So a practice spread over two semesters yields two
                                        // ПланыПрактики rows, each with Номер 1.
                                        if (plds.ПланыНовыеЧасы.DefaultView.Count > 0)
                                        {
                                            // These values belong to one semester. Most are
                                            // overwritten by later hours rows or split rows rather
                                            // than summed, so the last non-null value wins; Aud is
                                            // the only running sum.
                                            int CntWeek = 0;
                                            int CntDay = 0;
                                            int CodeChair = 0;
                                            if (PRow["КодКафедры"] != DBNull.Value)
                                                CodeChair = Convert.ToInt32(PRow["КодКафедры"]);
                                            string type = "";
                                            // КатегорияПрактики is 'Учебная' for ВидПрактики 6,
                                            // 'Другая' for 7 or 8, and an empty string for
                                            // anything else. Here `|` evaluates both comparisons.
                                            if (PRow["ВидПрактики"].ToString() == "6")
                                                type = "Учебная";
                                            if (PRow["ВидПрактики"].ToString() == "7" | PRow["ВидПрактики"].ToString() == "8")
                                                type = "Другая";
                                            double PracFCC2 = 0d;
                                            double PracFCC = 0d;
                                            int CSt = 0;
                                            double NSt0 = 0d;
                                            double NSt = 0d;
                                            double NGr0 = 0d;
                                            double NGr = 0d;
                                            double Other = 0d;
                                            var hard = default(float);
                                            var Aud = default(float);
                                            var Att = default(int);
                                            var Dif = default(int);
                                            var Transfer = default(int);
                                            var CourseWork = default(int);
                                            var Project = default(int);
                                            var SelfWork = default(float);
                                            // The practice row is inserted first, with only its
                                            // name, category and type, so that its returned Код
                                            // can link the ПланыПрактикиКафедры rows. The same Код
                                            // is used by the UPDATE that fills in the other
                                            // columns after each hours row. The name comes from
                                            // Дисциплина with single quotes doubled.
                                            int codePracticeDisciplines = Global.ExecuteNonQuery("INSERT INTO ПланыПрактики (КодПлана, Номер, ВидПрактики, КатегорияПрактики, ТипПрактики) VALUES (" + plds.Планы[0].Код + ", 1, '" + PRow["Дисциплина"].ToString().Replace("'", "''") + "', '" + type + "', " + SemInDay + ")");
                                            foreach (DataRowView HRow in plds.ПланыНовыеЧасы.DefaultView)
                                            {
                                                // Kind 51 supplies weeks and days directly. Split
                                                // rows of kinds above 49 can overwrite them below.
                                                if (HRow["КодВидаРаботы"].ToString() == "51")
                                                {
                                                    if (HRow["Недель"] != DBNull.Value)
                                                        CntWeek = Convert.ToInt32(HRow["Недель"]);
                                                    if (HRow["Дней"] != DBNull.Value)
                                                        CntDay = Convert.ToInt32(HRow["Дней"]);
                                                }

                                                // Kind 50 gives the credits written to both ЗЕТ and
                                                // КредитовНаКурс, 107 the self-study hours, 108 the
                                                // hours written to ЧасовНаЭкзамены, and 1000 the
                                                // total written to ВсегоЧасов. Each is assigned, so
                                                // a second row of the same kind replaces the first.
                                                if (HRow["КодВидаРаботы"].ToString() == "50" && HRow["Количество"] != DBNull.Value)
                                                    PracFCC2 = Convert.ToSingle(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"].ToString() == "107" && HRow["Количество"] != DBNull.Value)
                                                    SelfWork = Convert.ToSingle(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"].ToString() == "108" && HRow["Количество"] != DBNull.Value)
                                                    Other = Convert.ToSingle(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"] != DBNull.Value)
                                                {
                                                    if (Convert.ToInt32(HRow["КодВидаРаботы"]) == 1000 && HRow["Количество"] != DBNull.Value)
                                                        hard = Convert.ToSingle(HRow["Количество"]);
                                                    // Aud sums Количество over every kind whose
                                                    // СправочникВидыРабот entry has Контактный set. It
                                                    // becomes АудиторныхЧасов of the practice row and
                                                    // Практик of its ПланыЧасы row.
                                                    if (plds.СправочникВидыРабот.FindByКод(Convert.ToInt32(HRow["КодВидаРаботы"])).Контактный && HRow["Количество"] != DBNull.Value)
                                                        Aud = (Aud + Convert.ToSingle(HRow["Количество"]));
                                                }

                                                // Split rows are looked up by the hours row's Код
                                                // and used only when the work kind is above 49. A
                                                // kind that does not parse gives 0 and is skipped.
                                                plds.ПланыРазбиения.DefaultView.RowFilter = "КодПланыНовыеЧасы = " + HRow["Код"];
                                                var kodRH = 0;
                                                int.TryParse(HRow["КодВидаРаботы"].ToString(), out kodRH);
                                                if (plds.ПланыРазбиения.DefaultView.Count > 0 & kodRH > 49)
                                                {
                                                    // Each split row inserts one ПланыПрактикиКафедры
                                                    // row. A DBNull field keeps the value from the
                                                    // previous split row or hours row, because the
                                                    // variables are not reset between rows.
                                                    foreach (DataRowView RowNew in plds.ПланыРазбиения.DefaultView)
                                                    {
                                                        if (RowNew["КодКафедры"] != DBNull.Value)
                                                            CodeChair = Convert.ToInt32(RowNew["КодКафедры"]);
                                                        if (RowNew["Недель"] != DBNull.Value)
                                                            CntWeek = Convert.ToInt32(RowNew["Недель"]);
                                                        if (RowNew["Дней"] != DBNull.Value)
                                                            CntDay = Convert.ToInt32(RowNew["Дней"]);
                                                        if (RowNew["КоличествоСтудентов"] != DBNull.Value)
                                                            CSt = Convert.ToInt32(RowNew["КоличествоСтудентов"]);
                                                        // PracFCC, written to Часов, takes the last positive
                                                        // norm in this order: НормативНаСтуд,
                                                        // НормативНаСтудВНед, НормативНаПодгр,
                                                        // НормативНаПодгрВНед, each rounded to two decimals.
                                                        // Example: 2, 0, 5 and DBNull give 5. If every norm
                                                        // is zero, PracFCC keeps its earlier value, which
                                                        // starts at 0.
                                                        if (RowNew["НормативНаСтуд"] != DBNull.Value)
                                                            NSt0 = Math.Round(Convert.ToDouble(RowNew["НормативНаСтуд"]), 2);
                                                        if (NSt0 > 0)
                                                            PracFCC = NSt0;
                                                        if (RowNew["НормативНаСтудВНед"] != DBNull.Value)
                                                            NSt = Math.Round(Convert.ToDouble(RowNew["НормативНаСтудВНед"]), 2);
                                                        if (NSt > 0)
                                                            PracFCC = NSt;
                                                        if (RowNew["НормативНаПодгр"] != DBNull.Value)
                                                            NGr0 = Math.Round(Convert.ToDouble(RowNew["НормативНаПодгр"]), 2);
                                                        if (NGr0 > 0)
                                                            PracFCC = NGr0;
                                                        if (RowNew["НормативНаПодгрВНед"] != DBNull.Value)
                                                            NGr = Math.Round(Convert.ToDouble(RowNew["НормативНаПодгрВНед"]), 2);
                                                        if (NGr > 0)
                                                            PracFCC = NGr;
                                                        var summ = 0;
                                                        // Суммировать becomes 1 only when it is true; DBNull
                                                        // counts as 0.
                                                        if (RowNew["Суммировать"] != DBNull.Value && Convert.ToBoolean(RowNew["Суммировать"]))
                                                            summ = 1;
                                                        Global.ExecuteNonQuery("INSERT INTO ПланыПрактикиКафедры (КодПрактики, КодКафедры, Недель, Дней, Студентов, НормативНаСтуд, НормативНаСтудВНед, НормативНаПодгр, НормативНаПодгрВНед, Суммировать) VALUES (" + codePracticeDisciplines + ", " + CodeChair + ", " + CntWeek + ", " + CntDay + ", " + CSt + ", " + NSt0 + ", " + NSt + ", " + NGr0 + ", " + NGr + ", " + summ + ")");
                                                    }
                                                }

                                                // Here kinds 1 to 5 store Количество itself rather
                                                // than a 0/1 flag. Kind 1 goes to Экзамен, 2 to
                                                // Зачёт, 3 to ЗачётСОценкой, 4 to КурсовойПроект and
                                                // 5 to КурсоваяРабота.
                                                if (HRow["КодВидаРаботы"].ToString() == "1" && HRow["Количество"] != DBNull.Value)
                                                    Att = Convert.ToInt32(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"].ToString() == "2" && HRow["Количество"] != DBNull.Value)
                                                    Dif = Convert.ToInt32(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"].ToString() == "3" && HRow["Количество"] != DBNull.Value)
                                                    Transfer = Convert.ToInt32(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"].ToString() == "4" && HRow["Количество"] != DBNull.Value)
                                                    Project = Convert.ToInt32(HRow["Количество"]);
                                                if (HRow["КодВидаРаботы"].ToString() == "5" && HRow["Количество"] != DBNull.Value)
                                                    CourseWork = Convert.ToInt32(HRow["Количество"]);
                                                // The practice row is rewritten after every hours
                                                // row with the running values, so its final state
                                                // reflects all rows of the semester. GetStudentCount
                                                // is called once per hours row for the same plan and
                                                // course.
                                                Global.ExecuteNonQuery("UPDATE ПланыПрактики SET Семестр = " + NoChasS + ", Недель = " + CntWeek + ", Дней = " + CntDay + ", КодКафедры = " + CodeChair + ", Часов = " + PracFCC + ", ЗЕТ = " + PracFCC2 + ", Студентов = " + GetStudentCount(СоответствиеПланов, Course) + ", НормативНаСтуд = " + NSt0 + ", НормативНаСтудВНед = " + NSt + ", НормативНаПодгр = " + NGr0 + ", НормативНаПодгрВНед = " + NGr + ", ВсегоЧасов = " + hard + ", АудиторныхЧасов = " + Aud + ", Экзамен = " + Att + ", Зачёт = " + Dif + ", ЗачётСОценкой = " + Transfer + ", КурсоваяРабота = " + CourseWork + ", КурсовойПроект = " + Project + " WHERE Код = " + codePracticeDisciplines);
                                                // Clearing the split filter keeps the next hours
                                                // row, and the special-work branch, from seeing a
                                                // leftover filter.
                                                plds.ПланыРазбиения.DefaultView.RowFilter = "";
                                            }

                                            // After the hours rows, one ПланыЧасы row is added for
                                            // this line and semester. It holds Aud as Практик, the
                                            // kind-108 hours as ЧасовНаЭкзамены, self-study as
                                            // СамРабота and credits as КредитовНаКурс, plus the
                                            // same control values as the practice row.
                                            Global.ExecuteNonQuery("INSERT INTO ПланыЧасы (КодСтроки, Курс, Семестр, Практик, ЧасовНаЭкзамены, СамРабота, КредитовНаКурс, Экзамен, Зачет, ЗачетСОценкой, КурсоваяРабота, КурсовойПроект) VALUES (" + PRow["Код"] + ", " + Course + ", " + NoChasS + ", " + Aud + ", " + Other + ", " + SelfWork + ", " + PracFCC2 + ", " + Att + ", " + Dif + ", " + Transfer + ", " + CourseWork + ", " + Project + ")");
                                        }

                                        // The hours filter is cleared for each semester, whether
                                        // or not any rows matched.
                                        plds.ПланыНовыеЧасы.DefaultView.RowFilter = "";
                                    }

                                    break;
                                }

                            case "6":
                                {
                                    // Special works are read for Семестр 0 through
                                    // СеместровНаКурсе, one more pass than practices, so rows
                                    // stored with Семестр 0 are included.
                                    for (int Semestr = 0, loopTo2 = plds.Планы[0].СеместровНаКурсе; Semestr <= loopTo2; Semestr++)
                                    {
                                        plds.ПланыНовыеЧасы.DefaultView.RowFilter = "(КодОбъекта = " + PRow["Код"] + ") AND (Семестр = " + Semestr + ") AND (Курс = " + Course + ")";
                                        if (plds.ПланыНовыеЧасы.DefaultView.Count > 0)
                                        {
                                            // NumSpec restarts at 1 for each semester that has
                                            // rows. НомерСтроки therefore counts within one line,
                                            // course and semester, and the same numbers recur
                                            // across them.
                                            int NumSpec = 1;
                                            foreach (DataRowView HRow in plds.ПланыНовыеЧасы.DefaultView)
                                            {
                                                // A DBNull КодВидаРаботы gives 0, which maps to no
                                                // special-work kind, so the row is skipped.
                                                var Вид_работы = 0;
                                                if (HRow["КодВидаРаботы"] != DBNull.Value)
                                                    Вид_работы = Convert.ToInt32(HRow["КодВидаРаботы"]);
                                                var Студентов = 0;
                                                var ТекущияКафедра = 0;
                                                var Текст = "";
                                                double Час = 0;
                                                var КурсТек = 0;
                                                // СдаетсяНаКурсе comes from the hours row's own
                                                // Курс, or 0 when it is DBNull. It equals Course,
                                                // because the filter already fixes the course.
                                                if (HRow["Курс"] != DBNull.Value)
                                                    КурсТек = Convert.ToInt32(HRow["Курс"]);
                                                var ТипКомиссии = 0;
                                                if (HRow["ТипКомиссии"] != DBNull.Value)
                                                    ТипКомиссии = Convert.ToInt32(HRow["ТипКомиссии"]);
                                                var ВидПР = 0;
                                                // Work kind, education level and ТипКомиссии
                                                // together choose ВидПР, the КодВидаСпецРаботы that
                                                // is written. For example, kind 56 with commission
                                                // type 1 gives 6 at levels 1, 2 and 7 and 15 at
                                                // level 3, while any other commission type gives 8.
                                                // A level outside a kind's list leaves ВидПР at 0,
                                                // for example kind 52 at level 4, and such rows are
                                                // not written.
                                                switch (Вид_работы)
                                                {
                                                    case 52: // ВКР
                                                        {
                                                            switch (plds.Планы[0].КодУровняОбразования)
                                                            {
                                                                case 1:
                                                                case 2:
                                                                    {
                                                                        ВидПР = 3;
                                                                        break;
                                                                    }

                                                                case 3:
                                                                    {
                                                                        ВидПР = 12;
                                                                        break;
                                                                    }

                                                                case 7:
                                                                    {
                                                                        ВидПР = 18;
                                                                        break;
                                                                    }
                                                            }

                                                            break;
                                                        }

                                                    case 53: // ТНИРС
                                                        {
                                                            switch (plds.Планы[0].КодУровняОбразования)
                                                            {
                                                                case 1:
                                                                case 2:
                                                                case 7:
                                                                    {
                                                                        ВидПР = 4;
                                                                        break;
                                                                    }

                                                                case 3:
                                                                    {
                                                                        ВидПР = 13;
                                                                        break;
                                                                    }
                                                            }

                                                            break;
                                                        }

                                                    case 54: // Дипломное проектирование
                                                        {
                                                            // Kind 54 gives 25 at every level. Kinds 59 and 61
                                                            // likewise give 9 and 11 whatever the level.
                                                            ВидПР = 25;
                                                            break;
                                                        }

                                                    case 55: // Подготовка к сдаче и сдача государственного экзамена
                                                        {
                                                            switch (plds.Планы[0].КодУровняОбразования)
                                                            {
                                                                case 1:
                                                                case 2:
                                                                case 7:
                                                                    {
                                                                        ВидПР = 5;
                                                                        break;
                                                                    }

                                                                case 3:
                                                                    {
                                                                        ВидПР = 14;
                                                                        break;
                                                                    }
                                                            }

                                                            break;
                                                        }

                                                    // подготовка защита и сдачи ГАК
                                                    case 56:
                                                        {
                                                            if (ТипКомиссии == 1)
                                                            {
                                                                switch (plds.Планы[0].КодУровняОбразования)
                                                                {
                                                                    case 1:
                                                                    case 2:
                                                                    case 7:
                                                                        {
                                                                            ВидПР = 6;
                                                                            break;
                                                                        }

                                                                    case 3:
                                                                        {
                                                                            ВидПР = 15;
                                                                            break;
                                                                        }
                                                                }
                                                            }
                                                            else
                                                                ВидПР = 8;
                                                            break;
                                                        }

                                                    // защита и сдачу ГЭК
                                                    case 57:
                                                        {
                                                            if (ТипКомиссии == 1)
                                                            {
                                                                switch (plds.Планы[0].КодУровняОбразования)
                                                                {
                                                                    case 1:
                                                                    case 2:
                                                                    case 7:
                                                                        {
                                                                            ВидПР = 7;
                                                                            break;
                                                                        }

                                                                    case 3:
                                                                        {
                                                                            ВидПР = 16;
                                                                            break;
                                                                        }
                                                                }
                                                            }
                                                            else
                                                                ВидПР = 10;
                                                            break;
                                                        }

                                                    case 58:
                                                        {
                                                            // For kind 58 only ТипКомиссии decides; the
                                                            // education level is not consulted.
                                                            if (ТипКомиссии == 1)
                                                                ВидПР = 28; // Рубежная аттестация
                                                            else
                                                                ВидПР = 29; // Итоговая аттестация
                                                            break;
                                                        }

                                                    case 59: // Руководство аспирантами и соискателями
                                                        {
                                                            ВидПР = 9;
                                                            break;
                                                        }

                                                    case 61: // Обучение в аспирантуре
                                                        {
                                                            ВидПР = 11;
                                                            break;
                                                        }
                                                }

                                                if (ВидПР > 0)
                                                {
                                                    // The base ПланыСпецРаботы row is inserted with
                                                    // plan, kind, line number and course. Its
                                                    // department, text, hours and students are filled in
                                                    // by the UPDATE after the split rows are read. The
                                                    // value ExecuteNonQuery returns is used as its Код
                                                    // for that UPDATE and for the department links.
                                                    var codeStroki = Global.ExecuteNonQuery("INSERT INTO ПланыСпецРаботы (КодПлана, КодВидаСпецРаботы, НомерСтроки, СдаетсяНаКурсе) VALUES (" + plds.Планы[0].Код + ", " + ВидПР + ", " + NumSpec + ", " + КурсТек + ")");
                                                    NumSpec = NumSpec + 1;
                                                    // The first split row supplies the base row's
                                                    // КодКафедры, its КонсультацииПо text, Часов from
                                                    // НормативНаСтуд rounded to two decimals, and
                                                    // Студентов. Without split rows these stay 0, empty,
                                                    // 0 and 0.
                                                    plds.ПланыРазбиения.DefaultView.RowFilter = "КодПланыНовыеЧасы = " + HRow["Код"];
                                                    if (plds.ПланыРазбиения.DefaultView.Count > 0)
                                                    {
                                                        if (plds.ПланыРазбиения.DefaultView[0]["КодКафедры"] != DBNull.Value)
                                                            ТекущияКафедра = Convert.ToInt32(plds.ПланыРазбиения.DefaultView[0]["КодКафедры"]);
                                                        // A DBNull Наименование prints as an empty string.
                                                        Текст = plds.ПланыРазбиения.DefaultView[0]["Наименование"].ToString() ?? "";
                                                        if (plds.ПланыРазбиения.DefaultView[0]["НормативНаСтуд"] != DBNull.Value)
                                                            Час = Math.Round(Convert.ToDouble(plds.ПланыРазбиения.DefaultView[0]["НормативНаСтуд"]), 2);
                                                        if (plds.ПланыРазбиения.DefaultView[0]["КоличествоСтудентов"] != DBNull.Value)
                                                            Студентов = Convert.ToInt32(plds.ПланыРазбиения.DefaultView[0]["КоличествоСтудентов"]);
                                                        bool First = true;
                                                        // Further split rows are used only when there are at
                                                        // least two. For kinds 5 to 8, 10, 14 to 16, 28 and
                                                        // 29, each split row after the first becomes another
                                                        // ПланыСпецРаботы row with its own department, text,
                                                        // hours and students. For every other kind, each
                                                        // split row, the first included, adds a
                                                        // ПланыСпецРаботыКафедры row tied to the base row.
                                                        // Example: three split rows under kind 7 give the
                                                        // base row plus two more, with NumSpec advancing by
                                                        // three; under kind 3 they give one base row and
                                                        // three department rows.
                                                        if (plds.ПланыРазбиения.DefaultView.Count > 1)
                                                        {
                                                            foreach (DataRowView HRow1 in plds.ПланыРазбиения.DefaultView)
                                                            {
                                                                var ТекКафедра = 0;
                                                                if (HRow1["КодКафедры"] != DBNull.Value)
                                                                    ТекКафедра = Convert.ToInt32(HRow1["КодКафедры"]);
                                                                var Стд = 0;
                                                                if (HRow1["КоличествоСтудентов"] != DBNull.Value)
                                                                    Стд = Convert.ToInt32(HRow1["КоличествоСтудентов"]);
                                                                var ТекстСтр = HRow1["Наименование"].ToString() ?? "";
                                                                double ЧасСтр = 0;
                                                                if (HRow1["НормативНаСтуд"] != DBNull.Value)
                                                                    ЧасСтр = Math.Round(Convert.ToDouble(HRow1["НормативНаСтуд"]), 2);
                                                                switch (ВидПР)
                                                                {
                                                                    case 7:
                                                                    case 10:
                                                                    case 16:
                                                                    case 5:
                                                                    case 14:
                                                                    case 6:
                                                                    case 15:
                                                                    case 8:
                                                                    case 28:
                                                                    case 29:
                                                                        {
                                                                            // The first split row is skipped because the base
                                                                            // row already carries its values; continue moves
                                                                            // straight to the next split row.
                                                                            if (First)
                                                                            {
                                                                                First = false;
                                                                                continue;
                                                                            }

                                                                            // Each extra row takes the next NumSpec, and its
                                                                            // text is quoted with single quotes doubled.
                                                                            Global.ExecuteNonQuery("INSERT INTO ПланыСпецРаботы (КодПлана, КодВидаСпецРаботы, НомерСтроки, СдаетсяНаКурсе, КодКафедры, КонсультацииПо, Часов, Студентов) VALUES (" + plds.Планы[0].Код + ", " + ВидПР + ", " + NumSpec + ", " + КурсТек + ", " + ТекКафедра + ", '" + ТекстСтр.Replace("'", "''") + "', " + ЧасСтр + ", " + Стд + ")");
                                                                            NumSpec = NumSpec + 1;
                                                                            break;
                                                                        }

                                                                    default:
                                                                        {
                                                                            // Department rows carry only the department and the
                                                                            // student count; the text and hours of these split
                                                                            // rows are not stored.
                                                                            Global.ExecuteNonQuery("INSERT INTO ПланыСпецРаботыКафедры (КодПланыСпецРаботы, КодКафедры, Студентов) VALUES (" + codeStroki + ", " + ТекКафедра + ", " + Стд + ")");
                                                                            break;
                                                                        }
                                                                }
                                                            }
                                                        }
                                                    }

                                                    // This UPDATE runs for every special work written,
                                                    // with or without split rows. The base row always
                                                    // ends with the first split row's values or with the
                                                    // zero defaults.
                                                    Global.ExecuteNonQuery("UPDATE ПланыСпецРаботы SET КодКафедры = " + ТекущияКафедра + ", КонсультацииПо = '" + Текст.Replace("'", "''") + "', Часов = " + Час + ", Студентов = " + Студентов + " WHERE Код = " + codeStroki);
                                                    plds.ПланыРазбиения.DefaultView.RowFilter = "";
                                                }
                                            }
                                        }

                                        // The hours filter is cleared after each semester, so the
                                        // next semester's filter starts from the full table.
                                        plds.ПланыНовыеЧасы.DefaultView.RowFilter = "";
                                    }

                                    break;
                                }
                        }
                    }

                    // Clearing after all courses leaves ПланыНовыеЧасы unfiltered for the next
                    // ПланыСтроки row and after the loop.
                    plds.ПланыНовыеЧасы.DefaultView.RowFilter = "";
                    // ПризнакНазванияРаздела is 0 for ТипОбъекта 2 and 4 and 1 for every other
                    // type.
                    int Code = 1;
                    if (PRow["ТипОбъекта"].ToString() == "2" || PRow["ТипОбъекта"].ToString() == "4")
                        Code = 0;
                    string FirstCycle = "";
                    // The three cycle fields are prefixes of ДисциплинаКод. ЦиклКод is the text
                    // before the last dot, Цикл the text before the first dot, and Компонент the
                    // first character. Example: "Б1.В.03" gives "Б1.В", "Б1" and "Б". A code
                    // without a dot, or whose only dot is its first character, leaves the first
                    // two empty; an empty code leaves all three empty.
                    if (PRow["ДисциплинаКод"].ToString().LastIndexOf('.') > 0)
                        FirstCycle = PRow["ДисциплинаКод"].ToString().Substring(0, PRow["ДисциплинаКод"].ToString().LastIndexOf('.'));
                    string SecondCycle = "";
                    if (PRow["ДисциплинаКод"].ToString().IndexOf('.') > 0)
                        SecondCycle = PRow["ДисциплинаКод"].ToString().Substring(0, PRow["ДисциплинаКод"].ToString().IndexOf('.'));
                    string Component = "";
                    if (PRow["ДисциплинаКод"].ToString().Length > 0)
                        Component = PRow["ДисциплинаКод"].ToString().Substring(0, 1);
                    // ЧасовПоГОСу takes the text of ЧасовПоЗЕТ, or NULL. ПризнакРаздела is 0 when
                    // the row has no parent or is of type 1, and 1 otherwise. Выборная is set for
                    // ВидОбъекта 2 and ДополнительнаяВыборная for 3. КоэффициентУникальности is
                    // forced to 1 and НомерСтрокиВБлоке to 0. Компетенции is the text GetCmpt
                    // returns for the row's Код.
                    Global.ExecuteNonQuery("UPDATE ПланыСтроки SET НомерСтроки = " + Num + ", НомерСтрокиВБлоке = 0, ЧасовПоГОСу = " + (PRow["ЧасовПоЗЕТ"] != DBNull.Value ? PRow["ЧасовПоЗЕТ"].ToString() : "NULL") + ", ЧасовСамостоятельнаяРабота = " + CountSam + ", КоэффициентУникальности = 1, ПризнакНазванияРаздела = " + Code + ", ПризнакРаздела = " + (PRow["КодРодителя"] == DBNull.Value || PRow["ТипОбъекта"].ToString() == "1" ? "0" : "1") + ", ЦиклКод = '" + FirstCycle.Replace("'", "''") + "', Выборная = " + (PRow["ВидОбъекта"].ToString() == "2" ? "1" : "0") + ", ДополнительнаяВыборная = " + (PRow["ВидОбъекта"].ToString() == "3" ? "1" : "0") + ", Цикл = '" + SecondCycle.Replace("'", "''") + "', Компонент = '" + Component.Replace("'", "''") + "', Компетенции = '" + GetCmpt(Convert.ToInt32(PRow["Код"])) + "' WHERE Код = " + PRow["Код"]);

                    // Num advances for every row, so line numbers follow the ДисциплинаКод sort
                    // with no gaps.
                    Num = Num + 1;
                }
            } // Try
            catch (Exception ex)
            {
                // Only the message is kept; the exception type and stack trace are dropped, and
                // statements already executed are not undone.
                mError = ex.Message;
            }
            // This statement and the next run after the try block on success and on failure alike.
            // The INSERT adds each distinct non-null Дисциплина from all ПланыСтроки rows, of any
            // plan, that has no entry yet in ПланыДисциплины.
            Global.ExecuteNonQuery("INSERT INTO ПланыДисциплины (Дисциплина) SELECT distinct Дисциплина FROM ПланыСтроки WHERE  NOT (Дисциплина IS NULL) AND NOT EXISTS (SELECT Дисциплина FROM ПланыДисциплины WHERE ПланыДисциплины.Дисциплина=ПланыСтроки.Дисциплина)");
            // Rows without КодДисциплины, and rows matched by the КодПлана condition, get the Код
            // of a ПланыДисциплины entry with the same name. TOP 1 without ORDER BY leaves the
            // choice among duplicate names to the server. A row whose Дисциплина is NULL gets
            // NULL.
            Global.ExecuteNonQuery("UPDATE ПланыСтроки SET КодДисциплины = (SELECT TOP 1 Код FROM ПланыДисциплины WHERE ПланыДисциплины.Дисциплина=ПланыСтроки.Дисциплина) WHERE  КодДисциплины IS NULL OR КодПлана = " + PRow.Код);
            // The empty string, or the caught message, is returned only after the dictionary
            // statements have run.
            return mError;
        }
    }
}
