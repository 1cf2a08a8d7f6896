/*
 * Shows practice rows of ПланыНовыеЧасы in a banded master grid grouped by ВидПрактики, with the
 * ПланыРазбиения rows of each practice in a detail grid linked by the
 * FK_ПланыРазбиения_ПланыНовыеЧасы relation. FillData has to run first: it stores ws and the
 * profile, sets captions and widths, binds the lookups, creates empty split rows and then filters
 * and binds the data, recomputing Трудоемкость for each split and its parent. Editing a detail
 * cell goes through ShowingEditor, ValidatingEditor, CellValueChanging and CellValueChanged, which
 * recompute Трудоемкость and refresh the summaries. The custom summary handler shares sumfield and
 * sumDays across its phases and compares actual totals with plan totals from PlanWeeks_Sum and
 * PlanDays_Sum, where one week counts as 6 and one day as 1. The custom draw handlers shade cells
 * and put an error icon on mismatches.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Windows.Forms;
using SOLBEFEN;
using DevExpress.Utils;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.BandedGrid;
using DevExpress.XtraGrid.Views.BandedGrid.ViewInfo;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraGrid.Columns;
using static SOLBEFEN.dsSOLBEFEN;
using DRANOLOR.classes;

namespace DRANOLOR.ucontrols
{
    public partial class ucPractice : UserControl
    {
        /// <summary>
        /// Set by FillData and cleared by Clear. Only the check-box handlers test it for null; the
        /// grid handlers and the public calculation methods use it directly, so they depend on
        /// FillData having received a workspace.
        /// </summary>
        private clsWorkSpace ws;
        /// <summary>
        /// Caption of the head-count band. RunDesigner replaces it according to ws.EduForm.
        /// </summary>
        private string stud_ = "Студ.";
        /// <summary>
        /// Caption of the per-person hours band. RunDesigner also uses it to build the "в неделю"
        /// caption of the neighbouring band.
        /// </summary>
        private string stud_name = "на студента";
        /// <summary>
        /// Filled by GetChildRowsHandles. Each call replaces it with a new list, so earlier results
        /// are not kept.
        /// </summary>
        private List<int> childRows = new List<int>();
        /// <summary>
        /// Profile code from FillData. UpdateData passes it to ws.DefFilterOOPCode to narrow the
        /// ПланыСтроки rows it selects. Defaults to 0.
        /// </summary>
        private int Profile = 0;
        /// <summary>
        /// Running total shared by the phases of gvPractices_CustomSummaryCalculate. It is reset at
        /// Start and again after the default branch of Finalize writes it out, so it only holds a
        /// valid total within one summary item's pass.
        /// </summary>
        private int sumfield = 0;
        /// <summary>
        /// Collects the Дней values of summed split rows during Calculate. In Finalize, whole
        /// groups of six days are carried into the week total; for example, 8 days adds 1 week.
        /// </summary>
        private int sumDays = 0;

        public ucPractice()
        {
            // The designer must have built the columns first, because ChangeMinSize measures their
            // widths.
            InitializeComponent();
            // Sizes the control to the total width of the visible columns right away, so a parent
            // panel or tab page gets its scroll size before any data arrives.
            ChangeMinSize();
        }
        public void Clear()
        {
            // Unbinds the grid and forgets the workspace. FillData must be called again before any
            // handler that reads ws runs.
            gcPractices.DataSource = null;
            ws = null;
        }

        public bool Lock
        {
            // The lock screen's visibility is the lock state itself; no separate flag is kept.
            get { return ucLockScreen1.Visible; }
            set
            {
                // The lock screen, the bar and the grid switch together, so exactly one of the
                // lock screen and the grid is visible at any time.
                this.ucLockScreen1.Visible = value;
                this.bar1.Visible = !value;
                this.gcPractices.Visible = !value;
                // Both the lock screen and the grid are docked with Fill, so bringing the lock
                // screen to the front makes sure it covers the grid area.
                if (ucLockScreen1.Visible) ucLockScreen1.BringToFront();
            }
        }

        // инициализация контрола данными (включать/отключать некоторые столбцы из разбиений)
        public void FillData(clsWorkSpace ws, int ProfID = 0, bool isFillKaf = false)
        {
            // The workspace and profile are stored before the guard, so a null workspace still
            // replaces the previous one and leaves the control without data to work on.
            this.ws = ws;
            this.Profile = ProfID;
            if (ws == null || ws.PRow == null) return;
            // Captions and detail column widths are set before binding, so the detail views are
            // created with the final layout.
            RunDesigner();

            // Maps the stored Дней value to a fraction of a six-day week; for example, ID 3 is
            // shown as "1/2". ID 0 shows as empty, matching how the detail grid blanks zeros.
            DataTable dtDays = new DataTable("Days");
            dtDays.Columns.Add("ID", Type.GetType("System.Int32"));
            dtDays.Columns.Add("Value", Type.GetType("System.String"));
            dtDays.Rows.Add(0, "");
            dtDays.Rows.Add(1, "1/6");
            dtDays.Rows.Add(2, "1/3");
            dtDays.Rows.Add(3, "1/2");
            dtDays.Rows.Add(4, "2/3");
            dtDays.Rows.Add(5, "5/6");

            // A blank NullText keeps split rows without an image from showing placeholder text in
            // the delete column.
            RepositoryItemPictureEdit1.NullText = " ";
            RepositoryItemPictureEdit1.SizeMode = PictureSizeMode.Squeeze;

            // The practice-type lookup shows Наименование and stores Код, so the ВидПрактики group
            // rows display names rather than codes.
            RepositoryItemLookUpEditVidPr.DataSource = ws.plds.СправочникВидыПрактик;
            RepositoryItemLookUpEditVidPr.DisplayMember = ws.plds.СправочникВидыПрактик.НаименованиеColumn.ColumnName;
            RepositoryItemLookUpEditVidPr.ValueMember = ws.plds.СправочникВидыПрактик.КодColumn.ColumnName;

            RepositoryItemLookUpEditDays.DataSource = dtDays;
            RepositoryItemLookUpEditDays.DisplayMember = "Value";
            RepositoryItemLookUpEditDays.ValueMember = "ID";

            // Called before the empty splits are created and before binding. UpdateData and the
            // summaries read the tables only after this call.
            ws.CalculateWDforDiffPr();
            // Split rows with a zero department must exist before binding. Otherwise a practice
            // has no detail row for the user to start entering values in.
            InitEmpyRazd();
            // Registers gvPrDistr as the detail view for the same relation name that UpdateData
            // and the custom summary use with GetChildRows.
            gvPractices.ChildGridLevelName = "FK_ПланыРазбиения_ПланыНовыеЧасы";
            gvPractices.GridControl.LevelTree.Nodes.Add("FK_ПланыРазбиения_ПланыНовыеЧасы", gvPrDistr);
            // Binding happens last, after the lookups, split rows and detail level are in place.
            UpdateData();
        }

        // обновление данных
        private void UpdateData()
        {
            // A separate DataView is used, so the row filter below limits only this grid and not
            // the underlying table.
            DataView dv = new DataView(ws.plds.ПланыНовыеЧасы);
            // Picks plan lines with ТипОбъекта 3 and ВидОбъекта 1 or 2 that are not hidden from
            // this tab and pass the profile filter from ws.DefFilterOOPCode.
            DataRow[] _dr = ws.plds.ПланыСтроки.Select("ТипОбъекта=" + 3 + " and HideInTabPract <> 1 and (ВидОбъекта=" + 1 + " or ВидОбъекта=" + 2 + ") and " + ws.DefFilterOOPCode("КодООП", Profile));
            // Starts a filter on КодВидаРаботы 51. An open parenthesis is added only when at least
            // one plan line was found.
            string filter = "КодВидаРаботы=" + 51 + (_dr.Length != 0 ? " and (" : "");
            foreach (DataRow row in _dr)
            {
                // When the last character is "(", this is the first term, so no "or" is added.
                // With codes 7 and 9 the result is "КодВидаРаботы=51 and (КодОбъекта=7 or
                // КодОбъекта=9)".
                filter += (filter.Substring(filter.Length - 1, 1) == "(" ? "КодОбъекта=" : " or КодОбъекта=") + row["Код"].ToString();
            }
            // With no matching plan lines the filter becomes "1 = 0", so the grid shows nothing
            // instead of every row with work type 51.
            if (_dr.Length != 0)
                filter += ")";
            else
                filter = "1 = 0";
            dv.RowFilter = filter;

            // The binding comes before the loop, so the loop can walk the grid's row handles.
            gvPractices.GridControl.DataSource = dv;
            // разворачиваем строки только для тех, которые есть в таблице ПланыРазбиения
            for (int rHandle = 0; rHandle < gvPractices.DataRowCount; rHandle++)
            {
                // Row handles 0 to DataRowCount-1 are data rows in grid order. The cast gives null
                // for anything that is not a typed ПланыНовыеЧасы row.
                ПланыНовыеЧасыRow _nc = gvPractices.GetDataRow(rHandle) as ПланыНовыеЧасыRow;
                if (_nc != null)
                {
                    // Only when the PrKafFromPlan parameter is set and true does the department of
                    // the plan line get copied into the splits.
                    if (!ws.PParamRow.IsPrKafFromPlanNull() && ws.PParamRow.PrKafFromPlan)
                    {
                        // Looks up the plan line of this practice through КодОбъекта.
                        ПланыСтрокиRow _psRow = ws.plds.ПланыСтроки.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(_nc["КодОбъекта"]));
                        // The copy happens only if the plan line has a department and no split
                        // with a nonzero department exists yet. If the user has already assigned
                        // one, nothing is overwritten.
                        if (!_psRow.IsКодКафедрыNull() && ws.plds.ПланыРазбиения.Select(
                                "КодПланыНовыеЧасы=" + _nc["Код"].ToString() + " and IsNull(КодКафедры,0)<>0").Length == 0)
                        {
                            //Если в плане указана кафедра, но ее нет в распределении, то создаем или корректируем нулевое КодКафедры
                            DataRow[] r = ws.plds.ПланыРазбиения.Select(
                                "КодПланыНовыеЧасы=" + _nc["Код"].ToString() + " and IsNull(КодКафедры,0)=0");
                            // With no zero-department split, a new split is added with the plan's
                            // department. Otherwise the first zero row takes the department in
                            // place, so no extra row is created.
                            if (r.Length == 0)
                                ws.AddDistr(_nc.Код, _psRow.КодКафедры, 0, 0, 0, 0, 0, 0, 0, false);
                            else ((ПланыРазбиенияRow)r[0]).КодКафедры = _psRow.КодКафедры;
                        }
                    }
                    // Called for every shown practice, whatever the department setting.
                    ws.AddNullKafRow((int)_nc["Код"]);
                    // Recomputes each split's Трудоемкость and then rolls the sum up to the
                    // practice, so loaded data matches the current formula.
                    foreach (ПланыРазбиенияRow row in _nc.GetПланыРазбиенияRows())
                    {
                        CalculateTrud((int)row["Код"]);
                        UpdateTrud(row);
                    }
                    // Only practices that have split rows are expanded; a master row with no
                    // details stays collapsed.
                    if (!gvPractices.IsMasterRowEmpty(rHandle)) gvPractices.SetMasterRowExpanded(rHandle, true);
                }
            }//endfor
        }
        // ищет минимально возможную ширину контрола, равную сумме ширин видимых колонок
        private int MinWidth()
        {
            // Adds the widths of columns with a nonnegative VisibleIndex and then 40 more. For
            // example, columns of 300, 40 and 40 give 420.
            int _width = 0;
            foreach (GridColumn col in gvPractices.Columns)
            {
                if (col.VisibleIndex >= 0) 
                    _width += col.Width;
            }
            return _width+40;
        }
        // устанавливает минимальный размер комонента
        public void ChangeMinSize()
        {
            // The height is fixed at 200. The width follows the visible columns, so showing or
            // hiding columns changes it.
            this.MinimumSize = new System.Drawing.Size(MinWidth(), 200);
            // The grid gets the same minimum, so it cannot be squeezed narrower than its columns.
            gcPractices.MinimumSize = this.MinimumSize;
            // The control is set to exactly its minimum size and does not keep a larger earlier
            // size.
            this.Size = this.MinimumSize;
            // The parent gets the same scroll minimum, so a narrow window scrolls instead of
            // clipping columns.
            if (this.Parent != null)
            {
                // GetType() is compared exactly, so a class derived from TabPage or Panel is not
                // matched and its scroll size is left as it is.
                if (this.Parent.GetType() == typeof(TabPage))
                    (this.Parent as TabPage).AutoScrollMinSize = this.MinimumSize;
                else if (this.Parent.GetType() == typeof(Panel))
                    (this.Parent as Panel).AutoScrollMinSize = this.MinimumSize;
            }
        }
        //создает после открытия пустые разбиения, чтобы их можно было корректировать
        public void InitEmpyRazd()
        {
            // Works on every plan line with ТипОбъекта 3 that is not a distributed practice,
            // regardless of the profile filter UpdateData applies.
            ПланыСтрокиDataTable _tb = ws.plds.ПланыСтроки;
            DataRow[] _drow = _tb.Select("ТипОбъекта=" + 3 + " and РассредПрактика=false");
            foreach (DataRow _r in _drow)
            {
                // Each row of ПланыНовыеЧасы for the line with work type 51 is considered
                // separately.
                foreach (ПланыНовыеЧасыRow _nc in ws.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + _r["Код"].ToString() + " and КодВидаРаботы=" + 51))
                {
                    // Rows with no Семестр are skipped. A zero-department split is added only when
                    // none exists, so repeated calls add no duplicates. The new split copies the
                    // row's Недель and Дней.
                    if (!Convert.IsDBNull(_nc["Семестр"]) && ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + _nc["Код"].ToString() + " and IsNull(КодКафедры,0)=0 ").Length == 0)
                        ws.AddDistr((int)_nc["Код"], 0, 0, 0, 0, 0, 0, (int)SOLBEFEN.Global.GetValueIsDBNull(_nc["Недель"]), (int)SOLBEFEN.Global.GetValueIsDBNull(_nc["Дней"]), false);
                }
            }
        }

        // подсчет трудоемкости строки
        public void CalculateTrud(int IdDistr)
        {
            // The split is found by its primary key. Its stored fields give the labour figure,
            // with the subgroup count fixed at 1.
            ПланыРазбиенияRow row = ws.plds.ПланыРазбиения.FindByКод(IdDistr);
            // With the count at 1, the subgroup norms are added once.
            int SubGroupCount = 1;
            // Трудоемкость is the head count times the per-person norm, plus the subgroup norm,
            // plus the weekly norms times the duration in weeks (Недель*6+Дней, divided by 6),
            // rounded to two decimals. For example, 10 people, norms 2 and 5, weekly norms 1 and
            // 3, 2 weeks and 3 days give 20+5+13*2.5 = 57.5.
            decimal _Trudoemkost = (decimal)(SOLBEFEN.Global.GetValueIsDBNull(row["КоличествоСтудентов"]) * SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаСтуд"])
                + SubGroupCount * SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаПодгр"])
                + Math.Round((double)((SOLBEFEN.Global.GetValueIsDBNull(row["КоличествоСтудентов"]) * SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаСтудВНед"])
                + SubGroupCount * SOLBEFEN.Global.GetValueIsDBNull(row["НормативНаПодгрВНед"])) * (SOLBEFEN.Global.GetValueIsDBNull(row["Недель"]) * 6f + SOLBEFEN.Global.GetValueIsDBNull(row["Дней"])) / 6f * 100f)) / 100d);
            // The field is written only when the value changed, so an unchanged row is not
            // rewritten or marked as edited.
            if ((decimal)SOLBEFEN.Global.GetValueIsDBNull(row["Трудоемкость"]) != _Trudoemkost) 
                row["Трудоемкость"] = SOLBEFEN.Global.SetValueIsDBNull(_Trudoemkost, typeof(decimal));
        }

        // Расчет итоговой суммы Нетто недель практик для семестра, курса или всего обучения
        // name="WithoutHidePr" - не включать в расчет скрытые практики
        public int PlanCWE_Sum(int c, int i, int vTypePr = 0, int vIDProfil = 0, bool WithoutHidePr = false)
        {
            // Counts in days, where a week is six; the callers split the total back into weeks and
            // days.
            int sum = 0;
            int weeks = 0;
            int days = 0;
            // With no profile given, the workspace's active profile code from PRow is used.
            int IDProfil = vIDProfil == 0 ? (int)SOLBEFEN.Global.GetValueIsDBNull(ws.PRow["КодАктивногоООП"]) : vIDProfil;

            ПланыСтрокиDataTable _tb = ws.plds.ПланыСтроки;
            // The plan lines counted have ТипОбъекта 3. ТипОбъекта 6 lines are added when vTypePr
            // is 15 and ДвИГА is unset or false, or 16 and ГвИГА is unset or false. Lines with
            // ВидОбъекта 3 are left out. КодООП must match either profile, with null read as 0.
            // Distributed practices are excluded, and hidden ones too when requested.
            DataRow[] _drow = _tb.Select("(ТипОбъекта=" + 3 + (((vTypePr == 15 && (ws.PRow.IsДвИГАNull() || !ws.PRow.ДвИГА)) || (vTypePr == 16 && (ws.PRow.IsГвИГАNull() || !ws.PRow.ГвИГА))) ? " or ТипОбъекта=" + 6 : "") + ") and ВидОбъекта<>" + 3 + ((vTypePr == 0) ? "" : " and ВидПрактики=" + vTypePr) + " and (IsNull(КодООП,0) = " + IDProfil + " or IsNull(КодООП,0)=" + SOLBEFEN.Global.GetValueIsDBNull(ws.PRow["КодООП"]).ToString() + ") and РассредПрактика=false and Дисциплина<>''" + (WithoutHidePr ? " and Not HideInTabPract" : ""));
            foreach (ПланыСтрокиRow _tr in _drow)
            {
                // если данная работа учитывается в плане
                if (_tr["СчитатьВПлане"] != DBNull.Value && (bool)_tr["СчитатьВПлане"])
                {
                    // Only the first row of ПланыНовыеЧасы with work type 51, hour type 1 and the
                    // given course and semester is counted for each plan line.
                    DataRow[] _dr = ws.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + _tr.Код + " and КодВидаРаботы=" + 51 + " and КодТипаЧасов=1 and Курс=" + c + " and Семестр=" + i);
                    if (_dr.Length > 0)
                    {
                        weeks += (int)SOLBEFEN.Global.GetValueIsDBNull(_dr[0]["Недель"]);
                        days += (int)SOLBEFEN.Global.GetValueIsDBNull(_dr[0]["Дней"]);
                    }
                }
            }
            // For example, 3 weeks and 2 days from the selected lines give 3*6+2 = 20.
            sum += weeks * 6 + days;
            return sum;
        }

        //тестовая функция для вывода общего итога по плану по типу практики
        public int PlanWeeks_Sum(int c = 0, int i = 0, int vTypePr = 0, bool WithDiff = true, bool WithoutHidePr = false)
        {
            // With c and i both 0, it covers every course and semester. With only i at 0, it
            // covers every semester of course c. Otherwise it covers a single course and semester.
            int sum = 0;
            if (c == 0 && i == 0)
            {
                for (int course = 1; course <= ws.CountC; course++)
                    for (int sem = 1; sem <= ws.CountI(); sem++)
                    {
                        // The profile argument 0 makes PlanCWE_Sum use the active profile.
                        // Distributed practices are added only when WithDiff is set.
                        sum += PlanCWE_Sum(course, sem, vTypePr, 0, WithoutHidePr);
                        if (WithDiff)
                            sum += PlanCWE_Dif(vTypePr, course, sem, WithoutHidePr);
                    }
            }
            else
            {
                if (i == 0)
                    for (int sem = 1; sem <= ws.CountI(); sem++)
                    {
                        sum += PlanCWE_Sum(c, sem, vTypePr, 0, WithoutHidePr);
                        if (WithDiff)
                            sum += PlanCWE_Dif(vTypePr, c, sem, WithoutHidePr);
                    }
                else
                {
                    sum = PlanCWE_Sum(c, i, vTypePr, 0, WithoutHidePr);
                    if (WithDiff)
                        sum += PlanCWE_Dif(vTypePr, c, i, WithoutHidePr);
                }
            }
            // Integer division keeps whole weeks only; a total of 20 gives 3, and PlanDays_Sum
            // returns the remaining 2.
            return (sum / 6);
        }

        //тестовая функция для вывода общего итога по плану по типу практики
        public int PlanDays_Sum(int c = 0, int i = 0, int vTypePr = 0, bool WithDiff = true, bool WithoutHidePr = false)
        {
            // Builds the same day total as PlanWeeks_Sum, over the same course and semester
            // ranges.
            int sum = 0;
            if (c == 0 && i == 0)
            {
                for (int course = 1; course <= ws.CountC; course++)
                    for (int sem = 1; sem <= ws.CountI(); sem++)
                    {
                        sum += PlanCWE_Sum(course, sem, vTypePr, 0, WithoutHidePr);
                        if (WithDiff)
                            sum += PlanCWE_Dif(vTypePr, course, sem, WithoutHidePr);
                    }
            }
            else
            {
                if (i == 0)
                    for (int sem = 1; sem <= ws.CountI(); sem++)
                    {
                        sum += PlanCWE_Sum(c, sem, vTypePr, 0, WithoutHidePr);
                        if (WithDiff)
                            sum += PlanCWE_Dif(vTypePr, c, sem, WithoutHidePr);
                    }
                else
                {
                    sum = PlanCWE_Sum(c, i, vTypePr, 0, WithoutHidePr);
                    if (WithDiff)
                        sum += PlanCWE_Dif(vTypePr, c, i, WithoutHidePr);
                }
            }
            // The remainder gives the leftover days below a full week; a total of 20 gives 2,
            // which the summary shows as "1/3".
            return (sum % 6);
        }

        // Добавляет в итоговую сумму расчетного плана рассредоточенные практики
        // name="WithoutHidePr" - не включать в расчет скрытые практики
        public int PlanCWE_Dif(int code, int c, int i, bool WithoutHidePr = false)
        {
            // code filters by ВидПрактики, and 0 means every practice type. The result is in the
            // same six-per-week units as PlanCWE_Sum, since the callers add the two together.
            decimal val = 0;
            // Selects distributed practices counted in the plan, using ws.DefFilterOOPCode with no
            // profile argument, and leaves out hidden ones when requested.
            DataRow[] _drow = ws.plds.ПланыСтроки.Select("СчитатьВПлане = 1 AND РассредПрактика = 1" + (code != 0 ? " AND ВидПрактики = " + code : "") + " AND " + ws.DefFilterOOPCode("КодООП") + (WithoutHidePr ? " and Not HideInTabPract" : ""));
            if (_drow.Length > 0)
            {
                // перебираем и расчитываем сумму
                string where = "";
                // Builds a comma-separated code list for the IN clause below; codes 7 and 9 give
                // "7, 9".
                foreach (DataRow _r in _drow)
                {
                    where += (where != "" ? ", " : "") + _r["Код"].ToString();
                }
                if (where == "")
                    return 0;
                // Sums Количество over the course and semester for hour type 1. The work type is
                // 1000 when there are no parameters or IsWithoutZE is set, and 50 otherwise. An
                // empty sum passes through GetValueIsDBNull before the cast.
                val = (decimal)SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ПланыНовыеЧасы.Compute("Sum(Количество)", "Курс = " + c + " AND Семестр = " + i + " AND КодТипаЧасов = 1" +
                    "  AND КодВидаРаботы = " + (ws.PParamRow == null || ws.PParamRow.IsWithoutZE ? 1000 : 50) + " AND КодОбъекта IN (" + where + ")"));
            }
            // The sum is multiplied by ЧасовВКредите unless IsWithoutZE applies, divided by 9, and
            // truncated. For example, 2 * 36 / 9 = 8, which the callers read as 1 week and 2 days.
            return (int)(val * (ws.PParamRow == null || ws.PParamRow.IsWithoutZE ? 1 : (decimal)ws.PRow.ЧасовВКредите) / 9);
        }

        // Инициализация вида
        private void RunDesigner()
        {
            // Repeats FillData's guard, because RunDesigner reads ws.CountS, ws.EduForm and the
            // Кафедры table.
            if (ws == null || ws.PRow == null) return;
            // The semester column and its band are shown only when ws.CountS is 0.
            gvPractices.Columns["Семестр"].Visible = ws.CountS == 0;

            gvPractices.Bands["gridBandIm"].Visible = ws.CountS == 0;
            // формируем новые названия колонок
            DataView _dv;
            // EduForm values 7, 10, 11 and 12 change both captions. Any other value restores the
            // defaults, so switching workspaces does not keep old captions.
            switch (ws.EduForm)
            {
                case 7:
                    stud_name = "на аспиранта";
                    stud_ = "Асп.";
                    break;
                case 12:
                    stud_name = "на ассист.- стажера"; // для ассистентуры
                    stud_ = "Ассист";
                    break;
                case 11:
                    stud_name = "на интерна"; // для интернатуры
                    stud_ = "Инт.";
                    break;
                case 10:
                    stud_name = "на ординатора"; // для ординатуры
                    stud_ = "Орд.";
                    break;
                default:
                    stud_name = "на студента";
                    stud_ = "Студ.";
                    break;
            }
            // The bands are found by name, so renaming them in the designer breaks these lookups.
            gvPractices.Bands["gridBandStud"].Caption = stud_;
            gvPractices.Bands["gridBandHours"].Children["gridBandOnStud"].Caption = stud_name;
            gvPractices.Bands["gridBandHours"].Children["gridBandOnStudInW"].Caption = stud_name + " в неделю";

            // Departments marked Удалена are removed from the picker; null counts as not deleted.
            _dv = new DataView(ws.plds.Кафедры);
            _dv.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)";
            // The department column in the detail grid stores Код and shows Номер. The dropdown
            // lists Номер and Название.
            gvPrDistr.Columns["КодКафедры"].ColumnEdit = Global.GetBaseLookUp(_dv, "Код", "Номер", new LookUpColumnInfo[] { new LookUpColumnInfo("Номер", 10), new LookUpColumnInfo("Название") }, null);
            // These settings repeat the designer's so the checkbox keeps exporting its value and
            // showing "+" and "-".
            RepositoryItemCheckEdit1.ExportMode = ExportMode.Value;
            RepositoryItemCheckEdit1.DisplayValueChecked = "+";
            RepositoryItemCheckEdit1.DisplayValueUnchecked = "-";
            // The width changes are batched so the detail view repaints once.
            gvPrDistr.BeginUpdate();
            // Each detail column that shares a field name with a master column takes that column's
            // width, which lines the detail cells up under the master cells.
            foreach (DevExpress.XtraGrid.Columns.GridColumn col in gvPrDistr.Columns)
            {
                if (gvPractices.Columns[col.FieldName] != null)
                    col.Width = gvPractices.Columns[col.FieldName].Width;
            }
            // The name column spans the master's name, course and visible semester columns, minus
            // 43 when ВидПрактики is grouped and 22 otherwise. For example, 300+40+40-43 gives
            // 337.
            gvPrDistr.Columns["Наименование"].Width = (gvPractices.Columns["Название"].Width + gvPractices.Columns["Курс"].Width + (gvPractices.Columns["Семестр"].Visible ? gvPractices.Columns["Семестр"].Width : 0) + (gvPractices.Columns["ВидПрактики"].GroupIndex == -1 ? -22 : -43));
            // The norm columns copy the widths of the bands in the hours group, so the detail
            // cells line up with those headers.
            gvPrDistr.Columns["НормативНаСтуд"].Width = gvPractices.Bands["gridBandHours"].Children["gridBandOnStud"].Width;
            gvPrDistr.Columns["НормативНаСтудВНед"].Width = gvPractices.Bands["gridBandHours"].Children["gridBandOnStudInW"].Width;
            gvPrDistr.Columns["НормативНаПодгр"].Width = gvPractices.Bands["gridBandHours"].Children["gridBandOnGroup"].Width;
            gvPrDistr.Columns["НормативНаПодгрВНед"].Width = gvPractices.Bands["gridBandHours"].Children["gridBandOnGroupInW"].Width;
            gvPrDistr.EndUpdate();

            // разворачиваем строки только для тех, которые есть в таблице ПланыРазбиения
            for (int rHandle = 0; rHandle < gvPractices.DataRowCount; rHandle++)
            {
                // On the first FillData call this runs before UpdateData binds the data, so it
                // expands rows only of a source that was bound earlier.
                if (!gvPractices.IsMasterRowEmpty(rHandle)) 
                    gvPractices.SetMasterRowExpanded(rHandle, true);
            }        
        }

        private void FillKafFromPlan()
        {
            // Walks the data rows shown in the master grid.
            for (int r = 0; r < gvPractices.DataRowCount; r++)
            {
                ПланыНовыеЧасыRow _nc = gvPractices.GetDataRow(r) as ПланыНовыеЧасыRow;
                if (_nc != null)
                {
                    // Looks up the practice row through КодПланыНовыеЧасы and, from it, the plan
                    // line through КодОбъекта.
                    ПланыНовыеЧасыRow _ncPlan = ws.plds.ПланыНовыеЧасы.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(_nc["КодПланыНовыеЧасы"]));
                    if (_ncPlan != null)
                    {
                        ПланыСтрокиRow _psRow = ws.plds.ПланыСтроки.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(_ncPlan["КодОбъекта"]));
                        // A split with the plan's department is added only when the practice has
                        // no split with a nonzero department.
                        if (!_psRow.IsКодКафедрыNull() && ws.plds.ПланыРазбиения.Select(
                                "КодПланыНовыеЧасы=" + _nc["Код"].ToString() + " and IsNull(КодКафедры,0)<>0").Length == 0)
                        {
                            //Если в плане указана кафедра, но ее нет в распределении, то создаем или корректируем нулевое КодКафедры
                            ws.AddDistr(_nc.Код, _psRow.КодКафедры, 0, 0, 0, 0, 0, 0, 0, false);
                            //т.к. если добавилось распределение то нули тоже не лишние
                            if (ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + _nc["Код"].ToString() + " and IsNull(КодКафедры,0)=0").Length == 0) ws.AddNullKafRow((int)_nc["Код"]);
                        }
                    }
                }
            }
        }

        // обновляет трудоемкость для практики
        private void UpdateTrud(DataRow vRow)
        {
            // A null row is ignored.
            if (vRow == null) return;
            // The parent practice is found through the split's КодПланыНовыеЧасы.
            DataRow _dr = ws.plds.ПланыНовыеЧасы.FindByКод((int)vRow["КодПланыНовыеЧасы"]);
            if (_dr != null)
            {
                // Sums Трудоемкость over every split of the practice, including rows where
                // Суммировать is false. For example, splits of 57.5 and 12 give 69.5.
                float val = SOLBEFEN.Global.GetValueIsDBNull(ws.plds.ПланыРазбиения.Compute("Sum(Трудоемкость)", "КодПланыНовыеЧасы=" + _dr["Код"].ToString()));
                _dr["Трудоемкость"] = SOLBEFEN.Global.SetValueIsDBNull(val, typeof(float));
            }
        }

        // получить все дочерние строки 
        public void GetChildRowsHandles(DevExpress.XtraGrid.Views.Grid.GridView view, int groupRowHandle)
        {
            // The previous list is dropped. A handle that is not a group row leaves the list
            // empty.
            childRows = new List<int>();
            if (!view.IsGroupRow(groupRowHandle)) return;
            for (int i = 0, n = view.GetChildRowCount(groupRowHandle); i <= n; i++)
            {
                int visibleIndex = view.GetChildRowHandle(groupRowHandle, i);
                // Only data rows are kept, and the Contains check stops a handle from being added
                // twice.
                if (view.IsDataRow(visibleIndex) && !childRows.Contains(visibleIndex))
                    childRows.Add(visibleIndex);
            }
        }

        // видимость "Трудоемкость"
        public void ShowTrud(bool vis)
        {
            // The master band and column switch together, so the band never shows without its
            // column.
            gvPractices.Bands["gridBandT"].Visible = vis;
            gvPractices.Columns["Трудоемкость"].Visible = vis;
            if (vis)
            {
                // Giving the column Delete's VisibleIndex shows it and places it just before the
                // delete column.
                gvPrDistr.Columns["Трудоемкость"].VisibleIndex = gvPrDistr.Columns["Delete"].VisibleIndex;
            }
            else
            {
                gvPrDistr.Columns["Трудоемкость"].Visible = false;
            }
            (gvPractices.GridControl.Width) += (vis ? 1 : -1) * 60;
            // The grid width changes by the 60-pixel width of the column; ChangeMinSize then
            // recalculates the minimum size from the visible columns.
            ChangeMinSize();
        }

        private void gvPrDistr_CellValueChanging(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            // Only GridView senders are handled.
            if (sender is DevExpress.XtraGrid.Views.Grid.GridView)
            {
                DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
                // The split row is put into edit mode here, so CellValueChanged can later commit
                // or cancel the whole change.
                DataRow currentRow = view.GetDataRow(e.RowHandle);
                if (currentRow != null)
                    currentRow.BeginEdit();
                // The focused column, not e.Column, decides this branch. A click on the checkbox
                // flips the stored value directly, and DBNull becomes false.
                if (view.FocusedColumn.FieldName == "Суммировать")
                {
                    if (!Convert.IsDBNull(currentRow["Суммировать"])) 
                        currentRow["Суммировать"] = !Convert.ToBoolean(currentRow["Суммировать"]);
                    else 
                        currentRow["Суммировать"] = false;
                    // The value is posted right away and both summary levels are recomputed, since
                    // the Недель and Дней totals count only rows with Суммировать set.
                    view.UpdateCurrentRow();
                    gvPractices.UpdateGroupSummary();
                    gvPractices.UpdateTotalSummary();
                    gvPrDistr.RefreshData();
                }
            }
        }

        private void gvPrDistr_CellValueChanged(object sender, DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs e)
        {
            // Only GridView senders are handled.
            if (sender is DevExpress.XtraGrid.Views.Grid.GridView)
            {
                DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
                DataRow currentRow = view.GetDataRow(e.RowHandle);
                // Only a department change needs checks; the other columns are committed in the
                // else branch.
                if (e.Column.FieldName == "КодКафедры")
                {
                    // An empty department is rejected. CancelEdit undoes the BeginEdit from
                    // CellValueChanging, and the focus goes back to the department cell for a new
                    // entry.
                    if (Convert.IsDBNull(currentRow["КодКафедры"]))
                    {
                        MessageBox.Show("Код кафедры должен быть целым положительным числом!", "Ошибка данных", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        currentRow.CancelEdit();
                        view.FocusedRowHandle = e.RowHandle;
                        view.FocusedColumn = view.Columns["КодКафедры"];
                        view.Focus();
                    }
                    else
                    {
                        // A split that gets a department is counted in the totals by default.
                        currentRow["Суммировать"] = true;
                        currentRow.EndEdit();
                        // если это дисциплина, то добавляем кафедру в ПланыСтроки
                        ПланыНовыеЧасыRow _nc = ws.plds.ПланыНовыеЧасы.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(currentRow["КодПланыНовыеЧасы"]));
                        if (_nc != null)
                        {
                            // The plan line takes the department only when it has none yet, so an
                            // existing department there is never replaced.
                            ПланыСтрокиRow _row = ws.plds.ПланыСтроки.FindByКод((int)SOLBEFEN.Global.GetValueIsDBNull(_nc["КодОбъекта"]));
                            if (_row.IsКодКафедрыNull())
                            {
                                _row["КодКафедры"] = currentRow["КодКафедры"];
                            }
                        }
                        // When the practice has no zero-department split left, ws.AddNewRazbRow is
                        // called with the edited row, so an empty row stays for the next entry.
                        if (ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + currentRow["КодПланыНовыеЧасы"].ToString() + " and IsNull(КодКафедры,0)=0").Length == 0)
                            ws.AddNewRazbRow(currentRow);
                    }
                }
                else
                    currentRow.EndEdit();
                // Runs for every column, including after a cancelled department, so the split's
                // labour figure and the parent's sum are recomputed from the current values.
                CalculateTrud((int)currentRow["Код"]);
                UpdateTrud(currentRow);

                gvPractices.UpdateGroupSummary();
                gvPractices.UpdateTotalSummary();
            }
        }

        private void gvPrDistr_Click(object sender, EventArgs e)
        {
            // Acts on a click only when the focused column is Delete.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow currentRow = view.GetFocusedDataRow();
            // Rows without a department draw no cross and cannot be deleted here, so the empty row
            // for new entries always stays.
            if (view.FocusedColumn.FieldName == "Delete" && currentRow != null && !currentRow.IsNull("КодКафедры"))
            {
                if (MessageBox.Show("Вы действительно хотите удалить строку?", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;

                // The row is marked deleted in its DataTable. The summaries are then refreshed,
                // since their sums read the child rows.
                currentRow.Delete();
                gvPractices.UpdateGroupSummary();
                gvPractices.UpdateTotalSummary();
            }
        }

        private void gvPractices_CalcRowHeight(object sender, RowHeightEventArgs e)
        {
            // Negative handles are not data rows, so they keep their default height.
            if (e.RowHandle < 0) return;
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow _dr = view.GetDataRow(e.RowHandle);
            // Each line after the first takes 5 pixels off the 20-pixel line height.
            int width = 5;
            Font cellFont = null;
            foreach (GridColumn col in view.VisibleColumns)
            {
                // Only the name column decides the height; the other visible columns are ignored.
                if (col.FieldName == "Название")
                {
                    cellFont = col.AppearanceCell.Font;
                    string value = view.GetRowCellDisplayText(e.RowHandle, col);
                    string[] s = value.Split(' ');

                    // Each line starts 36 pixels in, for the cell indent.
                    float curWidth = 36; // с учетом отступа
                    int numline = 1;
                    //ширина символа пробела
                    float spaceWidth = view.GetViewInfo().GInfo.Graphics.MeasureString(" ", cellFont).Width;

                    // перебираем слова по очереди
                    for (int i = 0; i < s.Length; i++)
                    {
                        // Measures the words one at a time with a space after every word except
                        // the last. When the next word would go past the column width, a new line
                        // begins with that word.
                        if ((curWidth + view.GetViewInfo().GInfo.Graphics.MeasureString(s[i], cellFont).Width + (i == s.Length - 1 ? 0 : 1 * spaceWidth)) > col.Width)
                        {
                            numline++;
                            curWidth = 36 + view.GetViewInfo().GInfo.Graphics.MeasureString(s[i], cellFont).Width + (i == s.Length - 1 ? 0 : 1 * spaceWidth);
                        }
                        else
                        {
                            curWidth += view.GetViewInfo().GInfo.Graphics.MeasureString(s[i], cellFont).Width + (i == s.Length - 1 ? 0 : 1 * spaceWidth);
                        }

                    }
                    // Heights are 20, 35 and 50 for one, two and three lines. The grid's default
                    // height is kept when it is larger.
                    e.RowHeight = Math.Max(numline * 20 - width * (numline - 1), e.RowHeight);
                }
            }
        }

        private void gvPractices_KeyDown(object sender, KeyEventArgs e)
        {
            // Runs only when a data row is focused.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow currentRow = view.GetFocusedDataRow();
            if (currentRow == null) return;
            // Delete on the name cell asks for confirmation before removing anything.
            if (view.FocusedColumn.FieldName == "Название" && e.KeyCode == Keys.Delete)
            {
                if (MessageBox.Show("Вы действительно хотите удалить всю информацию о практике \"" + currentRow["Название"].ToString() + "\"?", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;
                // по клавише DELETE очищаем данные по кафедрам
                foreach (DataRow row in ws.plds.ПланыРазбиения.Select("КодПланыНовыеЧасы=" + currentRow["Код"].ToString()+ " AND КодКафедры is not null"))
                {
                    // Only split rows whose КодКафедры is not null are deleted; rows with a null
                    // department stay.
                    row.Delete();
                }
            }
        }

        private void gvPrDistr_CustomDrawCell(object sender, DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs e)
        {
            // Only Delete cells of rows that have a department get custom painting; every other
            // cell is painted by the grid.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            Rectangle rect1 = e.Bounds;
            DataRow _dr = view.GetDataRow(e.RowHandle);
            if (e.Column.FieldName == "Delete" || e.Column.FieldName == "Недель" || e.Column.FieldName == "Дней")
            {
                if (e.Column.FieldName == "Delete" && !Convert.IsDBNull(_dr["КодКафедры"]))
                {
                    // A gray fill and a 16-pixel cross, centred vertically, mark the rows that can
                    // be deleted.
                    e.Graphics.FillRectangle(Brushes.LightGray, e.Bounds);
                    e.Graphics.DrawImage(Properties.Resources.cross, new Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16));
                    e.Handled = true;
                }
            }
        }

        private void gvPrDistr_RowCellStyle(object sender, DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs e)
        {
            // Rows that cannot be read keep their default style.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow _dr = view.GetDataRow(e.RowHandle);
            bool ch = false;
            if (_dr != null) 
            { 
                // A null Суммировать counts as not summed.
                if (!Convert.IsDBNull(_dr["Суммировать"])) 
                    ch = Convert.ToBoolean(_dr["Суммировать"]);
            }
            else 
                return;
            if (e.Column.FieldName == "Трудоемкость")
            {
                // Трудоемкость is shown gray because it is calculated, not entered.
                e.Appearance.BackColor = Color.LightGray;
            }
            else
            {
                // Cells are light green by default. On rows without a department they are white,
                // except the department cell, which shows that only the department can be entered
                // there.
                e.Appearance.BackColor = Color.FromArgb(255, 212, 255, 212);
                if ((e.Column.FieldName != "КодКафедры" && Convert.IsDBNull(_dr["КодКафедры"])))
                    e.Appearance.BackColor = Color.White;
                if (e.Column.FieldName == "Недель" || e.Column.FieldName == "Дней")
                {
                    // Недель and Дней are gray and italic when the row is not counted in the
                    // totals.
                    if (!ch)
                    {
                        e.Appearance.Font = new Font(e.Appearance.Font.FontFamily, e.Appearance.Font.Size, FontStyle.Italic);
                        e.Appearance.ForeColor = Color.Gray;
                    }
                }
            }
        }

        private void gvPrDistr_ShowingEditor(object sender, CancelEventArgs e)
        {
            // Runs only when a data row is focused.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow currentRow = view.GetFocusedDataRow();
            if (currentRow == null) return;
            // Трудоемкость is let through here; the column's AllowEdit setting still stops
            // editing.
            if (view.FocusedColumn.FieldName == "Трудоемкость") return;
            // On a row without a department, every editor except the department one is cancelled,
            // so the department has to be chosen first.
            if ((view.FocusedColumn.FieldName != "КодКафедры" && Convert.IsDBNull(currentRow["КодКафедры"])))
            {
                e.Cancel = true;
            }
        }

        private void gvPrDistr_ShownEditor(object sender, EventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            // A zero in the editor is cleared, so typing replaces it instead of adding to it. This
            // matches the blank display from gvPrDistr_CustomColumnDisplayText.
            if (view.ActiveEditor != null && view.ActiveEditor.Text == "0")
                view.ActiveEditor.Text = "";
        }

        private void gvPractices_ValidatingEditor(object sender, DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs e)
        {
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            // Both grids use this handler. Name and date columns keep whatever the editor
            // returned.
            if (view.FocusedColumn.FieldName == "Наименование") return;
            if (view.FocusedColumn.FieldName != "ДатаНачалаПрактики" && view.FocusedColumn.FieldName != "ДатаОкончанияПрактики")
            {
                // переделываем запятые на точки
                string s = Convert.IsDBNull(e.Value) ? "" : e.Value.ToString();
                decimal val;
                // The comma is replaced by a point before parsing, and TryParse uses the invariant
                // culture. Unparsable or empty input becomes DBNull.
                if (s != "" && Decimal.TryParse(s.Replace(",", "."), NumberStyles.Number, CultureInfo.InvariantCulture, out val) == true)
                    e.Value = val;
                else
                    e.Value = DBNull.Value;
            }
        }

        private void gvPractices_CustomDrawGroupRow(object sender, RowObjectCustomDrawEventArgs e)
        {
            // The same handler draws every group row.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo _rowInfo = e.Info as DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo;
            // Cuts the group text up to the first colon and trims the leading spaces. For example,
            // "Вид практики: Учебная" becomes "Учебная".
            if (_rowInfo != null && _rowInfo.Column.FieldName == "ВидПрактики")
                _rowInfo.GroupText = _rowInfo.GroupText.Remove(0, _rowInfo.GroupText.IndexOf(":") + 1).TrimStart(new char[]{});
            // Hands painting to CDisplayedSummaryIntoRow, passing the workspace along.
            CDisplayedSummaryIntoRow summaryTable = new CDisplayedSummaryIntoRow();
            ArrayList summaryItems = summaryTable.ExtractSummaryItems(view);
            // With no summary items, the grid paints the row itself using the shortened text.
            if (summaryItems.Count == 0)
                return;
            summaryTable.DrawBackground(e, view);
            summaryTable.DrawSummaryValues(e, view, summaryItems, ws);
            // Marking the event handled stops the grid from painting over the custom drawing.
            e.Handled = true;
        }

        private void gvPractices_CustomSummaryCalculate(object sender, DevExpress.Data.CustomSummaryEventArgs e)
        {
            // The handler runs for every custom summary item, group and total alike. The fields it
            // shares carry values from one phase to the next.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DevExpress.XtraGrid.GridSummaryItem item = e.Item as DevExpress.XtraGrid.GridSummaryItem;

            if (e.SummaryProcess == DevExpress.Data.CustomSummaryProcess.Start)
            {
                // The fields are reset at the start of each summary item, so totals do not leak
                // between items or groups.
                sumfield = 0;
                sumDays = 0;
            }

            if (e.SummaryProcess == DevExpress.Data.CustomSummaryProcess.Calculate)
            {
                // Если это не "Сумма фактических недель", то выходим
                if (item.FieldName == "Название") return;
                // Трудоемкость is added per practice row; a DBNull value passes through
                // GetValueIsDBNull.
                if (item.FieldName == "Трудоемкость") sumfield = sumfield + (int)SOLBEFEN.Global.GetValueIsDBNull(e.FieldValue);
                // Иначе суммируем

                if (item.FieldName == "Недель" || item.FieldName == "Дней")
                {
                    // Weeks and days come from the child split rows of the practice, not from the
                    // practice itself, so only splits with Суммировать set are counted.
                    foreach (DataRow _r in view.GetDataRow(e.RowHandle).GetChildRows("FK_ПланыРазбиения_ПланыНовыеЧасы"))
                    {
                        if ((int)SOLBEFEN.Global.GetValueIsDBNull(_r["Суммировать"]) != 0)
                        {
                            if (!Convert.IsDBNull(_r[item.FieldName]))
                                sumfield = sumfield + Convert.ToInt32(_r[item.FieldName]);
                            // Дней is collected separately, whether the item is Недель or Дней, so
                            // Finalize can carry whole weeks.
                            sumDays = sumDays + (int)SOLBEFEN.Global.GetValueIsDBNull(_r["Дней"]);
                        }
                    }
                }
            }
            if (e.SummaryProcess == DevExpress.Data.CustomSummaryProcess.Finalize)
            {
                // The НедельПлан item adds the plan's weeks and remaining days for every course
                // and semester, with distributed practices included and hidden ones left out.
                if (item.FieldName == "НедельПлан")
                {
                    sumfield = sumfield + PlanWeeks_Sum(0, 0, 0, true, true);
                    sumDays = sumDays + PlanDays_Sum(0, 0, 0, true, true);
                }
                if (item.FieldName == "ДнейПлан")
                {
                    sumfield = sumfield + PlanDays_Sum(0, 0, 0, true, true);
                }
                // Every six collected days add one week. For example, splits with 2+3 weeks and
                // 4+3 days give 5 + 7/6 = 6.
                if (item.FieldName == "Недель" || item.FieldName == "НедельПлан")
                {
                    if (sumDays >= 6)
                    {
                        sumfield = sumfield + sumDays / 6;
                    }
                }
                // План and Факт are label items; they show a total label or a group label.
                switch (item.FieldName)
                {
                    case "План":
                        e.TotalValue = (string)(e.IsTotalSummary ? "Итого по плану" : "План");
                        break;
                    case "Факт":
                        e.TotalValue = (string)(e.IsTotalSummary ? "Итого по факту" : "Факт");
                        break;
                    default:
                        // Day items are written below as fractions. They keep sumfield, because
                        // that value is still needed after this switch.
                        if (item.FieldName != "Дней" && item.FieldName != "ДнейПлан")
                        {
                            e.TotalValue = SOLBEFEN.Global.SetValueIsDBNull(sumfield, typeof(int));
                            sumfield = 0;
                        }
                        break;
                }
                // Clears any earlier mismatch mark before it is worked out again.
                if (item.FieldName == "Дней")
                    view.Columns["Дней"].Summary[0].Tag = "";
                if (item.FieldName == "Дней" || item.FieldName == "ДнейПлан")
                {
                    // Reads the weeks total already calculated for the first Недель summary.
                    int sumWeeks = (int)SOLBEFEN.Global.GetValueIsDBNull(view.Columns["Недель"].Summary[0].SummaryValue);
                    // Only the days below a full week stay; 7 becomes 1 and 12 becomes 0.
                    if (sumfield > 5)
                    {
                        sumfield = sumfield - (sumfield / 6 * 6);
                    }
                    // The remainder 1 to 5 is shown as a sixth-based fraction, the same as the
                    // Дней lookup. A remainder of 0 shows empty.
                    switch (sumfield)
                    {
                        case 1:
                            e.TotalValue = "1/6";
                            break;
                        case 2:
                            e.TotalValue = "1/3";
                            break;
                        case 3:
                            e.TotalValue = "1/2";
                            break;
                        case 4:
                            e.TotalValue = "2/3";
                            break;
                        case 5:
                            e.TotalValue = "5/6";
                            break;
                        default:
                            e.TotalValue = "";
                            break;
                    }
                    if (item.FieldName == "Дней")
                    {
                        // The planned total in days is the second Недель summary times six, plus
                        // the day count named by the ДнейПлан fraction.
                        int sumDaysPl = (int)SOLBEFEN.Global.GetValueIsDBNull(view.Columns["Недель"].Summary[1].SummaryValue) * 6;

                        if (!Convert.IsDBNull(view.Columns["Дней"].Summary[1].SummaryValue))
                            switch (view.Columns["Дней"].Summary[1].SummaryValue as string)
                            {
                                case "1/6":
                                    sumDaysPl += 1;
                                    break;
                                case "1/3":
                                    sumDaysPl += 2;
                                    break;
                                case "1/2":
                                    sumDaysPl += 3;
                                    break;
                                case "2/3":
                                    sumDaysPl += 4;
                                    break;
                                case "5/6":
                                    sumDaysPl += 5;
                                    break;
                            }
                        view.Columns["Дней"].Summary[0].Tag = "";
                        // If the actual weeks*6+days differ from the plan, the Tag is set to
                        // "{<>}" and the footer draws an error icon. For example, plan 5 weeks
                        // "1/3" gives 32; actual 5 weeks and 2 days also gives 32, so no mark.
                        if (sumWeeks*6 + sumfield != sumDaysPl)
                        {
                            view.Columns["Дней"].Summary[0].Tag = "{<>}";
                        }
                    }
                }
            }
        }

        // кастомное рисование ячеек подвала
        private void gvPractices_CustomDrawFooterCell(object sender, DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventArgs e)
        {
            // A null argument is ignored.
            if (e == null) return;

            Rectangle newBounds = e.Bounds;

            // Footer text is centred, except in the name column, where it is left-aligned.
            e.Info.Appearance.TextOptions.VAlignment = VertAlignment.Center;
            e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center;
            if (e.Column.FieldName == "Название")
                e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Near;
            // Plan items get a flat pale blue; actual items get a vertical gradient in the
            // group-row colours.
            if (e.Info.SummaryItem.FieldName== "План" || e.Info.SummaryItem.FieldName == "НедельПлан" || e.Info.SummaryItem.FieldName == "ДнейПлан")
                e.Info.Appearance.BackColor = Color.FromArgb(255, 231, 242, 254);
            else
            {
                e.Info.Appearance.BackColor = Color.FromArgb(255, 169, 240, 250);
                e.Info.Appearance.BackColor2 = Color.FromArgb(255, 244, 254, 255);
                e.Info.Appearance.GradientMode = LinearGradientMode.Vertical;
            }

            // The background and the dark gray border are drawn by hand here, since the event is
            // marked handled.
            e.Info.BackAppearance.DrawBackground(e.Cache, newBounds);
            ControlPaint.DrawBorder(e.Graphics, newBounds, Color.DarkGray, ButtonBorderStyle.Solid);

            // The Tag set by the summary handler marks a plan/actual mismatch. The text moves left
            // so it does not cover the 14-pixel icon at the right edge.
            if (e.Info.SummaryItem.Tag != null && e.Info.SummaryItem.Tag.ToString() == "{<>}")
            {
                e.Appearance.TextOptions.HAlignment = HorzAlignment.Near;
                e.Graphics.DrawImage(Properties.Resources.Error, new Rectangle(e.Bounds.Right - 15, e.Bounds.Top + e.Bounds.Height / 2 - 8, 14, 14));
            }

            e.Appearance.DrawString(e.Cache, e.Info.DisplayText, e.Bounds);
            e.Handled = true;
        }

        // кастомное рисование ячеек в Подвале группы
        private void gvPractices_CustomDrawRowFooterCell(object sender, DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventArgs e)
        {
            // Group footer cells get centred text, left-aligned in the name column, and a silver
            // background, and are then painted by the grid's own painter.
            e.Info.Appearance.TextOptions.VAlignment = VertAlignment.Center;
            e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Center;
            if (e.Column.FieldName == "Название")
                e.Info.Appearance.TextOptions.HAlignment = HorzAlignment.Near;
            e.Appearance.BackColor = Color.Silver;
            e.Painter.DrawObject(e.Info);
            e.Handled = true;
        }

        private void gvPractices_CustomDrawRowFooter(object sender, RowObjectCustomDrawEventArgs e)
        {
            LinearGradientBrush lgb = new LinearGradientBrush(e.Bounds, Color.FromArgb(255, 169, 240, 250), Color.FromArgb(255, 244, 254, 255), 90f);

            // The group footer row is filled with Gainsboro and given a dark gray border.
            e.Graphics.FillRectangle(Brushes.Gainsboro, e.Bounds);
            System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, e.Bounds, Color.DarkGray, ButtonBorderStyle.Solid);
            e.Handled = true;
        }

        private void gvPrDistr_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Zeros are shown blank in every detail column except the name, which keeps empty
            // splits uncluttered.
            if (e.Column.FieldName != "Наименование" && e.Value != null && !Convert.IsDBNull(e.Value))
                if (e.Value.ToString() == "0") e.DisplayText = "";
        }

        #region Кастомное рисование
        private void gvPractices_CustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
        {
            // Custom painting applies only to the Дней and Название columns.
            DevExpress.XtraGrid.Views.Grid.GridView view = sender as DevExpress.XtraGrid.Views.Grid.GridView;
            DataRow _row = view.GetDataRow(e.RowHandle);
            //Рисование бэкграунда ячейки дней
            if (e.Column.FieldName == "Дней")
            {
                // Дней cells get a pale blue background.
                e.Appearance.TextOptions.HAlignment = HorzAlignment.Center;
                e.Appearance.BackColor = Color.FromArgb(255, 231, 242, 254);
                // When ws.IsEqual returns false for the row, the cell text moves left and an error
                // icon is drawn at the right edge.
                if (!ws.IsEqual(_row as ПланыНовыеЧасыRow))
                {
                    e.Appearance.TextOptions.HAlignment = HorzAlignment.Near;
                    e.Bounds.Inflate(1, 1);
                    e.Graphics.FillRectangle(new SolidBrush(Color.FromArgb(255, 231, 242, 254)), e.Bounds);
                    e.Graphics.DrawImage(Properties.Resources.Error, new Rectangle(e.Bounds.Right - 15, e.Bounds.Top + e.Bounds.Height / 2 - 8, 14, 14));
                    e.Appearance.DrawString(e.Cache, e.DisplayText, e.Bounds);
                    e.Handled = true;
                }
            }
            else if (e.Column.FieldName == "Название")
            {
                //Рисование бэкграунда ячейки
                ПланыСтрокиRow _row2 = ws.plds.ПланыСтроки.FindByКод((int)_row["КодОбъекта"]);
                // A practice without a matching plan line is painted normally.
                if (_row2 == null) return;
                // A distributed practice gets a 3-pixel crimson square in the top-left corner and
                // italic text inset 5 pixels.
                if (!_row2.IsРассредПрактикаNull() && _row2.РассредПрактика)
                {
                    Rectangle newBounds;
                    newBounds = e.Bounds; newBounds.Inflate(-1, -1);
                    newBounds.Width = 3; newBounds.Height = 3;
                    e.Graphics.FillRectangle(Brushes.Crimson, newBounds);
                    newBounds = e.Bounds;
                    newBounds.Inflate(-5, 0);
                    e.Appearance.DrawString(e.Cache, e.DisplayText, newBounds, new Font(e.Appearance.Font.Name, e.Appearance.Font.Size, FontStyle.Italic), new StringFormat());
                    e.Handled = true;
                }
            }
        }
        #endregion

        private void gvPractices_MouseDown(object sender, MouseEventArgs e)
        {
            // Only clicks on band headers change the sort; clicks anywhere else are ignored.
            Point cell = new Point(e.X, e.Y);
            DataTable dt = new DataTable();
            // Create a hit information object. 
            BandedGridHitInfo hitInfo = gvPractices.CalcHitInfo(e.Location);
            // Check whether a header cell was clicked.  
            if (hitInfo != null && hitInfo.Band != null && hitInfo.HitTest == BandedGridHitTest.Band)
            {
                // BeginSort and EndSort batch the changes below into a single re-sort.
                gvPractices.BeginSort();
                if (hitInfo.Band.Name == "gridBandName")
                {
                    if (gvPractices.Columns["ДисциплинаКод"] != null)
                    {
                        // When ДисциплинаКод is already the first sort, a click reverses its
                        // direction.
                        if (gvPractices.Columns["ДисциплинаКод"].SortIndex == 0)
                        {
                            if (gvPractices.Columns["ДисциплинаКод"].SortOrder == DevExpress.Data.ColumnSortOrder.Ascending)
                                gvPractices.Columns["ДисциплинаКод"].SortOrder = DevExpress.Data.ColumnSortOrder.Descending;
                            else
                                gvPractices.Columns["ДисциплинаКод"].SortOrder = DevExpress.Data.ColumnSortOrder.Ascending;
                        }
                        else
                        {
                            // Otherwise sorting is rebuilt: grouping by ВидПрактики, then
                            // ДисциплинаКод, course and semester, each keeping its current
                            // direction.
                            gvPractices.ClearSorting();
                            gvPractices.Columns["ВидПрактики"].GroupIndex = 0;
                            gvPractices.SortInfo.Add(gvPractices.Columns["ДисциплинаКод"], gvPractices.Columns["ДисциплинаКод"].SortOrder);
                            gvPractices.SortInfo.Add(gvPractices.Bands["gridBandC"].Columns[0], gvPractices.Bands["gridBandC"].Columns[0].SortOrder);
                            gvPractices.SortInfo.Add(gvPractices.Bands["gridBandIm"].Columns[0], gvPractices.Bands["gridBandIm"].Columns[0].SortOrder);
                        }
                    }
                }
                else if (hitInfo.Band.Name == "gridBandC" && hitInfo.Band.Columns.Count > 0)
                {
                    // A click on the course band reverses its direction when the course is already
                    // the first sort.
                    if (hitInfo.Band.Columns[0].SortIndex == 0)
                    {
                        if (hitInfo.Band.Columns[0].SortOrder == DevExpress.Data.ColumnSortOrder.Ascending)
                            hitInfo.Band.Columns[0].SortOrder = DevExpress.Data.ColumnSortOrder.Descending;
                        else
                            hitInfo.Band.Columns[0].SortOrder = DevExpress.Data.ColumnSortOrder.Ascending;
                    }
                    else
                    {
                        // Otherwise the sort is grouping by ВидПрактики, then course, then
                        // semester in the course's direction, then ДисциплинаКод.
                        gvPractices.ClearSorting();
                        gvPractices.Columns["ВидПрактики"].GroupIndex = 0;
                        gvPractices.SortInfo.Add(hitInfo.Band.Columns[0], hitInfo.Band.Columns[0].SortOrder);
                        gvPractices.SortInfo.Add(gvPractices.Bands["gridBandIm"].Columns[0], hitInfo.Band.Columns[0].SortOrder);
                        gvPractices.SortInfo.Add(gvPractices.Columns["ДисциплинаКод"], gvPractices.Columns["ДисциплинаКод"].SortOrder);
                    }
                }
                gvPractices.EndSort();
            }

        }

        private void chkShowTrudoem_CheckedChanged(object sender, EventArgs e)
        {
            // Toggling before FillData has supplied data does nothing.
            if (ws == null || ws.PRow == null) return;
            DevExpress.XtraEditors.CheckEdit chkEdit = sender as DevExpress.XtraEditors.CheckEdit;
            if (chkEdit != null)
                ShowTrud(chkEdit.Checked);
        }

        private void chkShowDatePr_CheckedChanged(object sender, EventArgs e)
        {
            // Toggling before FillData has supplied data does nothing.
            if (ws == null || ws.PRow == null) return;
            DevExpress.XtraEditors.CheckEdit chkEdit = sender as DevExpress.XtraEditors.CheckEdit;
            if (chkEdit != null)
                ShowDatePr(chkEdit.Checked);
        }

        private void ShowDatePr(bool vis)
        {
            // Returning early when nothing changes keeps the width adjustment below from being
            // applied twice.
            if (gvPractices.Bands["bandPrDate"].Visible == vis) return;
            gvPractices.Bands["bandPrDate"].Visible = vis;
            gvPractices.Bands["bandPrDate"].Children["bandPrBegin"].Visible = vis;
            gvPractices.Bands["bandPrDate"].Children["bandPrEnd"].Visible = vis;
            // The master date band, its two sub-bands and both date columns switch together.
            gvPractices.Columns["ДатаНачалаПрактики"].Visible = vis;
            gvPractices.Columns["ДатаОкончанияПрактики"].Visible = vis;
            if (vis)
            {
                gvPrDistr.Columns["ДатаНачалаПрактики"].Visible = true;
                gvPrDistr.Columns["ДатаОкончанияПрактики"].Visible = true;
                // Each date column takes Delete's current index, and Delete moves right after the
                // first assignment, so the order ends up begin, end, Delete. For example, Delete
                // at 10 leads to begin at 10, end at 11 and Delete at 12.
                gvPrDistr.Columns["ДатаНачалаПрактики"].VisibleIndex = gvPrDistr.Columns["Delete"].VisibleIndex;
                gvPrDistr.Columns["ДатаОкончанияПрактики"].VisibleIndex = gvPrDistr.Columns["Delete"].VisibleIndex;
            }
            else
            {
                gvPrDistr.Columns["ДатаНачалаПрактики"].Visible = false;
                gvPrDistr.Columns["ДатаОкончанияПрактики"].Visible = false;
            }
            (gvPractices.GridControl.Width) += (vis ? 2 : -2) * 85;
            // The width changes by 170, the two 85-pixel date columns, before the minimum size is
            // recalculated.
            ChangeMinSize();
        }

        private void chkShowDiffPr_CheckedChanged(object sender, EventArgs e)
        {
        }
    }
}
