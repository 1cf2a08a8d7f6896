/*
 * Builds the staffing report for the current study plan (PRow) from a FastReport template, then
 * shows it on screen or exports it to Word. The public overloads all lead to the main
 * CreateFReportOOP2024 method. That method first checks the plan and the template. It gives every
 * template parameter a default value, fills in the values taken from the plan, and registers a
 * list of load distributions. After showing the template's dialog page, it reads back the user's
 * choices. It then appends one table row per discipline, teacher or contact-work type through
 * AddKadrRow and merges cells with RowSpan. Finally it prepares the report again and either shows
 * it or exports it. AddMTURow and AddRowCell build FastReport table rows cell by cell, and
 * GetMTUInfo looks up technical text for a discipline.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Linq;
using System.Windows.Forms;
using System.Data;
using System.Drawing;
using FastReport;
using FastReport.Dialog;
using FastReport.Table;
using System.IO;
using SOLBEFEN;


namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Своя реализация метода добавления строки в таблицу отчета FastReport.
        /// Позволяет также указать границу ячеек
        /// </summary>
        /// <param name="tbl">Таблица для добавления строки</param>
        /// <param name="nrow">Номер строки</param>
        /// <param name="disc">Текст в Колонку "Название"</param>
        /// <param name="mtuinfo">Текст в Колонку "Тех.средства обучения"</param>
        /// <param name="adress">Текст в Колонку "Размещение"</param>
        /// <param name="cell1">Ячейка Колонки "1" по порядку</param>
        /// <param name="cell2">Ячейка Колонки "Название"</param>
        /// <param name="bl">По умолчанию рамка всех ячеек</param>
        /// <returns>Добавленная строка</returns>
        private TableRow AddMTURow(FastReport.Table.TableObject tbl, int nrow, string disc, string mtuinfo, string adress, out TableCell cell1, out TableCell cell2, BorderLines bl = BorderLines.All)
        {
            // The first two cells (number and name) always get full borders and allow expressions;
            // the last two use the caller's border setting and do not allow expressions. cell1 and
            // cell2 are returned so the caller can later stretch them over several rows with
            // RowSpan. nrow is only printed as text; the row is always appended after the existing
            // rows of tbl.
            TableRow row = new TableRow();
            cell1 = AddRowCell(row, nrow.ToString(),
                              FastReport.HorzAlign.Center, FastReport.VertAlign.Top, BorderLines.All, true);

            cell2 = AddRowCell(row, disc,
                               FastReport.HorzAlign.Left, FastReport.VertAlign.Top, BorderLines.All, true);

            AddRowCell(row, mtuinfo,
                      FastReport.HorzAlign.Left, FastReport.VertAlign.Top, bl, false);

            AddRowCell(row, adress,
                      FastReport.HorzAlign.Center, FastReport.VertAlign.Top, bl, false);

            // AutoSize lets the row height grow to fit multi-line text such as the CRLF-joined
            // text GetMTUInfo returns.
            row.AutoSize = true;
            tbl.Rows.Add(row);
            return row;
        }

        /// <summary>
        /// Добавление ячейки в строку таблицы
        /// </summary>
        /// <param name="row">Строка таблицы</param>
        /// <param name="text">Текст в ячейке</param>
        /// <param name="ha">Выравнивание по горизонтали</param>
        /// <param name="va">Выравнивание по вертикали</param>
        /// <param name="bl">Отображение границ ячейки</param>
        /// <returns>Добавленный объект</returns>
        private TableCell AddRowCell(TableRow row, string text,
                                   FastReport.HorzAlign ha = HorzAlign.Left, FastReport.VertAlign va = VertAlign.Top,
                                   BorderLines bl = BorderLines.All, bool AllowExpression = true)
        {            
            // Every cell gets the same fixed font, so all generated rows look alike whatever style
            // the template table uses. Cells appear in the row in the order this method is called
            // for them.
            TableCell cell = new TableCell();
            cell.Font = new Font("Times New Roman", 13, System.Drawing.FontStyle.Regular);
            cell.Text = (text == "") ? " " : text; // Т.к. запрещено вносить пустую строку с раскрытием выражений
            cell.AllowExpressions = AllowExpression;
            cell.Border.Lines = bl;
            cell.HorzAlign = ha;
            cell.VertAlign = va;
            row.AddChild(cell);
            return cell;
        }

        /// <summary>
        /// Возвращает техническую инфу нужной дисциплины в DataTable по конкретному идентификатору дисциплины. 
        /// </summary>
        /// <param name="src">Тот самый DataTable</param>
        /// <param name="id_disc">Идентификатор дисциплины, для которой требуется найти сведения</param>
        private string GetMTUInfo(DataTable src, int id_disc)
        {
            // Returns an empty string when there is no table or when it lacks the DiscID or
            // rpSoftware column, so callers never get null.
            if (src == null || src.Columns["DiscID"] == null || src.Columns["rpSoftware"] == null) { return ""; }
            foreach (DataRow r in src.Rows)
            {
                // Both sides are compared as strings, so a numeric or a text DiscID column both
                // match. The first matching row wins. For example, rpMTOD "Проектор" and
                // rpSoftware "Office" give "Проектор\r\nOffice".
                if (r["DiscID"].ToString() == id_disc.ToString()) { return r["rpMTOD"] + "\r\n" + r["rpSoftware"]; };
            }
            return "";
        }

        /// <summary>
        /// Историческая заготовка для отчетов из Планов следующего года
        /// </summary>
        public void CreateFReport2024(int report_type)
        {
            // An idKS of 0 means no specific load distribution; the main method then lets the
            // dialog, or the newest distribution in the database, decide.
            CreateFReport2024(report_type, 0);
        }

        // Пока в данном контексте идентификатор системы, хотя может быть и какой-то другой архив
        public void CreateFReport2024(int report_type, int idKS)
        {
            // Only ReportType is set; every other option keeps the default of a new ReportsParam
            // until the dialog fills it in.
            ReportsParam rp = new ReportsParam();
            rp.ReportType = report_type;
            CreateFReportOOP2024(rp, idKS);
        }

        /// <summary>
        /// A null parameter is allowed; the main method replaces it with a new ReportsParam.
        /// </summary>
        public void CreateFReportOOP2024(ReportsParam rep_param = null)
        {
            CreateFReportOOP2024(rep_param, 0);
        }

        /// <summary>
        /// Вывод данных Графика по учебной работе в FastReport 2024
        /// </summary>
        public void CreateFReportOOP2024(ReportsParam rep_param, int idKS)
        {
            #region Проверки формирования отчета

            // The report needs a plan row with both a programme code and an education level. Each
            // failed check shows a message only if a MsgBox handler is set, otherwise it returns
            // silently.
            if (PRow == null)
            {
                if (MsgBox != null) MsgBox("Ошибка", "Отсутствует информация об учебном плане! Построение отчета невозможно.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            if (PRow.IsКодООПNull())
            {
                if (MsgBox != null) MsgBox("Ошибка", "В плане не указан код направления/специальности! Построение отчета невозможно.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            if (PRow.IsКодУровняОбразованияNull())
            {
                if (MsgBox != null) MsgBox("Ошибка", "В плане не указан уровень образования! Построение отчета невозможно.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            // The template is looked for in the parent folder of the application location.
            string pth = Global.GetMyLocation + @"\..\OOPReport2024.frx";
            if (!File.Exists(pth))
            {
                if (MsgBox != null) MsgBox("Ошибка", "Не найден шаблон отчета! Путь: " + pth,
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            #endregion Проверки формирования отчета

            #region Загрузка шаблона отчета

            Report rep = null;
            try
            {
                rep = new Report();
            }
            catch (Exception ex)
            {
                // FastReport почему-то не позволяет отлавливать исключения времени выполнения и вылетает??? ???
                MessageBox.Show("new Report()", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            try
            {
                rep.Load(pth);
            }
            catch (Exception ex)
            {
                // FastReport почему-то не позволяет отлавливать исключения времени выполнения и вылетает??? ???
                MessageBox.Show("rep.Load(fr)", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            if (rep == null)
            {
                if (MsgBox != null) MsgBox("Ошибка", "Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            // BeginInit is paired with the EndInit after the final Prepare; the report is modified
            // only between the two calls.
            rep.BeginInit();

            #endregion Загрузка шаблона отчета

            #region Заполнение параметров отчета

            // Тип образовательной организации
            rep.SetParameterValue("SchoolLevel", "");

            // Параметры ФГОС
            rep.SetParameterValue("FGOS", "");
            rep.SetParameterValue("SUOS", "");


            // количество НПР
            rep.SetParameterValue("CountNPR", "");

            // Количество штатных ставок
            rep.SetParameterValue("CountStav", "");

            // Учебное заведение
            rep.SetParameterValue("OOName", "");

            // Наименование образовательной программы
            rep.SetParameterValue("OOPName", "");
            
            // Сохранить в Word
            rep.SetParameterValue("sSavePath", "");
            rep.SetParameterValue("bSaveToWord", false);

            // Тип отчета
            rep.SetParameterValue("iTypeRep", 0);

            // По сетевой форме
            rep.SetParameterValue("bNetForm", false);
            rep.SetParameterValue("sNetForm_Org", "");
            rep.SetParameterValue("sNetForm_DocNum", "");
            rep.SetParameterValue("sNetForm_DocDate", "");

            // С учетом ПООП
            rep.SetParameterValue("bPOOP", false);
            rep.SetParameterValue("sPOOP", "");

            // Для учета преподавателей в отчете
            rep.SetParameterValue("bSortByPrep", false);

            // Отображение детализированных сведений по числу часов в один час
            rep.SetParameterValue("bDetailHours", false);
            rep.SetParameterValue("bHideEmptyDisc", false);
            rep.SetParameterValue("idKS", 0);

            // Учебный план
            rep.SetParameterValue("BaseOOPName", "");
            rep.SetParameterValue("ActivOOPName", "");
            rep.SetParameterValue("RUPName", "");

            // Коды
            rep.SetParameterValue("iStudCount", 0);
            rep.SetParameterValue("EduLevel", 0);
            rep.SetParameterValue("EduLevelStr", "");
            rep.SetParameterValue("IsDist", false);

            // Есть ли сопровождение доступом к Интернет?
            rep.SetParameterValue("bHasInternet", false);
            rep.SetParameterValue("sHasInternet", "");

            // Есть ли сопровождение ЭИОС?
            rep.SetParameterValue("bHasEIOS", false);
            rep.SetParameterValue("sHasEIOS", "");

            // Есть ли сопровождение электронно-библиотечными системами?
            rep.SetParameterValue("bHasBibl", false);
            rep.SetParameterValue("sHasBibl", "");

            // Есть ли сопровождение профессиональными БД?
            rep.SetParameterValue("bHasProfDB", false);
            rep.SetParameterValue("sHasProfDB", "");

            // Используется ведомость сведений о проведении текущего контроля и промежуточной аттестации?
            rep.SetParameterValue("bHasMarkSheet", false);
            rep.SetParameterValue("sHasMarkSheet", "");

            // Используется ли для обеспечения образовательного процесса Личный кабинет?
            rep.SetParameterValue("bHasLK", false);
            rep.SetParameterValue("sHasLK", "");

            // Используется ли для обеспечения образовательного процесса Электронное расписание?
            rep.SetParameterValue("bHasRaspis", false);
            rep.SetParameterValue("sHasRaspis", "");

            // Используется ли учебная информационная система "Моя школа"?
            rep.SetParameterValue("bHasMySchool", false);
            rep.SetParameterValue("sHasMySchool", "");

            // Используется ли Портфолио образовательной активности обучающегося?
            rep.SetParameterValue("bHasPortfolio", false);
            rep.SetParameterValue("sHasPortfolio", "");

            // Есть ли РУП/РПД на сайте?
            rep.SetParameterValue("bHasRupRPD", false);
            rep.SetParameterValue("sHasRupRPD", "");

            // Есть ли ВСОКО, СМИиКО?
            rep.SetParameterValue("bHasQualitySys", false);
            rep.SetParameterValue("sHasQualitySys", "");

            // Объединять часы по преподавателям о дисциплине?
            rep.SetParameterValue("bUnionHoursByPrep", false);

            // Признак ПКРС для СПО
            rep.SetParameterValue("isSPO", false);

            // Признак ПКРС для ВО
            rep.SetParameterValue("isVO", false);

            // Параметр, содержащий наименование филиала
            rep.SetParameterValue("FilialName", "");

            // Параметр, содержащий наименование ФГОС
            rep.SetParameterValue("FGOSName", "");
            // Признак гриффа 
            rep.SetParameterValue("bTopSecret", false);

            #endregion Заполнение параметров отчета

            // A missing parameter object is replaced here, so rep_param is never null from this
            // point on, and the AutoSavePath check at the end is safe.
            if (rep_param == null) rep_param = new ReportsParam();

            // получим параметр типа отчета
            rep.SetParameterValue("iTypeRep", rep_param.ReportType);

            bool isVO;
            bool isSPO;
            isVO = false;
            isSPO = false;
            // Levels 4 and 6 set isSPO, levels 102, 103 and 104 set isVO, and any other level sets
            // neither.
            switch (PRow.КодУровняОбразования)
            {
                case 4:     // СПО базовой подготовки
                case 6:     // СПО базовой подготовки
                    isSPO = true;
                    break;
                case 102:
                case 103:
                case 104:
                    isVO = true;
                    break;
                default: break;
            }

            // Признак КСВО
            rep.SetParameterValue("isVO", !isSPO && !isVO);

            // Признак КСПО
            rep.SetParameterValue("isSPO", isSPO);



            dsSOLBEFEN.ООПRow ooprow = null;
            dsSOLBEFEN.ООПRow ooprowACT = null;

            string sOOPText = "";
            string sACTText = "";


            // получим данные о базовой ООП и текущей ООП
            if (!PRow.IsКодАктивногоООПNull() && !PRow.IsКодООПNull())
            {
                // Because of the ternary, ooprowACT always ends up as the row for КодАктивногоООП.
                // It is looked up only when both codes are present; otherwise OOPName and both
                // programme names keep their empty defaults.
                ooprow = plds.ООП.FindByКод(PRow.КодООП);
                ooprowACT = plds.ООП.FindByКод(PRow.КодАктивногоООП != PRow.КодООП ? PRow.КодАктивногоООП : PRow.КодООП);

                // The active-programme name is filled only when it differs from the base one, so
                // ActivOOPName stays empty for a plan without a separate active programme.
                if (PRow.КодАктивногоООП != PRow.КодООП)
                {
                    if (ooprowACT != null)
                    {
                        sACTText = !ooprowACT.IsНазваниеNull() ? Global.ToFirstUpper(ooprowACT.Название) : "";
                    }
                }
                if (ooprow != null)
                {
                    // The text is the code, a space and the name with its first letter
                    // upper-cased. A missing code or name becomes empty, leaving a lone space at
                    // worst.
                    sOOPText = (!ooprow.IsШифрNull() ? ooprow.Шифр : "") + " " + (!ooprow.IsНазваниеNull() ? Global.ToFirstUpper(ooprow.Название) : "");
                    rep.SetParameterValue("OOPName", sOOPText);
                }
            }

            if (!PRow.IsКодОрганизацииNull())
            {
                rep.SetParameterValue("OOName", Global.GetStrValueIsDBNull(plds.Филиалы.FindByКод_филиала(PRow.КодОрганизации).Полное_название));
            }

            if (!PRow.IsКодПодразделенияNull())
            {
                rep.SetParameterValue("FilialName", Global.GetStrValueIsDBNull(plds.Филиалы.FindByКод_филиала(PRow.КодПодразделения).Полное_название));
            }

            // A plan without a file name is shown as "Без имени".
            rep.SetParameterValue("RUPName", PRow.IsИмяФайлаNull()  ? "Без имени" : PRow.ИмяФайла);



            // числовой код уровня образования
            rep.SetParameterValue("EduLevel", isSPO ? 2 : isVO ? 5 : 3);


            // уровень образования
            rep.SetParameterValue("EduLevelStr", isSPO ? " среднего профессионального образования" : isVO ? "" : " высшего образования");

            // базовая ООП и текущая ООП
            rep.SetParameterValue("BaseOOPName", sOOPText);
            rep.SetParameterValue("ActivOOPName", sACTText);
            // This passes the caller's distribution code, or 0, to the template before the dialog;
            // the dialog may return a different code.
            rep.SetParameterValue("idKS", idKS);

            #region Список распределений нагрузки для диалога отчета

            DataTable dt_ks = null;
            // Offline, the database is not queried. Online, the query lists the load distributions
            // built on this plan, newest first (highest Код). It is limited to the one requested
            // distribution when idKS is not 0, and joins the direction and profile names. План is
            // built as "[year] file name".
            if (!offline)
            {
                dt_ks = Global.FillDT("SELECT НагрузкаКС.Код, НагрузкаКС.Название, '[' + НагрузкаКС.УчебныйГод + '] ' + НагрузкаКС.ИмяФайла AS План, НагрузкаКС.КодБазовогоПлана, НагрузкаКС.КодООП, НагрузкаКС.КодПрофиль, НагрузкаКС.КодУровняОбразования, НагрузкаКС.КодФормыОбучения, НагрузкаКС.Курс, ООП.Шифр + ' ' + ООП.Название AS Направление, ООП_1.Название AS Профиль FROM НагрузкаКС LEFT OUTER JOIN ООП AS ООП_1 ON НагрузкаКС.КодПрофиль = ООП_1.Код LEFT OUTER JOIN ООП ON НагрузкаКС.КодООП = ООП.Код WHERE КодБазовогоПлана = "
                    + PRow.Код + (idKS != 0 ? " AND НагрузкаКС.Код = " + idKS : "") + " ORDER BY НагрузкаКС.Код DESC", null);
            }

            // When there was no query result, a table with only the Код, Название and План columns
            // is built instead.
            if (dt_ks == null)
            {
                dt_ks = new DataTable();
                dt_ks.Columns.Add("Код", typeof(int));
                dt_ks.Columns.Add("Название", typeof(string));
                dt_ks.Columns.Add("План", typeof(string));
            }

            // An empty list gets one placeholder row with Код 0, so the data registered for the
            // dialog always has at least one entry. Its План text uses the plan's own year and
            // file name.
            if (dt_ks.Rows.Count == 0)
            {
                DataRow ks_row = dt_ks.NewRow();
                ks_row["Код"] = 0;
                ks_row["Название"] = "Данные отсутствуют";
                ks_row["План"] = (!PRow.IsУчебныйГодNull() ? "[" + PRow.УчебныйГод + "] " : "") + (!PRow.IsИмяФайлаNull() ? PRow.ИмяФайла : "Без имени");
                dt_ks.Rows.Add(ks_row);
            }

            // The table is registered in the report dictionary under the name dtKS.
            rep.RegisterData(dt_ks, "dtKS");

            #endregion Список распределений нагрузки для диалога отчета

            #region Диалог параметров отчета

            // The report is prepared once before the dialog page is looked up by name, and
            // prepared again after the staffing table has been filled.
            rep.Prepare();

            DialogPage dlg = rep.FindObject("dlgReportParam") as DialogPage;
            // A template without the dlgReportParam page is treated as outdated, and the report is
            // not built.
            if (dlg == null)
            {
                if (MsgBox != null) MsgBox("Ошибка", "Построение отчета невозможно, т.к. не обновлен шаблон отчета! Обновите пакет Планы. ",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            // Cancel stops the method with nothing built or saved; any other result continues.
            if (dlg.ShowDialog() == DialogResult.Cancel) return;

            // The save path is taken only when the Word checkbox is set, and the POOP text only
            // when its checkbox is set. Otherwise both become empty strings, and an empty
            // AutoSavePath later means the report is shown on screen.
            rep_param.AutoSavePath = (bool)rep.GetParameterValue("bSaveToWord") ? rep.GetParameterValue("sSavePath").ToString() : "";
            rep_param.POOPInfo = (bool)rep.GetParameterValue("bPOOP") ? rep.GetParameterValue("sPOOP").ToString() : "";
            rep_param.SortByPrep = (bool)rep.GetParameterValue("bSortByPrep");
            rep_param.DetailHours = (bool)rep.GetParameterValue("bDetailHours");
            rep_param.OnlyWithPrep = (bool)rep.GetParameterValue("bHideEmptyDisc");

            // The dialog's distribution choice is used only when the caller did not pass one.
            if (idKS == 0) idKS = (int)rep.GetParameterValue("idKS");

            // The dialog is hidden and every data source in the dictionary is enabled before the
            // report is built with the real data.
            dlg.Visible = false;
            for (int i = 0; i < rep.Dictionary.DataSources.Count; i++)
            {
                rep.Dictionary.DataSources[i].Enabled = true;
            }

            #endregion Диалог параметров отчета

            // Параметры ФГОС
            if (PRow.IsКодООПNull() == false)
            { 
                var row = plds.ООП.FindByКод(PRow.КодООП);
                if (row != null)
                {
                    if (row.IsИсточникNull() || row.Источник == 0)
                    {
                        if (!row.IsДатаДокументаNull() && !row.IsНомерДокументаNull())
                        {
                            rep.SetParameterValue("FGOS", $"№ {row.НомерДокумента} от {row.ДатаДокумента.ToShortDateString()}");
                        }
                        rep.SetParameterValue("SUOS", $"нет");
                    }
                    else
                    {
                        rep.SetParameterValue("FGOS", $"-");
                        if (!row.IsДатаДокументаNull() && !row.IsНомерДокументаNull())
                        {
                            rep.SetParameterValue("SUOS", $"акт № {row.НомерДокумента} от {row.ДатаДокумента.ToShortDateString()}");
                        }
                        else
                        {
                            rep.SetParameterValue("SUOS", $"нет");
                        }
                    }
                }
            }

            // Строить расширение или нет
            bool is_union_by_prep = (bool)rep.GetParameterValue("bUnionHoursByPrep");

            // Находим расширение на случай надобности
            TableObject tbl = rep.FindObject("TableKadr" + (isSPO ? "SPO" : "")) as TableObject;
            DataTable dt_s = null;
            // cell11 and cell12 receive the first two cells of the row just added. cellb11 and
            // cellb12 keep those of the first row in the current discipline's group, so that group
            // can be merged with RowSpan once its row count is known.
            TableCell cell11 = null, cell12 = null, cellb11 = null, cellb12 = null;
            string sInCnt = "";
            DataRow[] rows_dt = null;

            #region Если Детализировать по числу часов, то расчет контактной работы по видам (доп. таблица не нужна)

            // In detail mode, rows_dt holds the contact work types, and each type is printed as a
            // separate row. Otherwise sInCnt is a filter fragment from GetINContactR, used to get
            // one total contact-hours value per discipline.
            if ((bool)rep.GetParameterValue("bDetailHours"))
            {
                rows_dt = plds.СправочникВидыРабот.Select("Контактный = 1");
            }
            else
            {
                sInCnt = GetINContactR();
            }

            #endregion Если Детализировать по числу часов, то расчет контактной работы по видам (доп. таблица не нужна)

            string sort = "";
            // Disciplines are sorted by Порядок only when every plan row has it. If even one row
            // lacks it, they are sorted by plan, discipline code and programme code.
            if (plds.ПланыСтроки.Select("Порядок is null").Length != 0)
                sort = "КодПлана, ДисциплинаКод, КодООП ASC";
            else
                sort = "Порядок ASC";

            DataRow[] drnprzan;
            int nprkod, nsdol;
            float nsstav, nsprovr;

            // These accumulate one output row: the teacher and position codes of the group, plus
            // its summed contact hours (nsprovr) and rate shares (nsstav). A position code of -1
            // means no group has started.
            nprkod = -1; nsdol = -1; nsstav = 0; nsprovr = 0;

            // nrow is the running number printed in the first column. firstRow counts the rows
            // already printed for the current discipline.
            int nrow = 0;
            int firstRow = 0;


            // With no distribution chosen, the newest distribution of the plan (the largest Код)
            // is used, if there is any.
            if (!offline)
            {
                if (idKS == 0)
                {
                    dt_ks = Global.FillDT("SELECT * From НагрузкаКС WHERE КодБазовогоПлана = " + PRow.Код + " ORDER BY Код DESC", null);
                    if (dt_ks.Rows.Count > 0)
                    {
                        idKS = (int)dt_ks.Rows[0]["Код"];
                    }
                }
            }
            #region Вывод кадровой обеспеченности преподавателей


            // True only online and when at least one distribution-discipline record exists for
            // this plan, for the chosen distribution if there is one, and for the programme
            // filter. Otherwise the fallback branch prints disciplines without teachers.
            bool noNullKS = !offline 
                             && (float)Global.GetValueIsDBNull(
                                 Global.ExecuteScalar($"Select Count([Код_записи]) From [НагрузкаКСДисциплины] Where {(idKS != 0 ? $"КодКС = {idKS} AND " : "")} [КодПлана] = {PRow.Код} AND {DefFilterOOPCode("КодООП")}")) > 0;


            if (!offline & noNullKS)
            {
                // Records of object types 2, 3, 4 and 6 are loaded in Код order. Records are later
                // grouped per discipline by the filter from GetKSRowsFilterByUnit.
                dt_s = Global.FillDT($"SELECT * From НагрузкаКСДисциплины Where {(idKS != 0 ? $"КодКС = {idKS} AND " : "")} КодПлана = {PRow.Код} AND ТипОбъекта IN (2, 3, 4, 6)  ORDER BY Код", null);
                // cnt_dt is passed by reference to AddKadrRow in the per-teacher pass. The
                // per-discipline pass below skips any record whose Код is in this list.
                List<int> cnt_dt = new List<int>();
                if ((bool)rep.GetParameterValue("bSortByPrep"))
                {
                    if (dt_s != null && dt_s.Rows.Count > 0)
                    {
                        // This takes the distinct, ascending teacher codes of included records;
                        // each teacher gets one numbered row.
                        DataTable dt_dist = new DataView(dt_s, "Включить = 1 AND КодПреподавателя is not null",
                            "КодПреподавателя ASC", DataViewRowState.CurrentRows).ToTable(true, new string[] { "КодПреподавателя" });
                        
                        foreach (DataRow r in dt_dist.Rows)
                        {
                            AddKadrRow(tbl, ++nrow, r, dt_s, ref cnt_dt, false, is_union_by_prep);
                        }
                    }
                }


                // The per-discipline pass runs unless the report is sorted by teacher with empty
                // disciplines hidden, so both passes can fill the same table.
                if (!(bool)rep.GetParameterValue("bSortByPrep") || (bool)rep.GetParameterValue("bHideEmptyDisc") == false)
                {
                    // This takes blocks of object types 2, 3 and 6 (and, for SPO, also blocks of
                    // type 4) in Номер order. Inside each block it takes that block's plan rows,
                    // skipping object types 1 and 5 and rows with an empty discipline name.
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow r in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (isSPO ? " OR ТипБлока = 4" : ""), "Номер ASC"))
                    {
                        foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow row in plds.ПланыСтроки.Select(@"КодПлана = " + PRow.Код + " AND КодБлока = " + r.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND " 
                            + DefFilterOOPCode("КодООП"), sort))
                        {
                            nrow++;

                            string filt_kr = GetKSRowsFilterByUnit(dt_s, row.Код);

                            // An empty filter means the discipline has no distribution records.
                            // Otherwise only included records with positive contact hours are
                            // taken, with the highest position code first.
                            if (filt_kr == "") { drnprzan = new DataRow[0]; }
                            else drnprzan = dt_s.Select("Включить = 1 AND КонтактнаяРабота > 0 " + filt_kr, "КодДолжности DESC");

                            if (drnprzan.Length == 0)
                            {
                                #region ...если НПР не задан - пишем в преподаватели "НЕТ"

                                // In detail mode, with no teacher set, each contact work type with
                                // non-zero hours gets a row. For example, 18 hours of one type and
                                // 36 of another give two rows, and the number and name cells of
                                // the first are stretched over both with RowSpan 2.
                                if ((bool)rep.GetParameterValue("bDetailHours") && rows_dt != null && rows_dt.Length != 0)
                                {
                                    int firstRow1 = 0;
                                    float valueVR = 0;

                                    foreach (var row1 in rows_dt)
                                    {
                                        valueVR = (float)GetKontactR(row.Код, @" AND КодВидаРаботы IN (" + row1["Код"] + @")");
                                        if (valueVR != 0)
                                        {
                                            firstRow1++;
                                            AddKadrRow(tbl, nrow, row.Дисциплина, "", "", "", valueVR.ToString(), "", out cell11, out cell12, true);
                                            if (firstRow1 == 1)
                                            {
                                                cellb11 = cell11; cellb12 = cell12;
                                            }
                                        }
                                    }
                                    if (firstRow1 > 1 && cellb11 != null && cellb12 != null)
                                    {
                                        cellb11.RowSpan = firstRow1;
                                        cellb12.RowSpan = firstRow1;
                                    }
                                }
                                else
                                { // без детализации
                                    // Without detail, the discipline gets one row holding its
                                    // total contact hours under the sInCnt filter.
                                    AddKadrRow(tbl, nrow, row.Дисциплина, "", "", "", GetKontactR(row.Код, sInCnt).ToString(), "", out cell11, out cell12, true);
                                }

                                #endregion ...если НПР не задан - пишем в преподаватели "НЕТ"
                            }
                            else
                            {
                                // Records are merged while their position code stays the same.
                                // When the code changes, the group is written as a row and a new
                                // group starts from the current record; firstRow -1 means no
                                // record has been taken yet. For example, positions 5 (10 h, 0.1),
                                // 5 (8 h, 0.05) and 3 (6 h, 0.02) give a row of 18 h and 0.15
                                // under the first record's teacher, then a row of 6 h, with
                                // RowSpan 2.
                                firstRow = -1;
                                nsprovr = 0F;
                                nsstav = 0F;
                                bool isOst = false;
                                foreach (var drpr in drnprzan)
                                {
                                    if (cnt_dt == null || !cnt_dt.Contains((int)drpr["Код"]))
                                    {
                                        if (firstRow == -1)
                                        {
                                            nprkod = (int)Global.GetValueIsDBNull(drpr["КодПреподавателя"]);
                                            nsdol = (int)Global.GetValueIsDBNull(drpr["КодДолжности"]);
                                            if (!isOst)
                                            isOst = !drpr.IsNull("Остепенённый") && (bool)drpr["Остепенённый"];
                                            firstRow = 0;
                                        }


                                        if (nsdol == (int)Global.GetValueIsDBNull(drpr["КодДолжности"]))
                                        {
                                            // Для СПО дополнительно указать приоритет на доп. случай: доп. должность для меня > основное место работы и без разницы. В противном случае так
                                            if (!(bool)rep.GetParameterValue("bDetailHours") || nsdol != 0 || nsprovr == 0)
                                            {
                                                nsprovr = nsprovr + Global.GetValueIsDBNull(drpr["КонтактнаяРабота"]);
                                                nsstav = nsstav + Global.GetValueIsDBNull(drpr["ДоляСтавки"]);
                                                if (!isOst)
                                                    isOst = !drpr.IsNull("Остепенённый") && (bool)drpr["Остепенённый"];
                                                continue;
                                            }
                                        }

                                        AddKadrRow(tbl, nrow, row.Дисциплина, nprkod, nsdol, nsprovr, nsstav, out cell11, out cell12, isOst);
                                        firstRow++;

                                        nprkod = (int)Global.GetValueIsDBNull(drpr["КодПреподавателя"]);
                                        nsdol = (int)Global.GetValueIsDBNull(drpr["КодДолжности"]);
                                        // The degree flag is reset to the new group's first
                                        // record, rather than carried over from the group just
                                        // written.
                                        isOst = !drpr.IsNull("Остепенённый") && (bool)drpr["Остепенённый"];
                                        if (firstRow == 1)
                                        {
                                            cellb11 = cell11; cellb12 = cell12;
                                        }
                                        nsprovr = 0F;
                                        nsstav = 0F;
                                        nsprovr = nsprovr + Global.GetValueIsDBNull(drpr["КонтактнаяРабота"]);
                                        nsstav = nsstav + Global.GetValueIsDBNull(drpr["ДоляСтавки"]);


                                    }
                                }

                                // The last group is written here. If every record was skipped
                                // through cnt_dt, nothing was accumulated, so the number reserved
                                // for this discipline is given back.
                                if (nsprovr > 0)
                                {
                                    firstRow++;
                                    AddKadrRow(tbl, nrow, row.Дисциплина, nprkod, nsdol, nsprovr, nsstav, out cell11, out cell12, isOst);
                                    if (firstRow > 1 && cellb11 != null && cellb12 != null)
                                    {
                                        cellb11.RowSpan = firstRow;
                                        cellb12.RowSpan = firstRow;
                                    }
                                }
                                else
                                {
                                    nrow--;
                                }
                            }
                        }
                    }
                }


                // CountNPR counts the distinct teacher codes among all loaded records, whether
                // included or not, as "<n> чел.". CountStav sums their rate shares rounded to four
                // decimals, so 1.23456 becomes 1.2346.
                DataView dv_s = new DataView(dt_s, "КодПреподавателя is not null", "", DataViewRowState.CurrentRows);
                
                rep.SetParameterValue("CountNPR", dv_s.ToTable(true, new string[] { "КодПреподавателя" }).Rows.Count + " чел.");
                rep.SetParameterValue("CountStav", Math.Round((double)Global.GetValueIsDBNull(dt_s.Compute("Sum(ДоляСтавки)", "КодПреподавателя is not null")), 4).ToString());
            }
            else
            {
                // Offline, or with no distribution records, every discipline is printed without
                // teachers. This works the same way as the no-teacher branch above: per work type
                // in detail mode, otherwise one total row.
                foreach (SOLBEFEN.dsSOLBEFEN.ПланыЦиклыRow r in plds.ПланыЦиклы.Select("ТипОбъекта IN (2, 3, 6)" + (isSPO ? " OR ТипБлока = 4" : ""), "Номер ASC"))
                {
                    foreach (SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow row in plds.ПланыСтроки.Select(@"КодПлана = " + PRow.Код + " AND КодБлока = " + r.Код + " AND ТипОбъекта <> 1 AND ТипОбъекта <> 5 AND Дисциплина <> '' AND "
                        + DefFilterOOPCode("КодООП") , sort))
                    {
                        nrow++;

                        if ((bool)rep.GetParameterValue("bDetailHours") && rows_dt != null && rows_dt.Length != 0)
                        {
                            firstRow = 0;
                            float valueVR = 0;

                            foreach (var row1 in rows_dt)
                            {
                                valueVR = (float)GetKontactR(row.Код, @" AND КодВидаРаботы IN (" + row1["Код"] + @")");
                                if (valueVR != 0)
                                {
                                    firstRow++;
                                    AddKadrRow(tbl, nrow, row.Дисциплина, "", "", "", valueVR.ToString(), "", out cell11, out cell12, true);
                                    if (firstRow == 1)
                                    {
                                        cellb11 = cell11; cellb12 = cell12;
                                    }
                                }
                            }
                            if (firstRow > 1 && cellb11 != null && cellb12 != null)
                            {
                                cellb11.RowSpan = firstRow;
                                cellb12.RowSpan = firstRow;
                            }
                        }
                        else
                        {
                            AddKadrRow(tbl, nrow, row.Дисциплина, "", "", "", GetKontactR(row.Код, sInCnt).ToString(), "", out cell11, out cell12, true);
                        }

                    }
                }
            }

            #endregion Вывод кадровой обеспеченности преподавателей


            // The second Prepare builds the pages with the table rows added above.
            rep.Prepare();

            rep.EndInit();

            // A non-empty save path means the report is exported to a Word file instead of being
            // shown. The export is not WYSIWYG and is matrix-based. The file is then reopened
            // through LateBindOffice to run FormatTable on the first table, and saved again.
            if (rep_param.AutoSavePath != "")
            {
                try
                {
                    FastReport.Export.OoXML.Word2007Export wExport = new FastReport.Export.OoXML.Word2007Export();
                    wExport.Wysiwyg = false;
                    wExport.MatrixBased = true;
                    wExport.Export(rep, rep_param.AutoSavePath);

                    LateBindOffice.WordDoc wDoc = new LateBindOffice.WordDoc(rep_param.AutoSavePath, false);
                    if (wDoc != null)
                    { 
                      wDoc.FormatTable(1, false);
                      wDoc.Save(rep_param.AutoSavePath);
                      wDoc.Close();
                    } 

                    // After a successful save, the user may open Explorer in a new window with the
                    // saved file selected.
                    if (MessageBox.Show("Сохранение сведений успешно выполнено.\r\nФайл: " + rep_param.AutoSavePath + "\r\nОткрыть папку с файлом?", "Учебные планы", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        Process p = new Process();
                        ProcessStartInfo sinfo = new ProcessStartInfo();
                        sinfo.CreateNoWindow = true;
                        sinfo.WindowStyle = ProcessWindowStyle.Normal;
                        sinfo.FileName = "explorer";
                        sinfo.Arguments = "/n, /select, " + rep_param.AutoSavePath;
                        p.StartInfo = sinfo;
                        p.Start();
                    }


                }
                catch
                {
                    // Any exception in the export, the Word step or the Explorer launch falls back
                    // to showing the report on screen.
                    rep.Show();
                }

            }

            else
            {
                // With no save path, the report is only shown on screen.
                rep.Show();
            }
        }

    }
}
