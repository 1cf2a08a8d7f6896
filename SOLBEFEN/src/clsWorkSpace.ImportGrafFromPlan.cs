/*
 * Copies the calendar schedule of another workspace's plan into the current plan. This covers the
 * ПланыНовыеГрафики row, its ПланыГрафикиЯчейки cells and, for the date-based kind,
 * ПланыГрафикиСеместры. A chain of compatibility checks runs first; each failure shows a warning
 * through MsgBox when it is set and returns before any schedule data changes. The existing cells,
 * semester rows and HideElementGYP rows are then deleted, the header is copied, and source rows up
 * to the current number of courses are imported and re-keyed to the target schedule. When the
 * current plan has more courses than the source, cells with КодВидаДеятельности 13 are generated
 * for the extra courses. In the date-based case, UpdateFirstDateGYP records each generated
 * semester's start date.
 */
using System;
using System.Windows.Forms;
using System.Data;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Needs both plan rows and both parameter rows; with any of them missing it returns
        /// silently.
        /// </summary>
        private void ImportGrafFromPlan(clsWorkSpace sws)
        {
            if (PRow == null || PParamRow == null
                || sws == null || sws.PRow == null || sws.PParamRow == null) return;
            if (sws.PRow.IsКодГрафикаNull()) {
                if (MsgBox != null)
                    MsgBox("Ошибка операции", "В выбранном плане график отсутствует! Импорт невозможен.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Rejects the import when the semester counts per course differ, or when only one of
            // the plans has sessions. For example, ЧислоСессий 2 against 0 is rejected.
            if (PRow.СеместровНаКурсе != sws.PRow.СеместровНаКурсе || PRow.ЧислоСессий > 0 != sws.PRow.ЧислоСессий > 0) {
                if (MsgBox != null)
                    MsgBox("Ошибка операции", "График выбранного плана отличается типом календарного планирования. Импорт графика невозможен.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (Global.GetLevel(sws.PRow.КодУровняОбразования) != Global.GetLevel(PRow.КодУровняОбразования)) {
                if (MsgBox != null)
                    MsgBox("Ошибка операции", "Уровень образования выбранного плана отличается от текущего. Импорт графика невозможен.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // Level 1, 2 and 3 plans accept each other's schedules, while levels 7, 10 and 12 need
            // an identical level. Levels 4 and 6 reject a source with a higher ТипГОСа and TypeGYP
            // 1 when the current plan's ТипГОСа is 3.5. Any other level passes.
            switch(PRow.КодУровняОбразования) {
                case 1:
                case 2:
                case 3: 
                    if (sws.PRow.КодУровняОбразования != 2 && sws.PRow.КодУровняОбразования != 3 && sws.PRow.КодУровняОбразования != 1) {
                        if (MsgBox != null)
                            MsgBox("Ошибка операции", "Уровень образования выбранного плана отличается от текущего. Импорт графика невозможен.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                    break;
                case 7:
                case 10:
                case 12:
                    if (sws.PRow.КодУровняОбразования != PRow.КодУровняОбразования) {
                        if (MsgBox != null)
                            MsgBox("Ошибка операции", "Уровень образования выбранного плана отличается от текущего. Импорт графика невозможен.", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                    break;
                case 4:
                case 6:
                    if (PRow.ТипГОСа == 3.5 && sws.PRow.ТипГОСа > 3.5 && !sws.PParamRow.IsTypeGYPNull() && sws.PParamRow.TypeGYP == 1) {
                        if (MsgBox != null)
                            MsgBox("Ошибка операции", "Импорт графика невозможен, так как в планы ФГОС-3+ нельзя импортировать фактический календарный график.",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                    break;
            }
            // These two settings are copied before the row1 null check, so they change even when
            // the source schedule row is not found.
            PParamRow["TypeGYP"] = sws.PParamRow["TypeGYP"];
            PParamRow["IsSevenDaysInLastWeekGYP"] = sws.PParamRow["IsSevenDaysInLastWeekGYP"];
            dsSOLBEFEN.ПланыНовыеГрафикиRow row1 = sws.plds.ПланыНовыеГрафики.FindByКод(sws.PRow.КодГрафика);
            dsSOLBEFEN.ПланыНовыеГрафикиRow row2 = plds.ПланыНовыеГрафики.FindByКод(PRow.КодГрафика);
            if (row1 == null) return;
            // When the current plan has no schedule row, a new one with КоличествоЧастейВНеделе 6
            // is created and PRow.КодГрафика is pointed at it.
            if (row2 == null) {
                row2 = plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
                row2.КоличествоЧастейВНеделе = 6;
                plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(row2);
                PRow.КодГрафика = row2.Код;
            }
            bool EnforceConstraints = plds.EnforceConstraints;
            plds.EnforceConstraints = false;
            // The loops delete backwards, because deleting an added row removes it from the
            // collection and would shift later indexes.
            for (int i = plds.HideElementGYP.Count - 1; i >= 0; i--)
                plds.HideElementGYP[i].Delete();
            for (int i = plds.ПланыГрафикиЯчейки.Count - 1; i >= 0; i--)
                plds.ПланыГрафикиЯчейки[i].Delete();
            for (int i = plds.ПланыГрафикиСеместры.Count - 1; i >= 0; i--)
                plds.ПланыГрафикиСеместры[i].Delete();
            Global.ImportDataRow(row1, row2, null, false, false);
            // TypeGYP selects the kind: null or 0 means week-based cells, and any other value
            // means date-based cells plus semester rows.
            bool isFactGYP = !sws.PParamRow.IsTypeGYPNull() && sws.PParamRow.TypeGYP != 0;
            // In the week-based case the last course keeps only cells that end by week 53. With
            // ЧислоКурсов 4, courses 1–3 are copied whole, and course 4 only where
            // НомерПервойНедели+НомерНедели ≤ 53.
            string str = (!isFactGYP) ?
                "КодГрафика = " + sws.PRow.КодГрафика + " AND (Курс < " + PRow.ЧислоКурсов + " OR (Курс = " + PRow.ЧислоКурсов +
                " AND (НомерПервойНедели + НомерНедели) <= 53))" :
                "КодГрафика = " + sws.PRow.КодГрафика + " AND Курс <= " + PRow.ЧислоКурсов;
            foreach (DataRow dRow in sws.plds.ПланыГрафикиЯчейки.Select(str)) {
                // КодГрафика is cleared on the source row before the copy; the loop below then
                // stamps every live target cell with row2.Код.
                dRow["КодГрафика"] = DBNull.Value;
                Global.ImportRow(dRow, plds.ПланыГрафикиЯчейки, null, false);
            }
            foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow rw in plds.ПланыГрафикиЯчейки) {
                if (rw.RowState != DataRowState.Deleted) rw.КодГрафика = row2.Код;
            }

            if (!isFactGYP) {
                // Each missing course gets 52 one-week cells. With 2 semesters per course, 52/2 =
                // 26: weeks 1–25 give semester 1, and weeks 26–52 give semester 2, since 52/26+1 =
                // 3 is clamped to 2. On a semester change nweek becomes i, so week 26 is stored as
                // НомерПервойНедели 26, НомерНедели 1.
                if (sws.PRow.ЧислоКурсов < PRow.ЧислоКурсов) {
                    dsSOLBEFEN.ПланыГрафикиЯчейкиRow rw = null;
                    int semestr = 1; int lastSemestr = semestr; short nweek = 1;
                    for (int kurs = sws.PRow.ЧислоКурсов + 1; kurs <= PRow.ЧислоКурсов; kurs++) {
                        semestr = 1; lastSemestr = 1; nweek = 1;
                        for (int i = 1; i <= 52; i++) {
                            //section for add new rows
                            rw = plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
                            rw.КодГрафика = row2.Код;
                            rw.КодВидаДеятельности = 13;
                            rw.КоличествоЧастейВНеделе = 1;
                            rw.Курс = (short)kurs;
                            rw.НомерЧастиНедели = 1;
                            semestr = i / (52 / PRow.СеместровНаКурсе) + 1;
                            if (semestr <= 0) semestr = 1;
                            if (semestr > PRow.СеместровНаКурсе) semestr = PRow.СеместровНаКурсе;
                            rw.Семестр = (byte)semestr;
                            if (lastSemestr != semestr) {
                                lastSemestr = semestr;
                                nweek = (short)i;
                            }
                            rw.НомерПервойНедели = nweek;
                            rw.НомерНедели = (short)(i - nweek + 1);
                            rw.Переаттестована = false;
                            plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rw);
                        }
                    }
                }
            }
            else {
                // Date-based semester rows of courses up to ЧислоКурсов are copied and re-keyed in
                // the same way as the cells.
                DataRow[] rows = sws.plds.ПланыГрафикиСеместры.Select("КодГрафика = " + sws.PRow.КодГрафика + " AND Курс <= " + PRow.ЧислоКурсов);
                for (int i = 0; i < rows.Length; i++) {
                    DataRow row = rows[i];
                    row["КодГрафика"] = DBNull.Value;
                    Global.ImportRow(row, plds.ПланыГрафикиСеместры, null, false);
                }
                foreach (dsSOLBEFEN.ПланыГрафикиСеместрыRow rw1 in plds.ПланыГрафикиСеместры) {
                    if (rw1.RowState != DataRowState.Deleted) rw1.КодГрафика = row2.Код;
                }
                //section for add new rows
                if (sws.PRow.ЧислоКурсов < PRow.ЧислоКурсов) {
                    dsSOLBEFEN.ПланыГрафикиЯчейкиRow rw = null;
                    int semestr = 1; int lastSemestr = semestr; short nweek = 1;
                    DateTime dt = new DateTime();
                    // Generation continues from the day after the latest DateElementGYP of the
                    // highest course now in the target cells, and starts at the course after that
                    // one.
                    int lastCourse1 = Convert.ToInt32(Global.GetValueIsDBNull(plds.ПланыГрафикиЯчейки.Compute("Max(Курс)", "")));
                    object computeValue = plds.ПланыГрафикиЯчейки.Compute("Max(DateElementGYP)", "Курс = " + lastCourse1);
                    if (computeValue != null && !(computeValue is DBNull)) dt = Convert.ToDateTime(computeValue);
                    dt = dt.AddDays(1);
                    for (int kurs = lastCourse1 + 1; kurs <= PRow.ЧислоКурсов; kurs++) {
                        DateTime CourseStartDate = dt;
                        // A course spans 364 days, or 365 when the February it could cross is in a
                        // leap year. A start after February checks the next year. For example, a
                        // September start before a leap year gives 365 days.
                        DateTime CourseEndDate = DateTime.IsLeapYear(CourseStartDate.Month > 2 ? CourseStartDate.Year + 1 : CourseStartDate.Year) ? CourseStartDate.AddDays(365) : CourseStartDate.AddDays(364);
                        semestr = 1; lastSemestr = 1; nweek = 1;
                        // The first semester's start date is recorded at the course start, before
                        // any cell is made.
                        UpdateFirstDateGYP(kurs, semestr, CourseStartDate);
                        // Up to 53 iterations per course, stopping at the course end; a Sunday is
                        // skipped to the following Monday. A Tuesday–Saturday start, or fewer than
                        // six days left, yields one cell per day through Saturday, with
                        // НомерЧастиНедели as the day-of-week number 1–6. A Monday with room for a
                        // full week yields one whole-week cell and advances 7 days.
                        for (int i = 1; i <= 53; i++) {
                            if (dt > CourseEndDate) break;
                            if (dt.DayOfWeek == DayOfWeek.Sunday) dt = dt.AddDays(1);
                            if (dt.DayOfWeek > DayOfWeek.Monday || dt.AddDays(5) > CourseEndDate) {
                                for (int j = (int)dt.DayOfWeek; j <= (int)DayOfWeek.Saturday; j++) {
                                    if (dt > CourseEndDate) break;
                                    //section for add new rows
                                    rw = plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
                                    rw.КодГрафика = row2.Код;
                                    rw.КодВидаДеятельности = 13;
                                    rw.КоличествоЧастейВНеделе = 6;
                                    rw.Курс = (short)kurs;
                                    rw.НомерЧастиНедели = (byte)j;
                                    rw.DateElementGYP = dt;
                                    // The divisor is 53 here, so 2 semesters per course still
                                    // split at week 26 (53/2 = 26).
                                    semestr = i / (53 / PRow.СеместровНаКурсе) + 1;
                                    if (semestr <= 0) semestr = 1;
                                    if (semestr > PRow.СеместровНаКурсе) semestr = PRow.СеместровНаКурсе;
                                    rw.Семестр = (byte)semestr;
                                    if (lastSemestr != semestr) {
                                        lastSemestr = semestr;
                                        nweek = (short)i;
                                        // The date of the first cell in a new semester becomes
                                        // that semester's ДатаНачала.
                                        UpdateFirstDateGYP(kurs, semestr, dt);
                                    }
                                    rw.НомерПервойНедели = nweek;
                                    rw.НомерНедели = (short)(i - nweek + 1);
                                    rw.Переаттестована = false;
                                    plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rw);
                                    dt = dt.AddDays(1);
                                }
                            }
                            else {
                                //section for add new rows
                                rw = plds.ПланыГрафикиЯчейки.NewПланыГрафикиЯчейкиRow();
                                rw.КодГрафика = row2.Код;
                                rw.КодВидаДеятельности = 13;
                                rw.КоличествоЧастейВНеделе = 1;
                                rw.Курс = (short)kurs;
                                rw.НомерЧастиНедели = 1;
                                rw.DateElementGYP = dt;
                                semestr = i / (53 / PRow.СеместровНаКурсе) + 1;
                                if (semestr <= 0) semestr = 1;
                                if (semestr > PRow.СеместровНаКурсе) semestr = PRow.СеместровНаКурсе;
                                rw.Семестр = (byte)semestr;
                                if (lastSemestr != semestr) {
                                    lastSemestr = semestr;
                                    nweek = (short)i;
                                    UpdateFirstDateGYP(kurs, semestr, dt);
                                }
                                rw.НомерПервойНедели = nweek;
                                rw.НомерНедели = (short)(i - nweek + 1);
                                rw.Переаттестована = false;
                                plds.ПланыГрафикиЯчейки.AddПланыГрафикиЯчейкиRow(rw);
                                dt = dt.AddDays(7);
                            }
                        }
                        // Clamps the next course's start to the day after this course ends, so
                        // daily cells written past the end do not shift it further.
                        if (dt > CourseEndDate.AddDays(1)) dt = CourseEndDate.AddDays(1);
                    }
                }
            }
            plds.EnforceConstraints = EnforceConstraints;
        }
        /// <summary>
        /// Creates or updates the ПланыГрафикиСеместры row for the current schedule, course and
        /// semester. A new row gets ДлиннаяПерваяНеделя true when the date is a Sunday; for an
        /// existing row only the first match's ДатаНачала is overwritten.
        /// </summary>
        private void UpdateFirstDateGYP(int vCourse, int vImestr, DateTime vFirstDate) {
            if (PRow == null) return;
            dsSOLBEFEN.ПланыГрафикиСеместрыRow rw = null;
            DataRow[] rows = plds.ПланыГрафикиСеместры.Select("КодГрафика=" + PRow.КодГрафика + " and Курс=" + vCourse + " and Семестр=" + vImestr);
            if (rows.Length == 0) {
                rw = plds.ПланыГрафикиСеместры.NewПланыГрафикиСеместрыRow();
                rw.КодГрафика = PRow.КодГрафика;
                rw.Курс = vCourse;
                rw.Семестр = vImestr;
                rw.ДатаНачала = vFirstDate;
                if (vFirstDate.DayOfWeek == DayOfWeek.Sunday) rw.ДлиннаяПерваяНеделя = true;
                plds.ПланыГрафикиСеместры.AddПланыГрафикиСеместрыRow(rw);
            }
            else rows[0]["ДатаНачала"] = vFirstDate;
        }
    }
}
