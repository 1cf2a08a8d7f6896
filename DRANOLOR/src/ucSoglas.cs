/*
 * Compares one discipline across several curriculum plans. Plans are listed in dgvPlans from
 * files, folders, the database or Init, and selecting a plan loads it as the reference plan, whose
 * disciplines fill gcUnits. Confirming a check for the focused discipline rebuilds gvInfo's bands
 * and columns from the reference plan's course, semester and session counts. It then walks every
 * listed plan, caching each loaded workspace in its row Tag and collecting one maindt row per
 * analogous discipline; plans whose counts differ from the reference add nothing. Generated
 * columns start hidden and are switched on only when some row has a positive count for them. Bands
 * left without visible columns are then hidden, and rows of the reference plan are highlighted.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

using DevExpress.Utils;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Registrator;
using DevExpress.XtraGrid.Views.BandedGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraNavBar;
using DevExpress.XtraRichEdit;
using DevExpress.XtraTab;
using DevExpress.XtraTabbedMdi;
using DevExpress.XtraTreeList;
using FastReport;
using System.Data.SqlClient;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;
using System.ComponentModel;
using System.Linq;
using SOLBEFEN;

namespace DRANOLOR
{
    public partial class ucSoglas : UserControl
    {

        #region НАСТРОЙКА ГРИДА

        /// <summary>
        /// Row store bound to gcInfo. AddChildColumnInModGrid adds its columns and nothing removes
        /// them, so they build up over successive checks and plans. Its rows are cleared at the
        /// start of every check.
        /// </summary>
        DataTable maindt = new DataTable();
        public int CTypeMod = 1; // Тип модуля/дисциплины
        public int CTypeSubMod = 2; // Подтип дисциплины/темы модуля
        public int CIsCheck = 3; // Сопоставимый/несопоставимый
        public int CInd = 4; // Индекс
        public int CName = 5; // Название модуля
        public int CNumVB = 6; // Номер видов работы
        public int ClContr_First = 7; // Начальный номер колонки в гриде
        public Font ModFont = new Font("Tahoma", 8); // Шрифт для колонок модулей
        public Font MainModFont = new Font("Tahoma", 8, FontStyle.Bold); // Шрифт для колонок цикла
        public Font DiscFont = new Font("Tahoma", 8); // Шрифт для колонок дисциплин
        public Font ControlFont = new Font("Tahoma", 8, FontStyle.Italic); // Шрифт для колонок дисциплин
        public int CIsSelect = 1; // Выбранность модуля (если включён)
        public int CIndex = 2; // Индекс дисциплины
        public int CNameD = 3; // Название модуля
        public int CNumVBD = 4; // Номер видов работы
        public int ClContr_FirstD = 7; // Начальный номер колонки в гриде

        public int CHinZET; // Количество колонок в грид
        public int CZETExp; // Количество колонок в грид
        public int CZETFact; // Количество колонок в грид
        public int ClFirstIm; // Количество колонок в грид
        public int CCmpt; // Количество колонок в грид
        public int CountSummary; // Количество групп в группировке
        public int hRow = 18; // Высота ячеек грида
        public int ClContrWidth = 35; // Ширина колонки для vbs
        public int ClColWidth = 40; // Ширина для колонок
        /// <summary>
        /// The reference plan, set by Init or FillPlan. Its course, semester and session counts
        /// shape the generated bands, and AddDataDisc skips any plan whose counts differ from it.
        /// </summary>
        private SOLBEFEN.clsWorkSpace baseWS = null;
        /// <summary>
        /// Passed to every file-based workspace load; Init also uses it to disable loading from the
        /// database.
        /// </summary>
        private bool offline;

        /// <summary>
        /// Editors created once per control. InitRepositoryEdit reconfigures them before each check
        /// and rebinds the department lookups to the reference plan current at that time.
        /// </summary>
        RepositoryItemLookUpEdit LookUpEditBlock = new RepositoryItemLookUpEdit();
        RepositoryItemLookUpEdit LookUpEditKaf = new RepositoryItemLookUpEdit();
        RepositoryItemLookUpEdit LookUpEditKafNum = new RepositoryItemLookUpEdit();
        RepositoryItemMemoEdit memo = new RepositoryItemMemoEdit();
        RepositoryItemMemoEdit memo2 = new RepositoryItemMemoEdit();
        RepositoryItemCheckEdit chkSelect = new RepositoryItemCheckEdit();

        public ucSoglas()
        {
            InitializeComponent();

            // The result grid stays hidden until the first confirmed check in RunCheck shows it.
            gcInfo.Visible = false;
            
        }

        /// <summary>
        /// Optional entry point. A workspace with a plan row is listed with an empty path cell and
        /// stored in the row Tag, so GetPlan and RunCheck use it as is and never reload it. Offline
        /// mode disables the database menu item.
        /// </summary>
        public void Init(SOLBEFEN.clsWorkSpace baseWS = null, bool offline = false)
        {
            this.baseWS = baseWS;
            this.offline = offline;
            tsmiLoadFromDB.Enabled = !offline;

            if (this.baseWS != null && this.baseWS.PRow != null)
            {
                // Rows.Add returns the index of the new row, which is used to attach the workspace
                // to it.
                var di = dgvPlans.Rows.Add("", this.baseWS.PRow.ИмяФайла);
                dgvPlans.Rows[di].Tag = this.baseWS;
            }
        }

        // Очистка грида
        public void ClearMainGrid()
        {
            // Undoes the previous RunDesignerBandColumns by removing its bands by name, clearing
            // each band's columns before removing the band. Course bands are found as
            // grCourseBand1..N, and their semester and session children as grImBandJ and
            // grSesBandJ inside each course. The loop bounds come from the current baseWS, which
            // the caller has already checked for null.
            if (gvInfo.Bands["FKBand"] != null)
            {
                gvInfo.Bands["FKBand"].Columns.Clear();
                gvInfo.Bands.Remove(gvInfo.Bands["FKBand"]);
            }
            for (int i = 1; i <= baseWS.PRow.ЧислоКурсов; i++)
            {
                if (gvInfo.Bands["grCourseBand" + i.ToString("")] != null)
                {
                    for (int j = 1; j <= baseWS.PRow.СеместровНаКурсе; j++)
                    {
                        if (gvInfo.Bands["grCourseBand" + i.ToString()].Children["grImBand" + j.ToString()] != null)
                        {
                            gvInfo.Bands["grCourseBand" + i.ToString()].Children["grImBand" + j.ToString()].Columns.Clear();
                            gvInfo.Bands["grCourseBand" + i.ToString()].Children.Remove(gvInfo.Bands["grCourseBand" + i.ToString()].Children["grImBand" + j.ToString()]);
                        }
                    }
                    for (int j = 1; j <= baseWS.PRow.ЧислоСессий; j++)
                    {
                        if (gvInfo.Bands["grCourseBand" + i.ToString()].Children["grSesBand" + j.ToString()] != null)
                        {
                            gvInfo.Bands["grCourseBand" + i.ToString()].Children["grSesBand" + j.ToString()].Columns.Clear();
                            gvInfo.Bands["grCourseBand" + i.ToString()].Children.Remove(gvInfo.Bands["grCourseBand" + i.ToString()].Children["grSesBand" + j.ToString()]);
                        }
                    }
                    gvInfo.Bands["grCourseBand" + i.ToString()].Columns.Clear();
                    gvInfo.Bands.Remove(gvInfo.Bands["grCourseBand" + i.ToString()]);
                }
                if (gvInfo.Bands["grZETBand" + i.ToString()] != null) {
                    gvInfo.Bands["grZETBand" + i.ToString()].Columns.Clear();
                    gvInfo.Bands.Remove(gvInfo.Bands["grZETBand" + i.ToString()]);
                }
            }
            if (gvInfo.Bands["KafBand"] != null)
            {
                gvInfo.Bands["KafBand"].Columns.Clear();
                gvInfo.Bands.Remove(gvInfo.Bands["KafBand"]);
            }
            if (gvInfo.Bands["CmptBand"] != null)
            {
                gvInfo.Bands["CmptBand"].Columns.Clear();
                gvInfo.Bands.Remove(gvInfo.Bands["CmptBand"]);
            }
            // Drops every column from the view; the matching DataColumns in maindt stay and are
            // reused by name on the next build.
            gvInfo.Columns.Clear();
        }

        // Функция для создания колонок грида
        private void RunDesignerBandColumns(bool isSummary = false)
        {
            // Without a reference plan and its plan row there are no counts to build from, so the
            // current layout is left untouched.
            if (this.baseWS == null) return;
            if (this.baseWS.PRow == null) return;

            ClearMainGrid();

            GridBand newBand = new GridBand();
            GridBand parentBand = new GridBand();
            GridBand newBandChild = new GridBand();
            GridBandCollection bands = gvInfo.Bands;
            // Top-level bands that the following columns are looked up in by name: year and plan,
            // select flag and index, credit units, and hours.
            bands.Add(new GridBand() { Name = "grCheckBand", Caption = "-"});
            bands.Add(new GridBand() { Name = "grIndexBand", Caption = "-" });
            bands.Add(new GridBand() { Name = "grZETBand", Caption = "з.е." });
            bands.Add(new GridBand() { Name = "gridHoursBand", Caption = "Часы" });
            parentBand.Name = "FKBand";
            bands.Add(parentBand);
            parentBand.Caption = "ФК";
            parentBand.ToolTip = "Формы контроля";
            parentBand.AppearanceHeader.TextOptions.WordWrap = WordWrap.NoWrap;
            parentBand.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center;
            parentBand.RowCount = 2;
            GridColumn newCol = new GridColumn();
            // False only for education level codes 7, 10 and 11; it feeds the initial visibility
            // of the competence band further down.
            bool visibleByLevel = baseWS.PRow.КодУровняОбразования == 7 || baseWS.PRow.КодУровняОбразования == 11 || baseWS.PRow.КодУровняОбразования == 10 ? false : true;
            // Year and Plan identify which listed plan each result row came from; several plans
            // can contribute rows for the same discipline.
            AddChildColumnInModGrid(gvInfo, bands["grCheckBand"], "Year", "Year", "Учебный год", null, true);
            gvInfo.Columns["Year"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["Year"].MinWidth = 50;
            gvInfo.Columns["Year"].Width = 100;
            gvInfo.Columns["Year"].AppearanceHeader.Font = new Font("Arial Narrow", 10, FontStyle.Bold);
            AddChildColumnInModGrid(gvInfo, bands["grCheckBand"], "Plan", "Plan", "План", null, true);
            gvInfo.Columns["Plan"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["Plan"].MinWidth = 100;
            gvInfo.Columns["Plan"].Width = 250;
            gvInfo.Columns["Plan"].AppearanceHeader.Font = new Font("Arial Narrow", 10, FontStyle.Bold);
            // The select flag is shown as + or - through chkSelect and is the only boolean column
            // in maindt.
            AddChildColumnInModGrid(gvInfo, bands["grIndexBand"], "IsSelect", "IsSelect", "*", null, true);
            gvInfo.Columns["IsSelect"].MinWidth = 35;
            gvInfo.Columns["IsSelect"].Width = 35;
            gvInfo.Columns["IsSelect"].ColumnEdit = chkSelect;
            gvInfo.Columns["IsSelect"].ToolTip = "Считать в плане";
            AddChildColumnInModGrid(gvInfo, bands["grIndexBand"], "Index", "Index", "Индекс", null, true);
            gvInfo.Columns["Index"].AppearanceHeader.Font = new Font("Arial Narrow", 10, FontStyle.Bold);
            gvInfo.Columns["Index"].OptionsColumn.AllowEdit = false;
            gvInfo.Columns["Index"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            gvInfo.Columns["Index"].MinWidth = 60;
            gvInfo.Columns["Index"].Width = 60;
            // Auditorium work types with codes strictly between 100 and 999. Each one gets a
            // column for every semester and for every session below, and AddDataDisc uses the same
            // filter to fill them.
            System.Data.DataRow[] Rows = baseWS.plds.СправочникВидыРабот.Select("(Код > 100 AND Код < 999) AND Аудиторный = 1");

            string nm;

            // Ложим аббревиатуры форм контроля в плашку ФК
            foreach (SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow r in baseWS.plds.СправочникВидыРабот.Select("КодТипРабот = " + (int)SOLBEFEN.Global.GetWorkType.ФормаОтчетности, "Код ASC"))
            {
                // One column per reporting form type, named after its abbreviation in brackets, so
                // abbreviation X gives column [X]. The Tag keeps the work type code, and the
                // column stays hidden until AddDataDisc finds a positive count for it.
                nm = "[" + r.Аббревиатура + "]";
                AddChildColumnInModGrid(gvInfo, parentBand, nm, nm, r.Аббревиатура, isSummary ? nm : null, false);
                gvInfo.Columns[nm].Tag = r.Код;
                gvInfo.Columns[nm].Visible = false;
            }

            // Блон для з.е. и часов
            AddChildColumnInModGrid(gvInfo, bands["grZETBand"], "ZETFact", "ZETFact", "Факт", isSummary ? "ZETFact" : null, true);
            gvInfo.Columns["ZETFact"].Width = ClColWidth;
            // ZETFact is read-only and fixed to the left, so it stays in view while the many
            // semester columns scroll.
            GridBand zetBand = bands["grZETBand"];
            zetBand.Columns["ZETFact"].OptionsColumn.AllowEdit = false;
            zetBand.Columns["ZETFact"].AppearanceCell.Options.UseTextOptions = true;
            zetBand.Columns["ZETFact"].AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            zetBand.Columns["ZETFact"].Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left;
            // HinZET goes through the band lookup for grBandHinZET; whenever the lookup yields
            // null, AddChildColumnInModGrid attaches the column straight to the view instead.
            AddChildColumnInModGrid(gvInfo, bands["grBandHinZET"], "grHinZETCol", "HinZET", "Часов в ЗЕТ", null, true);
            AddChildColumnInModGrid(gvInfo, bands["gridHoursBand"], "HPlanItogo", "HPlanItogo", "По плану", isSummary ? "HPlanItogo" : null, true);
            gvInfo.Columns["HPlanItogo"].Width = ClColWidth;
            // Цикл по курсам
            int cntCourses = baseWS.PRow.ЧислоКурсов;
            int cntSems = baseWS.PRow.СеместровНаКурсе;
            int cntSes = baseWS.PRow.ЧислоСессий;
            // Builds one band per course, with one child band per semester and one per session.
            // Semester columns are numbered across the whole plan as
            // (course-1)*semestersPerCourse+semester, so with 2 semesters per course, course 2
            // semester 1 gives ZET3 and [X3] for work type X. Child band names repeat in every
            // course, which is why ClearMainGrid searches for them inside each course band.
            for (int i = 1; i <= cntCourses; i++)
            {
                // Формируем семчетре, в котором находится каждая колонка ЗЕТ и груп. по видам работ
                newBand = new GridBand();
                newBand.Name = "grCourseBand" + i.ToString();
                newBand.Caption = "Курс " + i.ToString();
                newBand.AppearanceHeader.Options.UseFont = true;
                newBand.AppearanceHeader.Font = new Font("Arial Narrow", 10, FontStyle.Bold);
                bands.Add(newBand);

                // cnVisible only sets each column's initial visibility, because the following
                // lines hide every work-type column anyway.
                bool cnVisible = false;

                // Цикл по количеству семестров на курсе
                for (int j = 1; j <= cntSems; j++)
                {
                    newBandChild = new GridBand();
                    newBandChild.Name = "grImBand" + j.ToString();
                    // With one semester per course the child band shows "-" and gets the narrow
                    // control width. Otherwise its caption uses the plan-wide semester number,
                    // e.g. 3 for course 2 of a two-semester course.
                    newBandChild.Caption = (cntSems == 1 ? "-" : "Сем." + SOLBEFEN.Global.GetStrImestrNum((i - 1) * cntSems + j));
                    newBandChild.AppearanceHeader.Options.UseFont = true;
                    newBandChild.AppearanceHeader.Font = new Font("Arial Narrow", 9, FontStyle.Bold);
                    if (cntSems == 1)
                    {
                        newBandChild.Width = ClContrWidth;
                    }

                    newBand.Children.Add(newBandChild);

                    nm = "ZET" + Convert.ToString((i - 1) * cntSems + j);
                    // The ZET caption gets a per-course suffix only for study form code 2 with
                    // sessions and a single semester per course.
                    AddChildColumnInModGrid(gvInfo, newBandChild, nm, nm, "ЗЕТ" + ((baseWS.PRow.КодФормыОбучения == 2 && cntSes > 0 && cntSems == 1) ? "  на курсе" : ""), isSummary ? nm : null, true);
                    gvInfo.Columns[nm].Tag = SOLBEFEN.Global.ViewWorks.ZET;
                    gvInfo.Columns[nm].Width = ClContrWidth;
                    gvInfo.Columns[nm].Visible = false;

                    foreach (SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow r in Rows)
                    {
                        // True when the work type appears among the reference plan's selected work
                        // types.
                        cnVisible = baseWS.plds.ВыбранныеВидыРабот.Select("КодВидаРабот = " + r.Код).Length > 0;

                        nm = "[" + r.Аббревиатура + ((i - 1) * cntSems + j).ToString() + "]";
                        AddChildColumnInModGrid(gvInfo, newBandChild, nm, nm, r.Аббревиатура, isSummary ? nm : null, cnVisible);
                        gvInfo.Columns[nm].Tag = r.Код;
                        gvInfo.Columns[nm].Visible = false;
                    }


                }
                // Session columns are numbered as (course-1)*sessionsPerCourse+session, so with 3
                // sessions per course, course 2 session 3 gives ZET_S6 and [X_S6].
                for (int j = 1; j <= cntSes; j++)//по сессиям
                {
                    newBandChild = new GridBand();
                    newBandChild.Name = "grSesBand" + j.ToString();
                    // The session caption comes from the first Заезды row for this course and
                    // session with a non-empty name. If there is none, it falls back to "Сессия
                    // N".
                    DataRow[] ferows = baseWS.plds.Заезды.Select("IsNull(Курс,0)=" + i.ToString() + " and IsNull(Сессия,0)=" + j.ToString() + " and Название<>'' and not Название is null");
                    if (ferows.Length == 0)
                        newBandChild.Caption = "Сессия " + j.ToString();
                    else
                        newBandChild.Caption = ((SOLBEFEN.dsSOLBEFEN.ЗаездыRow)ferows[0]).Название;
                    newBandChild.AppearanceHeader.Options.UseFont = true;
                    newBandChild.AppearanceHeader.Font = new Font("Arial Narrow", 9, FontStyle.Bold);
                    newBand.Children.Add(newBandChild);

                    nm = "ZET_S" + Convert.ToString((i - 1) * cntSes + j);
                    AddChildColumnInModGrid(gvInfo, newBandChild, nm, nm, "ЗЕТ", isSummary ? nm : null, false);
                    gvInfo.Columns[nm].Tag = SOLBEFEN.Global.ViewWorks.ZET;
                    gvInfo.Columns[nm].Visible = false;

                    foreach (SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow r in Rows)
                    {
                        cnVisible = baseWS.plds.ВыбранныеВидыРабот.Select("КодВидаРабот = " + r.Код).Length > 0;

                        nm = "[" + r.Аббревиатура + "_S" + ((i - 1) * cntSes + j).ToString() + "]";
                        AddChildColumnInModGrid(gvInfo, newBandChild, nm, nm, r.Аббревиатура, isSummary ? nm : null, cnVisible);
                        gvInfo.Columns[nm].Tag = r.Код;
                        gvInfo.Columns[nm].Visible = false;
                    }
                }

            }

            #region Кафедра

            // Формируем колонки для кафедры
            newBand = new GridBand();
            // The department band holds only the department code column. It is shown through
            // LookUpEditKafNum, which displays Номер for the stored Код.
            newBand.Name = "KafBand";
            newBand.Caption = "Каф.";
            newBand.AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Near;
            newBand.AppearanceHeader.TextOptions.WordWrap = WordWrap.NoWrap;
            newBand.MinWidth = 25;
            newBand.Width = 225;
            newBand.AppearanceHeader.Options.UseFont = true;
            newBand.AppearanceHeader.Font = new Font("Arial Narrow", 10, FontStyle.Bold);
            newBand.AppearanceHeader.Options.UseBackColor = true;
            newBand.AppearanceHeader.BackColor = Color.Gainsboro;
            bands.Add(newBand);
            // Плашка кафедры - код
            AddChildColumnInModGrid(gvInfo, newBand, "Kaf", "Kaf", "Код", null, true);
            gvInfo.Columns["Kaf"].Width = 25;
            gvInfo.Columns["Kaf"].ColumnEdit = LookUpEditKafNum;
            #endregion

            #region Компетенции и профиль

            // Формируем компетенции
            newBand = new GridBand();
            newBand.Name = "CmptBand";
            newBand.Caption = "-";
            newBand.MinWidth = 250;
            newBand.Width = 250;
            newBand.AppearanceHeader.Options.UseFont = true;
            newBand.AppearanceHeader.Font = new Font("Times New Roman", 11, FontStyle.Bold);
            newBand.AppearanceHeader.Options.UseBackColor = true;
            newBand.AppearanceHeader.BackColor = Color.Gainsboro;
            bands.Add(newBand);
            // Cmpt is built directly rather than through AddChildColumnInModGrid, so no maindt
            // column is created for it. It also stays hidden.
            newCol = new BandedGridColumn();
            newCol.Name = "Cmpt";
            newCol.FieldName = "Cmpt";
            newCol.Caption = "Компетенции";
            newCol.MinWidth = 400;
            newCol.Width = 400;
            newCol.ColumnEdit = memo;
            newCol.RealColumnEdit.AutoHeight = true;
            newCol.AppearanceCell.BackColor = Color.Gainsboro;
            newCol.AppearanceHeader.Options.UseFont = true;
            newCol.AppearanceHeader.Font = new Font("Times New Roman", 11, FontStyle.Bold);
            newCol.AppearanceHeader.Options.UseBackColor = true;
            newCol.AppearanceHeader.BackColor = Color.Gainsboro;
            newCol.OptionsColumn.AllowEdit = false;
            newCol.Visible = false;
            newBand.Columns.Add((BandedGridColumn)newCol);

            // Visible when the level allows it or ТипГОСа is above 3. BandsVisibility later
            // recomputes every band from its visible columns, and the IDProfil column added next
            // is visible.
            newBand.Visible = (visibleByLevel || (!visibleByLevel && baseWS.PRow.ТипГОСа > 3));
            AddChildColumnInModGrid(gvInfo, newBand, "IDProfil", "IDProfil", "Профиль", null, true);
            gvInfo.Columns["IDProfil"].AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near;
            gvInfo.Columns["IDProfil"].MinWidth = 120;
            gvInfo.Columns["IDProfil"].Width = 120;
            gvInfo.Columns["IDProfil"].AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.Default;

            #endregion

            // Index of the last column created so far, i.e. the profile column.
            CCmpt = gvInfo.Columns.Count - 1;

            // Задаём параметры гриду
            parentBand = null;
            BandedGridView grd = gvInfo;
            // Cell merging is allowed on every generated column, so equal adjacent values can
            // merge. Columns of the designer band grControlBand are then excluded again.
            foreach (GridColumn col in gvInfo.Columns)
            {
                col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True;
            }
            foreach (GridColumn col in gvInfo.Bands["grControlBand"].Columns)
            {
                col.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False;
            }

            // View-wide settings: HTML headers, no header wrapping, fixed band and column sizes,
            // no focus highlighting and a 16-pixel row height.
            grd.OptionsView.AllowHtmlDrawHeaders = true;
            grd.Appearance.HeaderPanel.TextOptions.WordWrap = WordWrap.NoWrap;
            grd.OptionsCustomization.AllowBandResizing = false;
            grd.OptionsCustomization.AllowColumnResizing = false;
            grd.OptionsSelection.EnableAppearanceFocusedCell = false;
            grd.OptionsSelection.EnableAppearanceFocusedRow = false;
            grd.RowHeight = 16;
            grd.FooterPanelHeight = 1;
            grd = null;

        }

        // Инициализируем компоненты для редактирования в гриде
        private void InitRepositoryEdit()
        {
            #region Редактор для компетенций
            // Needs a reference plan, because the department lookups below bind to its Кафедры
            // table.
            memo.AutoHeight = true;
            memo.WordWrap = true;
            memo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near;
            memo.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            memo.ScrollBars = ScrollBars.None;
            memo.AcceptsReturn = false;
            #endregion

            #region Редактор для примечаний
            memo2.AutoHeight = true;
            memo2.WordWrap = true;
            memo2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            memo2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center;
            memo2.ScrollBars = ScrollBars.None;
            memo2.AcceptsReturn = false;
            #endregion

            #region Редактор для выбранности модуля
            // Exports the stored value rather than the + or - shown on screen.
            chkSelect.ExportMode = ExportMode.Value;
            chkSelect.DisplayValueChecked = "+";
            chkSelect.DisplayValueUnchecked = "-";
            #endregion

            #region Редактор для кафедры

            // Department lookup that shows names and stores codes, bound to the reference plan's
            // departments.
            LookUpEditKaf.BestFitMode = BestFitMode.BestFit;
            LookUpEditKaf.Appearance.TextOptions.WordWrap = WordWrap.NoWrap;
            LookUpEditKaf.NullText = "";
            LookUpEditKaf.DataSource = null;
            LookUpEditKaf.DataSource = baseWS.plds.Кафедры;
            LookUpEditKaf.DisplayMember = "Название";
            LookUpEditKaf.ValueMember = "Код";

            // Code lookup used by the Kaf column. It shows the department number and name in the
            // popup, displays Номер and stores Код.
            LookUpEditKafNum.ShowHeader = false;
            LookUpEditKafNum.ShowFooter = false;
            LookUpEditKafNum.Columns.Clear();
            LookUpEditKafNum.Columns.Add(new LookUpColumnInfo("Номер", 10));
            LookUpEditKafNum.Columns.Add(new LookUpColumnInfo("Название"));
            LookUpEditKafNum.BestFitMode = BestFitMode.BestFitResizePopup;
            LookUpEditKafNum.NullText = "";
            LookUpEditKafNum.DisplayMember = "Номер";
            LookUpEditKafNum.ValueMember = "Код";
            DataView dv = new DataView(baseWS.plds.Кафедры);
            // Hides departments whose Удалена is true; rows with a null Удалена count as not
            // deleted.
            dv.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)";
            LookUpEditKafNum.DataSource = null;
            LookUpEditKafNum.DataSource = dv;

            #endregion
        }

        // Формирование данных об одном настройте
        public void AddChildColumnInModGrid(BandedGridView vGrid, GridBand vParentBand, string vColName, string vColFieldName, string vColCaption, string vGroupSummaryFieldName, bool vIsVisible, int vRowIndex = 0)
        {
            // The field name is also the maindt column name. The column is created once with the
            // default string type. IsSelect alone is made boolean, and only on creation, since
            // later calls find the column already present.
            if (!maindt.Columns.Contains(vColFieldName))
            {
                maindt.Columns.Add(new DataColumn(vColFieldName));
                if (vColFieldName == "IsSelect")
                {
                    maindt.Columns["IsSelect"].DataType = typeof(bool);
                }
            }

            // Defaults shared by every generated column: ClContrWidth width, numeric display
            // format, fixed width, yellow cells and grey headers. Callers override width and
            // alignment afterwards through gvInfo.Columns.
            BandedGridColumn newCol = new BandedGridColumn();
            newCol.Name = vColName;
            newCol.FieldName = vColFieldName;
            newCol.MinWidth = ClContrWidth;
            newCol.Width = ClContrWidth;
            newCol.Caption = vColCaption;
            newCol.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric;
            newCol.OptionsColumn.FixedWidth = true;
            newCol.AppearanceCell.BackColor = Color.LightYellow;
            newCol.AppearanceCell.Options.UseTextOptions = true;
            newCol.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            newCol.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            newCol.Visible = vIsVisible;
            newCol.RowIndex = vRowIndex;
            DevExpress.Utils.AppearanceObject ao = newCol.AppearanceHeader;
            ao.Options.UseTextOptions = true;
            ao.TextOptions.Trimming = DevExpress.Utils.Trimming.None;
            ao.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
            ao.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap;
            ao.Options.UseFont = true;
            ao.Font = new Font("Arial Narrow", 9);
            ao.Options.UseBackColor = true;
            ao.BackColor = Color.DarkGray;
            ao.Options.UseBorderColor = true;
            ao.BorderColor = Color.Black;


            // A null parent band puts the column straight into the view's column collection
            // instead of under a band.
            if (vParentBand == null)
            {
                vGrid.Columns.Add(newCol);

            }
            else
            {
                vParentBand.Columns.Add(newCol);
            }

            // A custom group summary is added only when a summary name is passed. RunCheck builds
            // the layout with isSummary false, so that path passes none.
            if (vGroupSummaryFieldName != null)
            {
                vGrid.GroupSummary.Add(DevExpress.Data.SummaryItemType.Custom, vGroupSummaryFieldName, vGrid.Columns[vColFieldName]);
            }
        }
        #endregion

        #region Работа с планами

        #region Загрузка планов
        private void tsmiAddFolder_Click(object sender, EventArgs e)
        {
            RemoveHandler();
            FolderBrowserDialog fbd = new FolderBrowserDialog() { Description = "Укажите каталог с учебными планами" };
            if (fbd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                if (System.IO.Directory.Exists(fbd.SelectedPath))
                {
                    // Three extension patterns are scanned in turn. A file matched by more than
                    // one pattern is still listed once, because AddRow skips names already
                    // present.
                    foreach (string filePath in System.IO.Directory.GetFiles(fbd.SelectedPath, "*.PL?"))
                    {
                        AddRow(filePath);
                    }
                    foreach (string filePath in System.IO.Directory.GetFiles(fbd.SelectedPath, "*.PL?.XML"))
                    {
                        AddRow(filePath);
                    }
                    foreach (string filePath in System.IO.Directory.GetFiles(fbd.SelectedPath, "*.PL?X"))
                    {
                        AddRow(filePath);
                    }
                }
            }
            AddHandler();
            // If the unit list is empty, ChangePlanRows loads the selected plan or the first one.
            ChangePlanRows();
        }

        private void tsmiAddFile_Click(object sender, EventArgs e)
        {
            RemoveHandler();
            // Several files may be chosen at once; the extension filter comes from
            // Global.GetPlExtFilter.
            OpenFileDialog ofd = new OpenFileDialog() { Multiselect = true, Filter = SOLBEFEN.Global.GetPlExtFilter(true, true) };
            if (ofd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                foreach (string fileName in ofd.FileNames)
                {
                    AddRow(fileName);
                }
            }
            AddHandler();
            ChangePlanRows();
        }

        private void tsmiLoadFromDB_Click(object sender, EventArgs e)
        {
            // The wait cursor covers the database dialog, and the previous cursor is restored at
            // the end.
            Cursor tmpCr = this.Cursor;
            this.Cursor = Cursors.WaitCursor;
            RemoveHandler();
            frmPlans frmLP = new frmPlans(true);
            if (frmLP.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                foreach (DataRow row in frmLP._GetPlans())
                {
                    // Each plan is keyed by its database code and displayed as "[year] file name".
                    // The duplicate check in ContainsPlan compares against that displayed text.
                    AddRow(Convert.ToInt32(row["Код"]), "[" + row["УчебныйГод"].ToString() + "] " + row["ИмяФайла"].ToString());
                }
            }
            AddHandler();
            ChangePlanRows();
            this.Cursor = tmpCr;
        }

        private void SelectFirstPlan()
        {
            // Only acts when there is no reference plan yet. Selecting row 0 raises
            // SelectionChanged, which loads that plan.
            if (this.baseWS == null && dgvPlans.Rows.Count > 0)
            {
                dgvPlans.Rows[0].Selected = true;
            }
        }

        #endregion

        #region Плавное переключение/добавление планов

        private void RemoveHandler()
        {
        }

        private void AddHandler()
        {
        }

        // Добавление плана по файлу
        private void AddRow(string path)
        {
            // The path cell holds the full path behind the [f] marker, and the name cell only the
            // file name. Duplicates are judged by name alone, so a same-named file from another
            // folder is not added.
            string fName = System.IO.Path.GetFileName(path);
            if (ContainsPlan(fName)) return;
            dgvPlans.Rows.Add("[f]" + path, fName);
        }

        // Добавление плана по ID из БД
        private void AddRow(int ID, string name)
        {
            if (ContainsPlan(name)) return;
            // The [db] marker followed by the code tells GetPlan and RunCheck to load this plan
            // from the database.
            dgvPlans.Rows.Add("[db]" + ID.ToString(), name);
        }

        // Проверка на наличие плана в списке
        private bool ContainsPlan(string name)
        {
            foreach (DataGridViewRow r in dgvPlans.Rows)
            {
                // Compares the displayed name cell, not the path cell, so matching is by name.
                if (r.Cells[1].Value.ToString() == name) return true;
            }
            return false;
        }

        private void dgvPlans_SelectionChanged(object sender, EventArgs e)
        {
            // dgvPlans allows no multi-select, so this row is the only selected one.
            if (dgvPlans.SelectedRows.Count <= 0) return;
            FillPlan(dgvPlans.SelectedRows[0]);
        }

        // Получение плана
        private SOLBEFEN.clsWorkSpace GetPlan(DataGridViewRow dgvr)
        {
            // Loads plans lazily and caches them. The marker in the path cell picks the loader:
            // [f] means a file path, [db] a database code. The workspace is cached in the Tag only
            // when it has a plan row, so a failed load returns null and is retried on the next
            // selection.
            if (dgvr.Tag == null)
            {
                SOLBEFEN.clsWorkSpace ws = null;
                string cellVal = dgvr.Cells[0].Value.ToString();
                if (cellVal.Contains("[f]"))
                {
                    ws = new SOLBEFEN.clsWorkSpace(cellVal.Replace("[f]", ""), true, "", "", "", this.offline);
                }
                else if (cellVal.Contains("[db]"))
                {
                    ws = new SOLBEFEN.clsWorkSpace(Convert.ToInt32(cellVal.Replace("[db]", "")));
                }

                if (ws == null) return null;
                if (ws.PRow == null) return null;

                dgvr.Tag = ws;
            }
            if (dgvr.Tag == null) return null;
            return (SOLBEFEN.clsWorkSpace)dgvr.Tag;
        }

        // Заполнение грида по строке
        private void FillPlan(DataGridViewRow dgvr)
        {
            // The unit list is emptied first, so a failed load leaves it empty. On success the
            // selected plan becomes the reference plan for the next check.
            gcUnits.DataSource = null;
            SOLBEFEN.clsWorkSpace ws = GetPlan(dgvr);
            if (ws == null) return;
            this.baseWS = ws;
            gcUnits.DataSource = baseWS.GetUnitsDV(0, false, true);
        }

        #endregion

        #endregion

        #region Проверки дисциплин
        private void gvUnits_FocusedRowChanged(object sender, DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs e)
        {
            RunCheck();
        }

        private void RunCheck()
        {
            // Shared by the start button and the unit double-click. It needs a focused unit row,
            // which exists only after FillPlan has set a reference plan.
            if (gvUnits.FocusedRowHandle < 0)
            {
                return;
            }
            SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow row = (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow)gvUnits.GetDataRow(gvUnits.FocusedRowHandle);
            if (row == null) return;
            // Only a Yes answer rebuilds anything; the previous results remain otherwise.
            if (System.Windows.Forms.MessageBox.Show("Произвести проверку согласованности для объекта '" + row.Дисциплина + "'?", "", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                if (!gcInfo.Visible) gcInfo.Visible = true;
                Cursor tmpCursor = this.Cursor;
                this.Cursor = Cursors.WaitCursor;
                // The order matters. The editors must be configured before the layout assigns them
                // to columns, and the layout must exist before rows are filled. The grid is then
                // detached so it does not redraw while maindt refills.
                InitRepositoryEdit();
                lblInfo.Text = "Проверка для " + baseWS.PRow.ИмяФайла + " // " + row.Дисциплина;
                RunDesignerBandColumns();
                maindt.Clear();
                gcInfo.DataSource = null;

                // Every listed plan is processed, the reference plan included. Plans not loaded
                // yet are loaded here like in GetPlan, but without its plan-row check.
                foreach (DataGridViewRow r in dgvPlans.Rows)
                {
                    if (r.Tag == null)
                    {
                        string cellVal = r.Cells[0].Value.ToString();
                        // A row with an empty path and no Tag has nothing to load from; only rows
                        // added by Init have an empty path, and those carry a Tag.
                        if (cellVal == "") continue;
                        if (cellVal.Contains("[f]"))
                        {
                            r.Tag = new SOLBEFEN.clsWorkSpace(cellVal.Replace("[f]", ""), true, "", "", "", this.offline);
                        }
                        else if (cellVal.Contains("[db]"))
                        {
                            r.Tag = new SOLBEFEN.clsWorkSpace(Convert.ToInt32(cellVal.Replace("[db]", "")));
                        }
                    }
                    if (r.Tag == null) continue;
                    AddDataDisc((SOLBEFEN.clsWorkSpace)r.Tag, row);
                }


                // Runs after all rows are added, because AddDataDisc switches on the columns that
                // have data.
                BandsVisibility();
                // Retargets the designer format condition so rows whose Plan equals the reference
                // plan's file name get the highlight. Single quotes are doubled to keep the
                // expression string valid.
                gvInfo.FormatConditions[0].Expression = "[Plan] == '" + baseWS.PRow.ИмяФайла.Replace("'", "''") + "'";

                // Bound last, so the grid shows the finished layout and data in one step.
                gcInfo.DataSource = maindt;
                this.Cursor = tmpCursor;
            }
        }

        private void BandsVisibility()
        {
            // Every top-level band's visibility is recomputed from its descendants.
            foreach (GridBand band in gvInfo.Bands)
            {
                band.Visible = BandsVisibility(band);
            }
        }

        private bool BandsVisibility(GridBand band)
        {
            // Recursive rule: a leaf band is visible only if it has a visible column, and a parent
            // band only if any child is. For example, a course band whose semester children have
            // no visible columns but one session child showing [X_S2] stays visible, while those
            // semester children are hidden. Every child is evaluated without stopping early, so
            // all descendants are updated.
            bool anyChildrenVisible = false;
            if (band.HasChildren)
            {
                foreach (GridBand childBand in band.Children)
                {
                    if (BandsVisibility(childBand)) anyChildrenVisible = true;
                }
            }
            else
            {
                anyChildrenVisible = band.Columns.VisibleColumnCount > 0;
            }
            band.Visible = anyChildrenVisible;
            return anyChildrenVisible;
        }

        private void AddDataDisc(SOLBEFEN.clsWorkSpace sws, SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow based)
        {
            // Fills maindt with rows taken from one listed plan, measured against the reference
            // plan.
            if (this.baseWS == null) return;
            if (this.baseWS.PRow == null) return;
            int cntCourses = baseWS.PRow.ЧислоКурсов;
            int cntSems = baseWS.PRow.СеместровНаКурсе;
            int cntSes = baseWS.PRow.ЧислоСессий;
            if (sws == null) return;
            if (sws.PRow == null) return;
            // A plan whose course, semester-per-course or session count differs from the reference
            // contributes no rows. Its numbered columns would not match the layout built from the
            // reference.
            if (sws.PRow.ЧислоКурсов != baseWS.PRow.ЧислоКурсов || sws.PRow.СеместровНаКурсе != baseWS.PRow.СеместровНаКурсе || sws.PRow.ЧислоСессий != baseWS.PRow.ЧислоСессий) return;
            string Nm = "";
            int c = 0;
            int s = 0;
            int s1 = 0;

            // Each discipline found by FindAllAnalogDisc in that plan for the chosen discipline
            // becomes one row. A null entry ends processing for this plan, and rows already added
            // stay.
            foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow d in sws.FindAllAnalogDisc(based, sws.plds))
            {
                if (d == null) return;
                DataRow newRow = maindt.NewRow();

                // The profile name comes from the discipline's own ООП when it has one, otherwise
                // from the plan's ООП.
                if(!d.IsКодООПNull())
                {
                    newRow["IDProfil"] = sws.plds.ООП.FindByКод(d.КодООП).Название;
                }
                else if(!sws.PRow.IsКодООПNull())
                {
                    newRow["IDProfil"] = sws.plds.ООП.FindByКод(sws.PRow.КодООП).Название;
                }
                // Stores 1 or 0 from СчитатьВПлане in the bool-typed IsSelect column.
                newRow["IsSelect"] = d.СчитатьВПлане ? 1 : 0;
                newRow["Index"] = d.ДисциплинаКод;
                newRow["Year"] = sws.PRow.УчебныйГод;
                newRow["Plan"] = sws.PRow.ИмяФайла;
                // Same auditorium work-type filter that RunDesignerBandColumns used to create the
                // numbered columns.
                DataRow[] Rows = baseWS.plds.СправочникВидыРабот.Select("(Код > 100 AND Код < 999) AND Аудиторный = 1");

                // Заполняем формы контроля по семестрам
                foreach (SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow r in baseWS.plds.СправочникВидыРабот.Select("КодТипРабот = " + (int)SOLBEFEN.Global.GetWorkType.ФормаОтчетности))
                {
                    // Reporting forms come from hours of type 1 tied to a semester and not to a
                    // session, read in course and semester order.
                    foreach (DataRow pnrow in sws.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + d.Код + " and КодВидаРаботы = " + r.Код + " and КодТипаЧасов=" + 1 + " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC"))
                    {
                        Nm = "[" + r.Аббревиатура + "]";
                        c = Convert.ToInt32(pnrow["Курс"]);
                        s = Convert.ToInt32(pnrow["Семестр"]);
                        // The semester label is appended Количество times, and semesters
                        // concatenate in order. For example, a count of 2 in course 2 semester 1
                        // with two semesters per course appends GetStrImestrNum(3) twice. This
                        // uses the plan's own semester count, which the earlier check forces to
                        // equal the reference.
                        for (int n = 1; n <= (int)SOLBEFEN.Global.GetValueIsDBNull(pnrow["Количество"]); n++)
                        {
                            newRow[Nm] = newRow[Nm].ToString() + SOLBEFEN.Global.GetStrImestrNum((c - 1) * sws.PRow.СеместровНаКурсе + s);
                        }
                        // Any positive count switches the shared view column on, for all rows.
                        if (SOLBEFEN.Global.GetValueIsDBNull(pnrow["Количество"]) > 0) gvInfo.Columns[Nm].Visible = true;
                    }
                }
                // Credit units and hours are copied as they stand from the discipline row.
                newRow["ZETFact"] = d.ЗЕТфакт;
                newRow["HinZET"] = d.ЧасовВЗЕТ;
                newRow["HPlanItogo"] = d.ЧасовПоПлану;

                // The reference plan's session count decides the layout. Plans with sessions fill
                // only session columns, the others only semester columns.
                if (cntSes > 0)
                {
                    // Сессионная часть дисциплины
                    foreach (SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow r in Rows)
                    {
                        foreach (DataRow pnrow in sws.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + d.Код + " and КодВидаРаботы = " + r.Код + " and КодТипаЧасов=" + 1 + " and IsNull(Сессия,0)>0", "Курс ASC, Семестр ASC"))
                        {
                            c = Convert.ToInt32(pnrow["Курс"]);
                            s1 = Convert.ToInt32(pnrow["Сессия"]);
                            // Same numbering as the session bands: in course 2, session 3 of 3
                            // maps to [X_S6].
                            Nm = "[" + r.Аббревиатура + "_S" + ((c - 1) * cntSes + s1).ToString() + "]";
                            newRow[Nm] = pnrow["Количество"];
                            if (SOLBEFEN.Global.GetValueIsDBNull(pnrow["Количество"]) > 0) gvInfo.Columns[Nm].Visible = true;
                        }
                    }
                }
                else
                {
                    // Семестровая часть дисциплины
                    foreach (SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботRow r in Rows)
                    {
                        foreach (DataRow pnrow in sws.plds.ПланыНовыеЧасы.Select("КодОбъекта=" + d.Код + " and КодВидаРаботы = " + r.Код + " and КодТипаЧасов=" + 1 + " and IsNull(Семестр,0)>0 and IsNull(Сессия,0)=0", "Курс ASC, Семестр ASC"))
                        {
                            c = Convert.ToInt32(pnrow["Курс"]);
                            s = Convert.ToInt32(pnrow["Семестр"]);
                            // Same numbering as the semester bands: in course 2, semester 1 of 2
                            // maps to [X3].
                            Nm = "[" + r.Аббревиатура + ((c - 1) * cntSems + s).ToString() + "]";
                            newRow[Nm] = pnrow["Количество"];
                            if (SOLBEFEN.Global.GetValueIsDBNull(pnrow["Количество"]) > 0) gvInfo.Columns[Nm].Visible = true;
                        }
                    }
                }
                // Department code, shown through the number lookup of the Kaf column.
                newRow["Kaf"] = d["КодКафедры"];

                maindt.Rows.Add(newRow);
            }
            return;

        }
        #endregion

        #region Меню управления списком планов
        /// <summary>
        /// Удаление плана из списка
        /// </summary>
        private void tsmiDelSelect_Click(object sender, EventArgs e)
        {
            if (dgvPlans.SelectedRows.Count <= 0) return;
            if (System.Windows.Forms.MessageBox.Show("Вы действительно хотите исключить из проверки выделенный план?", "Подтвердите операцию", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                // The unit list is detached before removal, so ChangePlanRows sees it empty and
                // reloads from whatever row is then selected.
                gcUnits.DataSource = null;
                // Removes from the end, because each removal shrinks the live SelectedRows
                // collection.
                for (int i = dgvPlans.SelectedRows.Count - 1; i >= 0; i--)
                {
                    dgvPlans.Rows.Remove(dgvPlans.SelectedRows[i]);
                }
                ChangePlanRows();
            }
        }
        /// <summary>
        /// Очистка списка планов
        /// </summary>
        private void tsmiClear_Click(object sender, EventArgs e)
        {
            if (System.Windows.Forms.MessageBox.Show("Вы действительно хотите очистить список планов?", "Подтвердите операцию", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
            {
                // Empties both lists. No plan is reselected here; adding plans later triggers
                // ChangePlanRows.
                gcUnits.DataSource = null;
                dgvPlans.Rows.Clear();
            }
        }
        #endregion

        private void tsbStart_Click(object sender, EventArgs e)
        {
            RunCheck();
        }

        private void gvUnits_DoubleClick(object sender, EventArgs e)
        {
            RunCheck();
        }

        private void ChangePlanRows()
        {
            // Acts only when no units are shown and plans exist, e.g. after the first add or a
            // deletion.
            if (gcUnits.DataSource == null && dgvPlans.Rows.Count > 0)
            {
                if (dgvPlans.SelectedRows.Count > 0)
                {
                    // The selection itself did not change, so the handler is called directly to
                    // load the selected plan.
                    dgvPlans_SelectionChanged(null, null);
                }
                else
                {
                    // Selecting row 0 raises SelectionChanged, which calls FillPlan.
                    dgvPlans.Rows[0].Selected = true;
                }
            }
        }

        private void tsbImportLog_Click(object sender, EventArgs e)
        {
            // Passes the result view, with its current layout and rows, to Global.SaveLog.
            Global.SaveLog(gvInfo);
        }
    }
}
