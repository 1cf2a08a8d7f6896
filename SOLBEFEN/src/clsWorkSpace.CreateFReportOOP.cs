/*
 * Builds and shows a FastReport form describing a curriculum's educational program, using the
 * OOPReport.frx template one directory above the program location. CreateFReportOOP validates the
 * plan row PRow and maps its education level code to a set of flags. It then rewrites the
 * template: it hides or shows table rows and columns, replaces or appends cell texts, fills
 * credit-unit (ZET) totals and hour shares, and draws competence tables. All edits fall between
 * report.BeginInit and report.EndInit, and the report is shown after that. SetCellValue,
 * SetTextValue and ColVisibility look objects up by name and do nothing when the template lacks
 * that name.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Linq;
using FastReport;
using FastReport.Data;
using System.Data.OleDb;
namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        #region КОНСТАНТЫ
        /// <summary>
        /// Genitive phrases for the program kind, passed to the report parameter sProgram; the
        /// level code switch below picks one of them.
        /// </summary>
        const string OOPTYPESPEC = "специалитета";
        const string OOPTYPEBAC = "бакалавриата";
        const string OOPTYPEMAG = "магистратуры";
        const string OOPTYPEVO = "подготовки научно-педагогических кадров в аспирантуре (адъюнктуре)";
        const string OOPTYPEORD = "ординатуры";
        const string OOPTYPEASS = "ассистентуры-стажировки";
        #endregion
        #region Отчеты, Шаблоны, Карты и т.п.
        /// <summary>
        /// Entry point of the report. oth_cmpt adds one more competence table, drawn with type -1
        /// after the standard ones. It returns early with an error message box and shows nothing
        /// when PRow is null, when the program or education level code is missing, or when the
        /// template file is missing.
        /// </summary>
        public void CreateFReportOOP(bool oth_cmpt)
        {
            if (PRow == null)
            {
                MsgBox?.Invoke("Ошибка", "Отсутствует информация об учебном плане! Построение отчета невозможно.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }
            if (PRow.IsКодООПNull())
            {
                MsgBox?.Invoke("Ошибка", "В плане не указан код направления/специальности! Построение отчета невозможно.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }
            if (PRow.IsКодУровняОбразованияNull())
            {
                MsgBox?.Invoke("Ошибка", "В плане не указан уровень образования! Построение отчета невозможно.",
                    MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }
            //Путь к шаблону отчета
            string pwd = Global.GetMyLocation + @"\..\OOPReport.frx";
            if (!File.Exists(pwd))
            {
                MsgBox?.Invoke("Ошибка", "Не найден шаблон отчета! Путь: " + pwd,
                        MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            // The template is loaded into a new Report on each call, so the edits below change
            // only this in-memory report; nothing here saves it back to the file.
            Report report = new Report();
            report.Load(pwd);
            if (report == null)
            {
                MsgBox?.Invoke("Ошибка", "Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.",
                        MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            report.BeginInit();
            report.SetParameterValue("bSvoiStandart", false);
            string sProgram = "";
            bool OOPSpec = false, OOPBac = false, OOPMag = false, OOPAspir = false, OOPOrd = false;
            // Level codes map to flags: 1 specialist, 2 bachelor, 3 master, 7 postgraduate, 10
            // residency. Code 12 sets only the program phrase and no flag. Codes 4, 5, 6 and any
            // other value leave sProgram empty and every flag false, so these plans take the false
            // side of every flag test below.
            switch (PRow.КодУровняОбразования)
            {
                case 1: sProgram = OOPTYPESPEC; OOPSpec = true; break;
                case 2: sProgram = OOPTYPEBAC; OOPBac = true; break;
                case 3: sProgram = OOPTYPEMAG; OOPMag = true; break;
                case 7: sProgram = OOPTYPEVO; OOPAspir = true; break;
                case 10: sProgram = OOPTYPEORD; OOPOrd = true; break;
                case 12: sProgram = OOPTYPEASS; break;
                case 4: break;
                case 5: break;
                case 6: break;
            }
            report.SetParameterValue("sProgram", sProgram);
            // Rows 100 and 101 stay only for bachelor, master, residency and specialist plans;
            // rows 104 and 105 stay only for bachelor and master plans.
            if (!(OOPBac | OOPMag | OOPOrd | OOPSpec))
            {
                RowVisibility(report, "Row100", false); RowVisibility(report, "Row101", false);
            }
            if (!(OOPBac | OOPMag))
            {
                RowVisibility(report, "Row104", false); RowVisibility(report, "Row105", false);
            }
            // Rows 110–112 and rows 113–115 are mutually exclusive: the first group shows for
            // every plan except postgraduate, the second only for postgraduate.
            RowVisibility(report, "Row110", !OOPAspir); RowVisibility(report, "Row111", !OOPAspir);
            RowVisibility(report, "Row112", !OOPAspir); RowVisibility(report, "Row113", OOPAspir);
            RowVisibility(report, "Row114", OOPAspir); RowVisibility(report, "Row115", OOPAspir);
            // When the plan's active program differs from its own program, txtOOP shows the active
            // program as code plus name; a missing code or name becomes an empty part around the
            // separating space.
            if (!PRow.IsКодАктивногоООПNull() && !PRow.IsКодООПNull() &&
                PRow.КодАктивногоООП != PRow.КодООП)
            {
                dsSOLBEFEN.ООПRow r = plds.ООП.FindByКод(PRow.КодАктивногоООП);
                if (r != null)
                    SetCellValue(report, "txtOOP", (!r.IsШифрNull() ? r.Шифр : "") +
                        " " + (!r.IsНазваниеNull() ? r.Название : ""));
            }
            // sOOPName keeps the program name for the master qualification line further down; it
            // stays empty when the program row or its name is absent.
            string sOOPName = "";
            if (!PRow.IsКодООПNull())
            {
                dsSOLBEFEN.ООПRow r = plds.ООП.FindByКод(PRow.КодООП);
                sOOPName = r != null && !r.IsНазваниеNull() ? r.Название : "";
                if (r != null)
                    SetCellValue(report, "txtSpec", (!r.IsШифрNull() ? r.Шифр : "") + " " + sOOPName);
            }
            // Specialist and residency plans relabel Cell548 so that it refers to a specialty code
            // and name.
            if (OOPSpec | OOPOrd)
                SetCellValue(report, "Cell548", "код и наименование специальности");
            string strZeqFormation = "";
            // For master plans the training program's name gets " магистратура" appended, e.g.
            // "академическая" becomes "академическая магистратура". An empty name stays empty,
            // which later drops the " - " part of txtQualif and skips Cell527.
            if (OOPMag)
            {
                if (!PRow.IsКодПрограммыNull())
                {
                    dsSOLBEFEN.ПрограммаПодготовкиRow r = plds.ПрограммаПодготовки.FindByКод(PRow.КодПрограммы);
                    if (r != null)
                        strZeqFormation = !r.IsНаименованиеNull() ? r.Наименование : "";
                    if (strZeqFormation != "") strZeqFormation += " магистратура";
                }
                SetCellValue(report, "txtQualifInf", "наименование направления - " +
                    "академическая/прикладная магистратура, присваиваемая квалификация");
            }
            // For master plans the qualification is prefixed with the program name and formation,
            // e.g. "Name - академическая магистратура, Qualification"; for other levels txtQualif
            // holds the qualification alone.
            if (!PRow.IsКвалификацияNull())
                SetCellValue(report, "txtQualif", (OOPMag ? sOOPName + (strZeqFormation != "" ?
                    " - " + strZeqFormation : "") + ", " : "") + PRow.Квалификация);
            // The organization and subdivision names both come from the Филиалы table, looked up
            // by the plan's two codes.
            if (!PRow.IsКодОрганизацииNull())
                SetCellValue(report, "txtInstitut", Global.GetStrValueIsDBNull(
                    plds.Филиалы.FindByКод_филиала(PRow.КодОрганизации).Полное_название));
            if (!PRow.IsКодПодразделенияNull())
                SetCellValue(report, "txtFilial", Global.GetStrValueIsDBNull(
                    plds.Филиалы.FindByКод_филиала(PRow.КодПодразделения).Полное_название));
            if (OOPBac) SetCellValue(report, "Cell140", "Значение показателя");
            // The third argument true appends rather than replaces, so Cell33 keeps its template
            // text and gets "4" appended for postgraduate plans or "3" otherwise.
            SetCellValue(report, "Cell33", OOPAspir ? "4" : "3", true);
            // Non-postgraduate plans lose rows 75–79, and the spanning Cell6 shrinks by three
            // rows. The remaining calls tune rows 12–14, 26–33 and 80–81 per level; for example, a
            // residency plan hides row 14 and rows 26–33 and shows rows 80 and 81.
            if (!OOPAspir)
            {
                RowVisibility(report, "Row75", false); RowVisibility(report, "Row76", false);
                RowVisibility(report, "Row77", false); RowVisibility(report, "Row78", false);
                RowVisibility(report, "Row79", false);
                (report.FindObject("Cell6") as FastReport.Table.TableCell).RowSpan -= 3;
                RowVisibility(report, "Row12", OOPBac | OOPSpec);
                RowVisibility(report, "Row13", OOPBac | OOPSpec);
                RowVisibility(report, "Row14", !OOPOrd);
                RowVisibility(report, "Row26", !OOPOrd); RowVisibility(report, "Row27", !OOPOrd);
                RowVisibility(report, "Row28", !OOPOrd);
                RowVisibility(report, "Row30", !OOPMag && !OOPOrd);
                RowVisibility(report, "Row31", !OOPMag && !OOPOrd);
                RowVisibility(report, "Row32", !OOPOrd); RowVisibility(report, "Row33", !OOPOrd);
                RowVisibility(report, "Row80", OOPOrd); RowVisibility(report, "Row81", OOPOrd);
                RowVisibility(report, "Row96", false);
            }
            else
            {
                // Postgraduate plans instead hide rows 11–17 and 30–33.
                RowVisibility(report, "Row11", false); RowVisibility(report, "Row12", false);
                RowVisibility(report, "Row13", false); RowVisibility(report, "Row14", false);
                RowVisibility(report, "Row15", false); RowVisibility(report, "Row16", false);
                RowVisibility(report, "Row17", false); RowVisibility(report, "Row30", false);
                RowVisibility(report, "Row31", false); RowVisibility(report, "Row32", false);
                RowVisibility(report, "Row33", false);
            }
            // Row 97 is hidden for bachelor plans, and row 98 is shown only for master plans.
            RowVisibility(report, "Row97", !OOPBac); RowVisibility(report, "Row98", OOPMag);
            // The kind of master program is read from substrings of strZeqFormation: "акад" is
            // checked before "прикл", and a name containing neither leaves Cell527 empty.
            if (OOPMag && strZeqFormation != "")
            {
                SetCellValue(report, "Cell527", strZeqFormation.Contains("акад") ? "академический" :
                    strZeqFormation.Contains("прикл") ? "прикладной" : "");
            }
            // The suffixes appended to the volume labels in cells 7–38 differ by level, and each
            // is added on top of the template text.
            if (!OOPMag && !OOPOrd) SetCellValue(report, "Cell7", (OOPAspir ? " всего" : ", суммарно"), true);
            if (!OOPMag && !OOPOrd) SetCellValue(report, "Cell12", (OOPAspir ? ":" : ", суммарно"), true);
            if (!OOPMag && !OOPOrd) SetCellValue(report, "Cell17", (OOPAspir ? ":" : ", суммарно"), true);
            if (!OOPAspir && !OOPOrd) SetCellValue(report, "Cell22", (OOPMag ?
                ", в том числе научно-исследовательская работа (НИР)" : ", в т.ч. НИР (при наличии НИР), суммарно"), true);
            if (!OOPMag && !OOPAspir && !OOPOrd) SetCellValue(report, "Cell26", " (при наличии), суммарно", true);
            if (!OOPMag && !OOPAspir && !OOPOrd) SetCellValue(report, "Cell30", ", суммарно", true);
            if (!OOPMag && !OOPAspir && !OOPOrd) SetCellValue(report, "Cell34", ", суммарно", true);
            if (!OOPMag && !OOPAspir && !OOPOrd) SetCellValue(report, "Cell38", ", суммарно", true);
            if (OOPMag | OOPAspir) SetCellValue(report, "Cell41", OOPMag ?
                "Общий объем программы" : "Объем программы в зачетных единицах");
            // The heading of section II depends on the level, and row 11 is switched to auto size
            // so the longer text fits.
            if (OOPMag | OOPSpec | OOPOrd)
            {
                SetCellValue(report, "Cell45", OOPMag | OOPOrd ?
                    "II. Распределение нагрузки дисциплин по выбору" :
                    "II. Распределение нагрузки дисциплин по выбору и физической культуре");
                (report.FindObject("Row11") as FastReport.Table.TableRow).AutoSize = true;
            }
            // Master plans get a long replacement text in Cell57; below, residency plans get one
            // in Cell61, with row 15 auto sized.
            if (OOPMag)
                SetCellValue(report, "Cell57", "Обеспечение возможности обучающимся " +
                    "освоения дисциплин (модулей) по выбору, в том числе специальные условия инвалидам и лицам " +
                    "с ограниченными возможностями здоровья, в объеме, предусмотренном ФГОС от объема " +
                    "вариативной части Блока 1 \"Дисциплины (модули)\"");
            if (OOPOrd)
            {
                SetCellValue(report, "Cell61", "Объем дисциплин (модулей) по выбору, " +
                    "в том числе освоения специализированных адаптационных дисциплин (модулей)" +
                    " для лиц с ограниченными возможностями здоровья от объема вариативной части Блока 1 " +
                    "\"Дисциплины(модули)\"");
                (report.FindObject("Row15") as FastReport.Table.TableRow).AutoSize = true;
            }
            if (OOPAspir) SetCellValue(report, "Cell73", "II. Распределение учебной нагрузки по годам");
            // The wording appended to Cell69 is "в общем количестве" for bachelor and specialist
            // plans and "от общего количества" for all others.
            SetCellValue(report, "Cell69", (OOPBac | OOPSpec ? "в общем количестве" : "от общего количества") +
                " часов аудиторных занятий, отведенных на реализацию данного Блока", true);
            // Section numbering shifts for postgraduate plans, whose e-learning section is III
            // instead of IV.
            if (!OOPMag) SetCellValue(report, "Cell105", (!OOPAspir ? "IV" : "III") +
                ". Структура образовательной программы с учетом электронного обучения" +
                (!OOPAspir ? " и дистанционных образовательных технологий" : ""));
            // Cells 109 and 113 get level-specific wording for the fully e-learning volume and
            // share; bachelor plans keep the template text.
            if (!OOPBac) SetCellValue(report, "Cell109", (OOPSpec ?
                "Суммарная трудоемкость основной образовательной программы (всех дисциплин, модулей, частей), реализуемых" :
                OOPMag ? "Суммарная трудоемкость дисциплин (модулей), реализуемых" :
                "Суммарная трудоемкость программы (дисциплин, модулей), реализуемой") +
                " исключительно с применением электронного обучения, дистанционных образовательных технологий");
            if (!OOPBac) SetCellValue(report, "Cell113", (OOPSpec ? "Доля основной образовательной программы, реализуемая" :
                OOPMag ? "Доля суммарной трудоемкости дисциплин (модулей), реализуемых" : "Доля образовательных программ, реализуемых") +
                " исключительно с применением электронного обучения, дистанционных образовательных технологий" +
                (OOPMag ? " от общей трудоемкости дисциплин (модулей) программы" : ""));
            // Residency plans rename section IV and append "и" to Cell448.
            if (OOPOrd)
            {
                SetCellValue(report, "Cell117", "IV. Практическая деятельность");
                SetCellValue(report, "Cell448", "и", true);
            }
            // ZetAll sums cycle 1, the FV cycle, the VcycleAspir cycle for postgraduate plans
            // only, and the Gia cycle. The elective (Vobor) and physical culture (Fizcult) figures
            // are displayed but not added to the total.
            float ZetBase, ZetAll = 0;
            ZetBase = GetZET(PRow, 1); ZetAll = ZetBase; SetCellValue(report, "Cell9", ZetBase.ToString());
            ZetBase = GetZET(PRow, (int)typeDiscCycle.Vobor); SetCellValue(report, "Cell14", ZetBase.ToString());
            SetCellValue(report, "Cell435", ZetBase.ToString());
            ZetBase = GetZET(PRow, (int)typeDiscCycle.Fizcult); SetCellValue(report, "Cell19", ZetBase.ToString());
            {
                // Cell64 is the elective share of physical culture in percent, truncated to one
                // decimal. For example, z1 = 3 and ZetBase = 7 give 42.857…, and Floor(428.57)/10
                // = 42.8. A zero base yields 0 instead of a division by zero.
                float z1 = ZETElectDisc(PRow, (int)typeDiscCycle.Fizcult);
                float z2 = ZetBase == 0 ? 0 : (float)(z1 * 100) / ZetBase;
                SetCellValue(report, "Cell60", z1.ToString());
                SetCellValue(report, "Cell64", (Math.Floor(z2 * 10) / 10).ToString());
            }
            // Postgraduate plans read the FV figures from a separate cycle code.
            int FVcycle = (int)typeDiscCycle.FVcycle;
            if (OOPAspir) FVcycle = (int)typeDiscCycle.FVcycleAspir;
            ZetBase = GetZET(PRow, FVcycle); ZetAll += ZetBase; SetCellValue(report, "Cell24", ZetBase.ToString());
            // Part 2 of the FV cycle shows "-" when it is zero, while part 3 shows an empty cell
            // when it is zero.
            ZetBase = GetZETPart(PRow, FVcycle, 2);
            SetCellValue(report, "Cell28", (ZetBase == 0 ? "-" : ZetBase.ToString()));
            float nz = GetZETPart(PRow, FVcycle, 3);
            SetCellValue(report, "Cell32", (nz == 0 ? "" : nz.ToString()));
            // ZetBase still holds the part-2 value here. If it is zero for a plan that is not
            // bachelor, specialist or residency, row 6 is hidden and Cell21 spans one row fewer to
            // match.
            if (!(OOPBac | OOPSpec | OOPOrd) && ZetBase == 0)
            {
                RowVisibility(report, "Row6", false);
                (report.FindObject("Cell21") as FastReport.Table.TableCell).RowSpan -= 1;
            }
            if (OOPAspir)
            {
                ZetBase = GetZET(PRow, (int)typeDiscCycle.VcycleAspir);
                ZetAll += ZetBase;
                SetCellValue(report, "Cell431", ZetBase.ToString());
                nz = GetZETPart(PRow, (int)typeDiscCycle.VcycleAspir, 3);
                SetCellValue(report, "Cell427", (nz == 0 ? "" : nz.ToString()));
            }
            // The Gia figure goes to both Cell36 and Cell40, and the final total goes to both
            // Cell44 and Cell511.
            ZetBase = GetZET(PRow, (int)typeDiscCycle.Gia); ZetAll += ZetBase; SetCellValue(report, "Cell36", ZetBase.ToString());
            SetCellValue(report, "Cell40", ZetBase.ToString());
            SetCellValue(report, "Cell44", ZetAll.ToString());
            SetCellValue(report, "Cell511", ZetAll.ToString());
            if (OOPBac | OOPSpec)
            {
                SetCellValue(report, "Cell52", ZetFizCult(PRow).ToString());
                SetCellValue(report, "Cell56", HElectFizCult(PRow).ToString());
            }
            // Cell72 is the share of the Вариативная classroom hours among all classroom hours of
            // cycle 1, rounded up to two decimals. For example, 120 of 700 hours give 17.142857…,
            // and Ceiling(1714.2857)/100 = 17.15.
            float hoursVobor, hoursAll;
            hoursVobor = GetAudHours(PRow, 1, (int)cycleDisciplines.Вариативная);
            hoursAll = GetAudHours(PRow, 1, 0); float zet1 = (float)(hoursVobor * 100) / hoursAll;
            SetCellValue(report, "Cell68", hoursVobor.ToString()); SetCellValue(report, "Cell72", (Math.Ceiling(zet1 * 100) / 100).ToString());
            // There are seven year rows: year k+1 goes to cell 80+4k (Cell80, Cell84 … Cell104)
            // and row 19+k (Row19 … Row25). A year's volume sums cycles 1, 7, 8 and 9 for
            // postgraduate plans and cycles 1, 5 and 9 otherwise, with a blank shown for zero.
            // Master and postgraduate plans keep four year rows, residency keeps two and bachelor
            // keeps six; specialist and other plans leave the rows as the template has them.
            for (int k = 0; k < 7; k++)
            {
                if (OOPAspir)
                    ZetBase = GetZET(PRow, 1, k + 1) + GetZET(PRow, 7, k + 1) + GetZET(PRow, 8, k + 1) + GetZET(PRow, 9, k + 1);
                else ZetBase = GetZET(PRow, 1, k + 1) + GetZET(PRow, 5, k + 1) + GetZET(PRow, 9, k + 1);
                SetCellValue(report, "Cell" + (80 + 4 * k).ToString(), ZetBase == 0 ? " " : ZetBase.ToString());
                if (OOPAspir | OOPMag) RowVisibility(report, "Row" + (19 + k).ToString(), k <= 3); else if (OOPOrd)
                {
                    RowVisibility(report, "Row" + (19 + k).ToString(), k <= 1);
                    // Residency labels are written to cells 77, 81 and onward for every k: "в I"
                    // for the first year and "во II" for each later one, though only the first two
                    // rows stay visible.
                    SetCellValue(report, "Cell" + (77 + 4 * k).ToString(), "Объем программы очной формы обучения " + (k == 0 ? "в I" : "во II") + " год");
                }
                else if (OOPBac) RowVisibility(report, "Row" + (19 + k).ToString(), k <= 5);
            }
            if (!OOPBac && !OOPSpec) SetCellValue(report, "Cell896", "Раздел 2. Сведения о содержании основной образовательной программы");
            if (OOPMag) SetCellValue(report, "Cell900", "2.1. Требования к результатам освоения образовательной программы");
            if (OOPOrd)
            {
                RowVisibility(report, "Row140", false); RowVisibility(report, "Row141", false);
            }
            // Outside bachelor plans, cells 144, 147, 150 and 153 are left-aligned.
            if (!OOPBac)
            {
                (report.FindObject("Cell144") as FastReport.Table.TableCell).HorzAlign = FastReport.HorzAlign.Left;
                (report.FindObject("Cell147") as FastReport.Table.TableCell).HorzAlign = FastReport.HorzAlign.Left;
                (report.FindObject("Cell150") as FastReport.Table.TableCell).HorzAlign = FastReport.HorzAlign.Left;
                (report.FindObject("Cell153") as FastReport.Table.TableCell).HorzAlign = FastReport.HorzAlign.Left;
            }
            // Rows 42–45 and 82–95 are shown per level. For postgraduate plans, cells 460–465 get
            // item numbers 3 and 4 and publication indicator texts.
            RowVisibility(report, "Row42", OOPBac);
            RowVisibility(report, "Row82", !(OOPBac | OOPAspir));
            RowVisibility(report, "Row83", OOPAspir);
            RowVisibility(report, "Row44", !(OOPAspir | OOPOrd));
            if (!OOPAspir) SetCellValue(report, "Cell173", (OOPMag ? " основные образовательные программы" : " основную образовательную программу"), true);
            RowVisibility(report, "Row45", !OOPAspir);
            RowVisibility(report, "Row84", OOPMag | OOPAspir);
            if (OOPOrd) SetCellValue(report, "Cell176", "3");
            if (OOPAspir)
            {
                SetCellValue(report, "Cell460", "3");
                SetCellValue(report, "Cell461", "Среднегодовое число публикаций научно-педагогических работников " +
                "организации в расчете на 100 научно-педагогических работников (в приведенных к целочисленным значениям " +
                "ставок) в журналах, индексируемых в базах данных \"Web of Science\" или \"Scopus\"");
            }
            RowVisibility(report, "Row85", OOPMag | OOPAspir);
            if (OOPAspir)
            {
                SetCellValue(report, "Cell464", "4");
                SetCellValue(report, "Cell465", "Среднегодовое число публикаций научно-педагогических работников " +
                "организации в расчете на 100 научно-педагогических работников (в приведенных к целочисленным значениям " +
                "ставок) в журналах, индексируемых в Российском индексе научного цитирования (РИНЦ)");
            }
            RowVisibility(report, "Row86", OOPMag);
            RowVisibility(report, "Row87", OOPMag); RowVisibility(report, "Row88", OOPMag);
            RowVisibility(report, "Row89", OOPMag); RowVisibility(report, "Row90", OOPMag);
            RowVisibility(report, "Row91", OOPAspir); RowVisibility(report, "Row92", OOPAspir);
            RowVisibility(report, "Row93", OOPAspir); RowVisibility(report, "Row94", OOPAspir);
            RowVisibility(report, "Row95", OOPAspir);
            if (OOPSpec) SetCellValue(report, "Cell189", "Наличие в организации, " +
                "осуществляющей образовательную деятельность, электронно-библиотечной системы (электронной библиотеки)");
            if (!OOPAspir & !OOPOrd) SetCellValue(report, "Cell234", "\r\n(при наличии)", true);
            if (!OOPBac & !OOPSpec) SetCellValue(report, "Cell230", "Вид государственной итоговой аттестации");
            if (OOPAspir) SetCellValue(report, "Cell261", "Научный доклад");
            if (OOPAspir) SetCellValue(report, "Cell273", "Результаты проверки научного доклада на наличие заимствований");
            if (OOPAspir) SetCellValue(report, "Cell280", "выполнявших научный доклад по заявкам организаций");
            // The thresholds appended to Cell282 and Cell283 are 50% and 70% for bachelor and
            // specialist plans, and 70% and 80% for all others.
            SetCellValue(report, "Cell282", OOPBac | OOPSpec ? "50%" : "70%", true);
            SetCellValue(report, "Cell283", OOPBac | OOPSpec ? "70%" : "80%", true);
            // The residency layout hides columns 36–42 and 55 and resets text rotation to 0 in two
            // cells. It widens columns 34 and 35 by 2.5 times, so a width of 40 becomes 100. It
            // hides rows 69 and 71–74 while row 70 stays.
            if (OOPOrd)
            {
                for (int i = 36; i <= 42; i++) ColVisibility(report, "Column" + i.ToString(), false);
                (report.FindObject("Cell243") as FastReport.Table.TableCell).Angle = 0;
                (report.FindObject("Cell276") as FastReport.Table.TableCell).Angle = 0;
                FastReport.Table.TableColumn col; col = (report.FindObject("Column34") as FastReport.Table.TableColumn);
                col.Width = col.Width * 2.5f;
                col = (report.FindObject("Column35") as FastReport.Table.TableColumn); col.Width = col.Width * 2.5f;
                (report.FindObject("Row61") as FastReport.Table.TableRow).AutoSize = true;
                ColVisibility(report, "Column55", false);
                for (int i = 69; i <= 74; i++) { if (i != 70) RowVisibility(report, "Row" + i.ToString(), false); }
                (report.FindObject("Cell373") as FastReport.Table.TableCell).HorzAlign = FastReport.HorzAlign.Right;
            }
            if (OOPBac)
                SetTextValue(report, "Text18", "Раздел  6.  Сведения" +
                    "  о численности обучающихся по основной образовательной программе");
            // Cell351 gets one of three appended endings: bachelor and master plans share one,
            // specialist plans have their own, and all other levels get just " (чел.)".
            SetCellValue(report, "Cell351", OOPBac | OOPMag ? ", дети-инвалиды и инвалиды (чел.)" :
                OOPSpec ? ", детей-инвалидов и инвалидов (чел.)" : " (чел.)", true);
            // Postgraduate plans hide rows 71, 73 and 74, and three header cells each widen by one
            // column and get new form-of-study texts; each cell is checked for null first.
            if (OOPAspir)
            {
                RowVisibility(report, "Row71", false);
                RowVisibility(report, "Row73", false);
                RowVisibility(report, "Row74", false);
                FastReport.Table.TableCell cell = (report.FindObject("Cell348") as FastReport.Table.TableCell);
                FastReport.Table.TableCell cell2 = (report.FindObject("Cell372") as FastReport.Table.TableCell);
                FastReport.Table.TableCell cell3 = (report.FindObject("Cell396") as FastReport.Table.TableCell);
                if (cell != null)
                {
                    cell.ColSpan += 1;
                    cell.Text = "Формы получения образования";
                    cell.HorzAlign = FastReport.HorzAlign.Right;
                }
                if (cell2 != null)
                {
                    cell2.ColSpan += 1;
                    cell2.Text = "Очная форма";
                    cell2.HorzAlign = FastReport.HorzAlign.Right;
                }
                if (cell3 != null)
                {
                    cell3.ColSpan += 1;
                    cell3.Text = "Заочная форма";
                    cell3.HorzAlign = FastReport.HorzAlign.Right;
                }
            }
            //Раздел 4
            float vZE, vZEdist;
            // GetZETDistDisc fills Exist through ref, and Exist drives the "да"/"нет" answers in
            // cells 149 and 152. Cell116 is the distance share of the total ZET rounded up to two
            // decimals; e.g. 12 of 240 gives 5.
            bool Exist = false;
            vZEdist = GetZETDistDisc(PRow, ref Exist); vZE = (float)(vZEdist * 100) / ZetAll;
            SetCellValue(report, "Cell112", vZEdist.ToString()); SetCellValue(report, "Cell116", (Math.Ceiling(vZE * 100) / 100).ToString());
            SetCellValue(report, "Cell149", Exist ? "да" : "нет"); SetCellValue(report, "Cell152", Exist ? "да" : "нет");
            // Cell908 is filled for every level except residency.
            if (!OOPOrd) SetCellValue(report, "Cell908", GetVD(PRow));

            SetTextValue(report, "txtDate", DateTime.Now.ToShortDateString());
            // Rows of ПланыКомпетенции without a number are renumbered before any competence table
            // is drawn.
            if (plds.ПланыКомпетенции.Select("Номер is null").Length > 0)
                Global.CorrectNumForCmpt(plds.ПланыКомпетенции);
            // A combined table of all competences is drawn for bachelor, master and specialist
            // plans with GOS at most 3.5; every other plan gets the professional table. The Common
            // and UK tables are drawn in every case.
            if ((OOPBac || OOPMag || OOPSpec) && GOS <= 3.5) DrawTable(report, (int)typeCmpt.All);
            else DrawTable(report, (int)typeCmpt.Professional);
            DrawTable(report, (int)typeCmpt.Common);
            DrawTable(report, (int)typeCmpt.UK);
            if (oth_cmpt)
                DrawTable(report, -1);
            // With GOS below 3.5, every title, page header, data, data header and child band is
            // hidden. The data bands among CmptData's child objects, and their headers, are then
            // shown again. The type checks are exact, so subclasses of these bands are not
            // matched. When the report has more than two pages, the first and third pages are
            // hidden. A GOS of exactly 3.5 gets the combined table but not this reduced layout.
            if (GOS < (float)3.5)
            {
                foreach (FastReport.Base item in report.AllObjects)
                {
                    if (item.GetType() == typeof(ReportTitleBand) ||
                        item.GetType() == typeof(PageHeaderBand) ||
                        item.GetType() == typeof(DataBand) ||
                        item.GetType() == typeof(DataHeaderBand) ||
                        item.GetType() == typeof(ChildBand))
                        (item as BandBase).Visible = false;
                }
                DataBand db = report.FindObject("CmptData") as DataBand;
                if (db != null)
                {
                    foreach (FastReport.Base item in db.ChildObjects)
                    {
                        if (item.GetType() == typeof(DataBand))
                        {
                            (item as DataBand).Visible = true;
                            if ((item as DataBand).Header != null) (item as DataBand).Header.Visible = true;
                        }
                    }
                }
                if (report.Pages.Count > 2)
                {
                    report.Pages[0].Visible = false;
                    report.Pages[2].Visible = false;
                }
            }
            // EndInit closes the batch of changes opened by BeginInit, and the report is shown
            // only after all edits.
            report.EndInit();
            report.Show();
        }
        /// <summary>
        /// Hides or shows a column found by name. Hiding also sets its width to 0, while showing
        /// leaves the width unchanged. A name that is not in the report is ignored.
        /// </summary>
        private void ColVisibility(FastReport.Report rep, string name_cl, bool visibility)
        {
            FastReport.Table.TableColumn cl = rep.FindObject(name_cl) as FastReport.Table.TableColumn;
            if (cl != null)
            {
                if (!visibility) cl.Width = 0;
                cl.Visible = visibility;
            }
        }
        /// <summary>
        /// Walks up the Parent links from obj, obj included, and returns the first object whose
        /// exact type is ChildBand or DataBand; it returns null when the chain ends without one.
        /// </summary>
        private FastReport.Base FindParentBand(FastReport.Base obj)
        {
            if (obj == null) return null;
            if (obj.GetType() == typeof(ChildBand) || obj.GetType() == typeof(DataBand)) return obj;
            return FindParentBand(obj.Parent);
        }
        /// <summary>
        /// Replaces the text of a named TextObject. A null value becomes an empty text, and a name
        /// that is not found, or that names another object type, is ignored.
        /// </summary>
        private void SetTextValue(Report report, string textObjName, string value)
        {
            if (value == null) value = "";
            TextObject txt = report.FindObject(textObjName) as TextObject;
            if (txt != null) txt.Text = value;
        }
        /// <summary>
        /// Sets a table cell's text by name: with add true the value is appended to the existing
        /// text, otherwise it replaces it. A null or empty value is replaced by deftxt, so with the
        /// default deftxt an empty value clears the cell in replace mode and changes nothing in
        /// append mode. Names that are not found are ignored.
        /// </summary>
        private void SetCellValue(FastReport.Report report, string CellName, string value, bool add = false, string deftxt = "")
        {
            if (value == null) value = "";
            if (value == "") value = deftxt;
            FastReport.Table.TableCell cell = report.FindObject(CellName) as FastReport.Table.TableCell;
            if (cell != null) cell.Text = (add ? cell.Text : "") + value;
        }
        #endregion
    }
}
