/*
 * Reads block, schedule, competence and official data from an XML plan document into the shared
 * dataset plds, and creates the default block tree for a new plan. importBlocksData does not add
 * blocks: it renames ПланыЦиклы rows that already exist, after mapping each XML block number to a
 * stored СтарыйКод chosen by education level, standard type and file format. importGraph adds a
 * ПланыНовыеГрафики row, walks courses and semesters through LoadGraph and AddContingent, and then
 * flags recertified week cells. The import* wrappers pick the MDB loaders when offline is set and
 * the Plan loaders otherwise. FillTableBlocksForFGOS4 and its two helpers add each parent block
 * before its parts, so the parts can use the parent's Код and Идентификатор.
 */
using FastReport;
using Microsoft.VisualBasic;
using System;
using System.Data;
using System.Data.OleDb;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace SOLBEFEN
{
    /// <summary>
    /// Клас робочого простору.
    /// </summary>
    public partial class clsWorkSpace : IDisposable
    {
        /// <summary>
        /// Walks the children of main_node, each holding Ном, an abbreviation and Название. For
        /// each one it finds this plan's ПланыЦиклы row whose СтарыйКод matches the block number,
        /// mapped first where the standard type needs it, and overwrites Идентификатор and Цикл. No
        /// rows are created, so a block with no matching row is ignored. oldv selects the mapping
        /// tables used for older files.
        /// </summary>
        private void importBlocksData(SOLBEFEN.Plan.clsPlans plan, XmlNode main_node, bool oldv)
        {
            // practical is set only in the level-3, old-format path, and only the magistracy
            // mapping below reads it, where it shifts blocks 1 and 2.
            bool practical = false;
            string cycName = "";
            // Runs only for education level 3 in old-format files, the only branch that reads
            // practical.
            if (plan.dataR.КодУровняОбразования == 3 & oldv)
            {
                // Finds the abbreviation of the block whose Ном is 1, falling back to the
                // alternate-spelling attribute, and stops at the first such node; if there is
                // none, cycName stays empty and the row scan is skipped.
                foreach (XmlNode item in main_node.ChildNodes)
                {
                    int num = (int)Global.GetValAttrib(item, "Ном");
                    string name_short = Global.GetStrAttrib(item, "Аббревиатура");
                    string short2 = Global.GetStrAttrib(item, "Абревиатура");
                    if (num == 1 && name_short == "" && short2 != "") { name_short = short2; }
                    if (num == 1) { cycName = name_short; break; }
                }
                if (cycName != "")
                {
                    // Climbs two levels above main_node to reach its СтрокиПлана sibling, so
                    // main_node must have a grandparent in this document shape.
                    foreach (XmlNode item in main_node.ParentNode.ParentNode.ChildNodes)
                    {
                        if (item.Name == "СтрокиПлана")
                        {
                            foreach (XmlNode row in item.ChildNodes)
                            {
                                // Contains is a substring test, so with cycName "Б1" a row whose
                                // Цикл is "Б1.В.01" also counts; break leaves only the inner loop,
                                // but practical stays true once set.
                                if (row.Name == "Строка" && Global.GetStrAttrib(row, "Цикл").Contains(cycName))
                                {
                                    practical = true; break;
                                }
                            }
                        }
                    }
                }
            }
            // pcrs is reused by every iteration and holds only the result of the latest lookup.
            DataRow[] pcrs = null;
            // The extension is compared in upper case, so ".plux" and ".PLUX" both count; only the
            // default branch of the new-format mapping reads this flag.
            bool plux_opened = Path.GetExtension(plan.dataR.ИмяФайла).ToUpper() == ".PLUX";
            foreach (XmlNode subitem in main_node.ChildNodes)
            {
                int num = (int)Global.GetValAttrib(subitem, "Ном");
                string name_short = Global.GetStrAttrib(subitem, "Аббревиатура");
                string short2 = Global.GetStrAttrib(subitem, "Абревиатура");
                // The alternate-spelling attribute is used only when the standard one is missing
                // or empty.
                if (name_short == "" && short2 != "") { name_short = short2; }
                string name = Global.GetStrAttrib(subitem, "Название");
                // For standard type 2 the XML number is matched to СтарыйКод as is, with no
                // mapping.
                if (plan.dataR.ТипГОСа == 2) //Если загружается ГОС - 2
                {
                    // The filter is built by concatenating two numbers, so no quoting is needed;
                    // only the first matching row is updated.
                    pcrs = plds.ПланыЦиклы.Select("КодПлана = " + plan.ID + " AND СтарыйКод = " + num);
                    if (pcrs.Length > 0)
                    {
                        // Empty attributes leave the stored values unchanged, so a sparse XML does
                        // not blank out existing names.
                        if (name_short != "") pcrs[0]["Идентификатор"] = name_short;
                        if (name != "") pcrs[0]["Цикл"] = name;
                    }
                }
                else if (plan.dataR.ТипГОСа >= 3)
                {
                    // int_num stays 0 when no case matches, so an unmapped block looks up
                    // СтарыйКод 0.
                    int int_num = 0;
                    if (oldv)
                    {
                        // Old-format files have tables for level codes 1, 2 and 3 only; every
                        // other level leaves int_num at 0.
                        switch (plan.dataR.КодУровняОбразования)
                        {
                            case 1: //ВО
                                // Several XML numbers can collapse to one code: blocks 3, 4 and 5
                                // all map to 3, while 6 maps to 10 and 7 to 4.
                                switch (num)
                                {
                                    case 1: int_num = 1; break;
                                    case 2: int_num = 2; break;
                                    case 3:
                                    case 4:
                                    case 5: int_num = 3; break;
                                    case 6: int_num = 10; break;
                                    case 7: int_num = 4; break;
                                    default:
                                        break;
                                }
                                break;
                            case 2: //СПО
                                switch (num)
                                {
                                    case 1: int_num = 1; break;
                                    case 2: int_num = 2; break;
                                    case 3:
                                    case 4: int_num = 3; break;
                                    case 5: int_num = 14; break;
                                    case 6: int_num = 10; break;
                                    case 7: int_num = 4; break;
                                    default:
                                        break;
                                }
                                break;
                            case 3: //магистратура
                                // Any block whose abbreviation contains "НИР" is treated as number
                                // 5, so it maps to 14 whatever its Ном is.
                                if (name_short.Contains("НИР") && num != 5) num = 5;
                                switch (num)
                                {
                                    // With MagM3 and practical both false, block 1 maps to 0,
                                    // block 2 to 1 and block 3 to 2; if either flag is true,
                                    // blocks 1 and 2 map to 1 and 2, while block 3 depends on
                                    // MagM3 alone.
                                    case 1: int_num = plan.MagM3 || practical ? 1 : 0; break;
                                    case 2: int_num = plan.MagM3 || practical ? 2 : 1; break;
                                    case 3: int_num = plan.MagM3 ? 3 : 2; break;
                                    case 4: int_num = 2; break;
                                    case 5: int_num = 14; break;
                                    case 6: int_num = 10; break;
                                    default:
                                        break;
                                }
                                break;
                            default:
                                break;
                        }
                    }
                    else switch (plan.dataR.КодУровняОбразования)
                    {
                        case 7: //аспирантура
                            // The outer branch already requires ТипГОСа of 3 or more, so the else
                            // table below applies only when ТипГОСа is exactly 3.
                            if (plan.dataR.ТипГОСа > 3)
                            {
                                switch (num)
                                {
                                    case 1: int_num = 1; break;
                                    case 3: int_num = 7; break;
                                    case 4: int_num = 8; break;
                                    case 6: int_num = 10; break;
                                    case 7: int_num = 9; break;
                                    default:
                                        break;
                                }
                            }
                            else
                            {
                                switch (num)
                                {
                                    case 1: int_num = 30; break;
                                    case 2: int_num = 27; break;
                                    case 3: int_num = 28; break;
                                    case 4: int_num = 29; break;
                                    case 5: int_num = 31; break;
                                    default:
                                        break;
                                }
                            }
                            break;
                        case 12: //специальность
                            switch (num)
                            {
                                case 1: int_num = 1; break;
                                case 2: int_num = 104; break;
                                case 4: int_num = 105; break;
                                case 6: int_num = 5; break;
                                case 9: int_num = 9; break;
                                case 10: int_num = 10; break;
                                default:
                                    break;
                            }
                            break;
                        case 10: //бакалавриат
                        case 11: //бакалавриат ускоренный
                            // As for level 7, ТипГОСа above 3 uses the short table, and exactly 3
                            // uses the table of codes 41–46 and 22.
                            if (plan.dataR.ТипГОСа > 3)
                            {
                                switch (num)
                                {
                                    case 1: int_num = 1; break;
                                    case 2: int_num = 5; break;
                                    case 3: int_num = 9; break;
                                    case 6: int_num = 10; break;
                                    default:
                                        break;
                                }
                            }
                            else
                            {
                                switch (num)
                                {
                                    case 1: int_num = 41; break;
                                    case 2: int_num = 42; break;
                                    case 3: int_num = 43; break;
                                    case 4: int_num = 44; break;
                                    case 5: int_num = 45; break;
                                    case 6: int_num = 46; break;
                                    case 7: int_num = 22; break;
                                    default:
                                        break;
                                }
                            }
                            break;
                        default:
                            // In .plux files block 4 maps straight to 13, and this break leaves
                            // the level switch; later numbers shift down by one, so plux block 7
                            // is read as 6 and maps to 10.
                            if (plux_opened && num == 4) { int_num = 13; break; }
                            if (plux_opened && num > 4) num -= 1;
                            switch (num)
                            {
                                case 1: int_num = 1; break;
                                case 2: int_num = 2; break;
                                case 3: int_num = 3; break;
                                case 4: int_num = 4; break;
                                case 5: int_num = 5; break;
                                case 6: int_num = 10; break;
                                case 7: int_num = 9; break;
                                // Number 10 maps to 13, the same code a .plux block 4 gets.
                                case 10: int_num = 13; break;//ФТД
                                default:
                                    break;
                            }
                            break;
                    }
                    // Only the block's own number is checked: a node whose Ном is 0 or below is
                    // skipped, while an unmapped positive number still looks up СтарыйКод 0.
                    if (num > 0)
                    {
                        pcrs = plds.ПланыЦиклы.Select("КодПлана = " + plan.ID + " AND СтарыйКод = " + int_num);
                        if (pcrs.Length > 0)
                        {
                            if (name_short != "") pcrs[0]["Идентификатор"] = name_short;
                            if (name != "") pcrs[0]["Цикл"] = name;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Loads the educational programme data for the row's level and standard. A null level
        /// becomes 0 and a null ТипГОСа becomes 3.5; only the offline path also passes КодПрограммы
        /// and Военные.
        /// </summary>
        public void importOOP(dsSOLBEFEN.ПланыRow dr)
        {
            if (offline)
            {
                ImportOOPFromMDB(!dr.IsКодУровняОбразованияNull() ? dr.КодУровняОбразования : 0, !dr.IsТипГОСаNull() ? dr.ТипГОСа : 3.5F,
                    !dr.IsКодПрограммыNull() ? dr.КодПрограммы : 0, dr.Военные);
            }
            else
            {
                loadOOP(false, !dr.IsКодУровняОбразованияNull() ? dr.КодУровняОбразования : 0, !dr.IsТипГОСаNull() ? dr.ТипГОСа : 3.5F);
            }
        }

        /// <summary>
        /// Returns without loading when the row or its КодООП is null; otherwise it passes the
        /// programme code and the optional target table vdt to the int overload.
        /// </summary>
        public void importVD(dsSOLBEFEN.ПланыRow dr, dsSOLBEFEN.ВидыДеятельностиDataTable vdt = null)
        {
            if (dr == null) return;
            if (dr.IsКодООПNull()) return;
            importVD(dr.КодООП, vdt);
        }

        /// <summary>
        /// offline chooses the MDB loader; otherwise the Plan loader fills plds, with the same
        /// optional target table.
        /// </summary>
        public void importVD(int oop_code, dsSOLBEFEN.ВидыДеятельностиDataTable vdt = null)
        {
            if (offline) ImportVDFromMDB(oop_code, vdt);
            else SOLBEFEN.Plan.clsActivity.LoadActivity(plds, oop_code, vdt);
        }

        /// <summary>
        /// Same guards as importVD: a null row or a null КодООП loads nothing.
        /// </summary>
        public void importCmpt(dsSOLBEFEN.ПланыRow dr, dsSOLBEFEN.КомпетенцииDataTable cdt = null)
        {
            if (dr == null) return;
            if (dr.IsКодООПNull()) return;
            importCmpt(dr.КодООП, cdt);
        }

        /// <summary>
        /// CorrectionCmptText runs after either source has loaded, and it receives cdt even when
        /// cdt is null.
        /// </summary>
        public void importCmpt(int oop_code, dsSOLBEFEN.КомпетенцииDataTable cdt = null)
        {
            if (offline) ImportCmptFromMDB(oop_code, cdt);
            else SOLBEFEN.Plan.clsCompetences.LoadCompetences(plds, oop_code, cdt);
            CorrectionCmptText(cdt);
        }

        /// <summary>
        /// Loads activity types before competences. The guards repeat the ones inside each callee,
        /// so nothing is called for a row with no programme.
        /// </summary>
        private void importVDandCmpt(dsSOLBEFEN.ПланыRow dr)
        {
            if (dr == null) return;
            if (dr.IsКодООПNull()) return;
            importVD(dr);
            importCmpt(dr);
        }

        /// <summary>
        /// Fills the department list from the MDB when offline, and from the Plan loader otherwise.
        /// </summary>
        private void importKaf()
        {
            if (offline)
            {
                FillKaf();
            }
            else
            {
                SOLBEFEN.Plan.clsKafedra.LoadKafedry(plds);
            }
        }

        /// <summary>
        /// Fills the work-type list from the MDB when offline, and from the Plan loader otherwise.
        /// </summary>
        public void importWorks()
        {
            if (offline)
            {
                FillDirectoryViewWorks();
            }
            else
            {
                SOLBEFEN.Plan.clsWorkVid.LoadWorkVid(plds);
            }
        }

        /// <summary>
        /// Builds an official from an XML node and passes it to AddPersons; with a null node
        /// nothing is added. The fio, post and date parameters are defaults that attributes
        /// overwrite when present. The entry counts as approving when the node is named Утверждение
        /// or its Ном is 1, and as inactive when Активный is 2.
        /// </summary>
        private void importPersones(SOLBEFEN.Plan.clsPlans pl, XmlNode subitem_node = null, string fio = "", string post = "", DateTime date = new DateTime())
        {
            string zvan = "";
            bool utv = false;
            bool active = true;
            if (subitem_node != null)
            {
                utv = subitem_node.Name == "Утверждение";
                active = true;
                // Convert.ToInt32 throws on a non-numeric Ном or Активный, and Convert.ToDateTime
                // parses Дата in the current culture.
                if (subitem_node.Attributes.GetNamedItem("Ном") != null && Convert.ToInt32(subitem_node.Attributes.GetNamedItem("Ном").Value) == 1) utv = true;
                if (subitem_node.Attributes.GetNamedItem("ФИО") != null) { fio = subitem_node.Attributes.GetNamedItem("ФИО").Value; }
                if (subitem_node.Attributes.GetNamedItem("Должность") != null) { post = subitem_node.Attributes.GetNamedItem("Должность").Value; }
                if (subitem_node.Attributes.GetNamedItem("Звание") != null) { zvan = subitem_node.Attributes.GetNamedItem("Звание").Value; }
                if (subitem_node.Attributes.GetNamedItem("Дата") != null) { date = Convert.ToDateTime(subitem_node.Attributes.GetNamedItem("Дата").Value); }
                if (subitem_node.Attributes.GetNamedItem("Активный") != null && Convert.ToInt32(subitem_node.Attributes.GetNamedItem("Активный").Value) == 2) active = false;
                AddPersons(pl, fio, post, zvan, utv, date, active);
            }
        }

        /// <summary>
        /// Finds or creates an official and links it to the plan. Returns at once when both fio and
        /// post are empty; one of the two is enough to continue.
        /// </summary>
        private void AddPersons(SOLBEFEN.Plan.clsPlans pl, string fio, string post, string zvan, bool utv, DateTime date, bool activ)
        {
            dsSOLBEFEN.ДолжЛица_ПланыRow ddlpr = null;
            dsSOLBEFEN.ДолжностныеЛицаRow ddr = null;
            if (fio == "" && post == "") { return; }
            // Single quotes are doubled for the DataTable filter syntax, so a'b becomes a''b;
            // Звание joins the match only when it is non-empty, so an official without a rank
            // matches regardless of the stored rank.
            DataRow[] rs = plds.ДолжностныеЛица.Select("ФИО = '" + fio.Replace("'", "''") + "' AND Должность = '" + post.Replace("'", "''") + "'" + (zvan != "" ? " AND Звание = '" + zvan.Replace("'", "''") + "'" : ""));
            // The first match is reused; otherwise a new official row is added.
            if (rs.Length > 0) { ddr = rs[0] as dsSOLBEFEN.ДолжностныеЛицаRow; }
            else
            {
                ddr = plds.ДолжностныеЛица.NewДолжностныеЛицаRow();
                ddr.ФИО = fio;
                ddr.Должность = post;
                ddr.Звание = zvan;
                plds.ДолжностныеЛица.AddДолжностныеЛицаRow(ddr);
            }
            // Inactive officials are stored in ДолжностныеЛица but never linked to a plan.
            if (activ)
            {
                // The check filters on КодДолжЛица alone, so an official with any existing
                // ДолжЛица_Планы row, for any plan, is not linked again; for a new official, Код
                // is read after the row is added to the table.
                if (plds.ДолжЛица_Планы.Select("КодДолжЛица = " + ddr.Код).Length == 0)
                {
                    ddlpr = plds.ДолжЛица_Планы.NewДолжЛица_ПланыRow();
                    ddlpr.КодДолжЛица = ddr.Код;
                    ddlpr.КодПлана = pl.dataR.Код;
                    ddlpr.КодООП = pl.dataR.КодООП;
                    ddlpr.Активный = activ;
                    ddlpr.Утвердил = utv;
                    // A default DateTime means no date was given, so Дата is left unset.
                    if (date != new DateTime()) ddlpr.Дата = date;
                    plds.ДолжЛица_Планы.AddДолжЛица_ПланыRow(ddlpr);
                }
            }
        }

        /// <summary>
        /// Ф-я импорта графиков
        /// </summary>
        /// <param name="xdoc">документ, который мы обрабатываем</param>
        /// <param name="plan">план, для которого мы вносим график</param>
        /// <returns>объект для создаваемого графика</returns>
        private SOLBEFEN.Plan.clsPlGraphs importGraph(XmlDocument xdoc, SOLBEFEN.Plan.clsPlans plan)
        {
            // Creates the schedule object and its row first, but adds the row to the table only
            // after both the title and schedule nodes are found; without them it returns null.
            SOLBEFEN.Plan.clsPlGraphs plg = new SOLBEFEN.Plan.clsPlGraphs(this);
            plg.dataR = plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow();
            XmlNode titlenode = xdoc.SelectSingleNode("//Документ/План/Титул");
            XmlNode graphnode = xdoc.SelectSingleNode("//Документ/План/Титул/ГрафикУчПроцесса");
            if (titlenode == null || graphnode == null) return null;
            plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(plg.dataR);

            // elemsInWeek, semesters and sessions keep these defaults only when the attribute is
            // missing; a failed TryParse sets them to 0.
            int elemsInWeek = 6;

            //из атрибутов вытаскиваем кол-во элементов в неделе, кол-во семестров, кол-во сессий
            int semesters = 2, sessions = 3;

            if (titlenode.Attributes.GetNamedItem("ЭлементовВНеделе") != null)
                int.TryParse(titlenode.Attributes.GetNamedItem("ЭлементовВНеделе").Value, out elemsInWeek);
            // The stored part count is raised to at least 6, while the local elemsInWeek keeps the
            // parsed value for LoadGraph and part_get. The unchecked byte cast wraps values above
            // 255, so 262 is stored as 6.
            plg.dataR.КоличествоЧастейВНеделе = unchecked((byte)(elemsInWeek < 6 ? 6 : elemsInWeek));
            if (titlenode.Attributes.GetNamedItem("СеместровНаКурсе") != null)
                int.TryParse(titlenode.Attributes.GetNamedItem("СеместровНаКурсе").Value, out semesters);
            if (titlenode.Attributes.GetNamedItem("СессийНаКурсе") != null)
                int.TryParse(titlenode.Attributes.GetNamedItem("СессийНаКурсе").Value, out sessions);

            // The first and last recertified week numbers; both stay 0 when absent, which turns
            // off marking below.
            int rekapFrom = 0, rekapTo = 0;
            if (graphnode.Attributes.GetNamedItem("ПерваяПереаттестованнаяНеделя") != null)
                int.TryParse(graphnode.Attributes.GetNamedItem("ПерваяПереаттестованнаяНеделя").Value, out rekapFrom);
            if (graphnode.Attributes.GetNamedItem("ПоследняяПереаттестованнаяНеделя") != null)
                int.TryParse(graphnode.Attributes.GetNamedItem("ПоследняяПереаттестованнаяНеделя").Value, out rekapTo);

            // maxCourse ends as the highest course found. Courses run up to CountC, or up to 7
            // when CountC is not positive, and a missing course is skipped rather than ending the
            // import.
            int maxCourse = 0;
            //перебираем курсы
            for (short c = 1; c <= (CountC > 0 ? CountC : 7); c++)
            {
                XmlNode course_node = null;
                // The course node is the first child whose Ном parses to the course number; a
                // child with an unparsable Ном counts as 0 and never matches.
                foreach (XmlNode item in graphnode.ChildNodes)
                {
                    int num = 0;
                    if (item.Attributes.GetNamedItem("Ном") != null)
                        int.TryParse(item.Attributes.GetNamedItem("Ном").Value, out num);
                    if (num == c)
                    {
                        course_node = item;
                        break;
                    }
                }
                if (course_node == null) continue;

                maxCourse = c;

                // Each known course attribute is routed to AddContingent with a target column and
                // value type; Студентов and Аспирантов both fill ЧислоОбучающихся.
                foreach (XmlAttribute attr in course_node.Attributes)
                {
                    switch (attr.Name)
                    {
                        case "Студентов":
                        case "Аспирантов":
                            AddContingent(plan, c, attr.Value, "ЧислоОбучающихся", typeof(int)); break;
                        case "Групп":
                            AddContingent(plan, c, attr.Value, "ЧислоГрупп", typeof(short)); break;
                        case "СдающихКандидатскиеЭкзамены":
                            AddContingent(plan, c, attr.Value, "ЧислоСдающихКандидатскиеЭкзамены", typeof(int)); break;
                        case "Соискателей":
                            AddContingent(plan, c, attr.Value, "ЧислоСоискателей", typeof(int)); break;
                        case "ДопКвалификация":
                            AddContingent(plan, c, attr.Value, "ЧислоПолучДопКвалификацию", typeof(int)); break;
                    }
                }

                // Unlike a missing course, a missing semester or a failed LoadGraph ends the whole
                // import with null.
                for (byte s = 1; s <= semesters; s++)
                {
                    XmlNode sem_node = null;
                    foreach (XmlNode item in course_node.ChildNodes)
                    {
                        int num = 0;
                        if (item.Attributes.GetNamedItem("Ном") != null)
                            int.TryParse(item.Attributes.GetNamedItem("Ном").Value, out num);
                        if (num == s)
                        {
                            sem_node = item;
                            break;
                        }
                    }
                    if (sem_node == null) return null;
                    if (!LoadGraph(plan, plg, sem_node, elemsInWeek, c, s, "График", "НомерПервойНедели")) return null;
                }
            }
            // ЧислоКурсов is rewritten only when the number of courses actually found differs from
            // CountC.
            if (CountC != maxCourse)
                plan.dataR.ЧислоКурсов = maxCourse;

            // Runs only for a non-empty, non-zero range. The absolute week numbers are shifted so
            // that they count from the first graph cell, then compared with a running counter over
            // the cells.
            if (rekapFrom <= rekapTo && (rekapFrom != 0 || rekapTo != 0))
            {
                // The first part of week 1 in course 1, semester 1 gives the starting week and
                // part used for the offset.
                DataRow[] parts = plds.ПланыГрафикиЯчейки.Select("Курс = 1 AND Семестр = 1 AND НомерНедели = 1", "НомерЧастиНедели ASC");
                if (parts.Length > 0)
                {
                    // Any exception in this block, such as division by zero when elemsInWeek
                    // parsed to 0, is caught, and the marks already set stay in place.
                    try
                    {
                        dsSOLBEFEN.ПланыГрафикиЯчейкиRow part = (dsSOLBEFEN.ПланыГрафикиЯчейкиRow)parts[0];
                        int f_week = part.НомерПервойНедели;
                        // part_get is the number of six-slot units in one element, by integer
                        // division: 6 elements give 1, 3 give 2 and 2 give 3, while more than 6
                        // gives 0.
                        int part_get = 6 / elemsInWeek;
                        int shift = 1;
                        // With f_week 3 on part 1, shift is 2*6+1 = 13, so a recertified range of
                        // 13–18 becomes 1–6; with f_week 1, shift is 1 and the range is unchanged.
                        if (f_week < 1) shift = 1 - (f_week + 1) * 6 - part_get;
                        else if (f_week > 0) shift = (f_week - 1) * 6 + 1;
                        shift += (part.НомерЧастиНедели - 1) * part_get;

                        rekapFrom -= (shift - 1);
                        rekapTo -= (shift - 1);

                        // Every cell with a course number is taken in chronological order: course,
                        // semester, week, then part.
                        parts = plds.ПланыГрафикиЯчейки.Select("Курс > 0", "Курс ASC, Семестр ASC, НомерНедели ASC, НомерЧастиНедели ASC");

                        int current_counter = 0;
                        foreach (dsSOLBEFEN.ПланыГрафикиЯчейкиRow item in parts)
                        {
                            // Each cell advances the counter by its share of six slots, so cells
                            // split into 6 parts add 1 each; with the range 1–6, the first six
                            // such cells are flagged, both bounds included.
                            current_counter += 6 / item.КоличествоЧастейВНеделе;
                            if (current_counter >= rekapFrom && current_counter <= rekapTo) item.Переаттестована = true;
                        }
                    }
                    catch { }
                }

            }
            return plg;
        }

        /// <summary>
        /// Adds one ПланыКомпетенции row for each child named snode_name, reading code, index and
        /// name from the attributes named by the caller, so different XML shapes share this code. A
        /// null main_node adds nothing, and no check for duplicate rows is made. КодООП is filled
        /// only for levels 4 and 6 when both the level and the programme code are set.
        /// </summary>
        private void importCompetence(XmlDocument xdoc, SOLBEFEN.Plan.clsPlans plan, XmlNode main_node, string snode_name,
            string sattr_code, string sattr_index, string sattr_name)
        {
            if (main_node == null) return;
            dsSOLBEFEN.ПланыКомпетенцииRow pkr = null;
            int code = 0;
            foreach (XmlNode subitem in main_node.ChildNodes)
            {
                if (subitem.Name == snode_name)
                {
                    code = (int)Global.GetValAttrib(subitem, sattr_code);

                    pkr = plds.ПланыКомпетенции.NewПланыКомпетенцииRow();
                    if (!plan.dataR.IsКодООПNull() && !plan.dataR.IsКодУровняОбразованияNull())
                    {
                        if (plan.dataR.КодУровняОбразования == 6 || plan.dataR.КодУровняОбразования == 4)
                            pkr.КодООП = plan.dataR.КодООП;
                    }
                    pkr.КодПлана = plan.ID;
                    pkr.ШифрКомпетенции = Global.GetStrAttrib(subitem, sattr_index);
                    pkr.Наименование = Global.GetStrAttrib(subitem, sattr_name);
                    pkr.Номер = code;
                    plds.ПланыКомпетенции.AddПланыКомпетенцииRow(pkr);
                }
            }
        }

        /// <summary>
        /// Creates the default block tree of a plan for its education level. Each top block is
        /// added with 0 as its first argument and its parts with the block's Код, and restore
        /// numbers run in thousands per top block with +1, +2 for its parts. The index suffix is
        /// "О" when ТипГОСа is above 3.5 and "Б" otherwise. A null row adds nothing.
        /// </summary>
        public void FillTableBlocksForFGOS4(dsSOLBEFEN.ПланыRow plr, bool MagM3)
        {
            dsSOLBEFEN.ПланыЦиклыRow pcr = null;
            if (plr == null) return;
            switch (plr.КодУровняОбразования)
            {
                case 1:
                case 2:
                case 3:
                case 10:
                case 11:
                case 12:
                    // Military ВО plans get block 1 with five mandatory parts, Ц.1 to Ц.5, and
                    // three variable parts, Ц.1.В to Ц.3.В; restore numbers 1001–1008 interleave
                    // the mandatory and variable parts of each cycle.
                    if (plr.КодУровняОбразования == 1 && plr.Военные)
                    {
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 1000,
                            pindex: NewIndexBlock(plr, 1), pname: BlockByDefault(1, plr, MagM3), type_b: 1);

                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1001, pindex: "Ц.1." + (plr.ТипГОСа > 3.5 ? "О" : "Б"),
                            pname: "Гуманитарный и социально-экономический цикл. " + PartByDefault(2, plr), type_b: 104);

                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1003, pindex: "Ц.2." + (plr.ТипГОСа > 3.5 ? "О" : "Б"),
                            pname: "Математический и естественнонаучный цикл. " + PartByDefault(2, plr), type_b: 204);

                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1005, pindex: "Ц.3." + (plr.ТипГОСа > 3.5 ? "О" : "Б"),
                            pname: "Профессиональный цикл. " + PartByDefault(2, plr), type_b: 304);

                        AddNewBlock(pcr.Код,  plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1007, pindex: "Ц.4." + (plr.ТипГОСа > 3.5 ? "О" : "Б"),
                            pname: "Дисциплины (модули) специализации", type_b: 0);

                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1008, pindex: "Ц.5." + (plr.ТипГОСа > 3.5 ? "О" : "Б"),
                            pname: "Физическая подготовка", type_b: 4);

                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: false, restore_number: 1002, pindex: "Ц.1.В",
                            pname: "Гуманитарный и социально-экономический цикл. " + PartByDefault(3, plr), type_b: 105);

                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: false, restore_number: 1004, pindex: "Ц.2.В",
                            pname: "Математический и естественнонаучный цикл. " + PartByDefault(3, plr), type_b: 205);

                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: false, restore_number: 1006, pindex: "Ц.3.В",
                            pname: "Профессиональный цикл. " + PartByDefault(3, plr), type_b: 135);
                    }
                    else
                    {
                        // Every other level in this group gets block 1 with one mandatory part and
                        // one variable part; for accelerated bachelor plans on standard 3.75,
                        // ЗЕТмин is 42.
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 1000,
                            pindex: NewIndexBlock(plr, 1), pname: BlockByDefault(1, plr, MagM3), type_b: 1);
                        if (plr.ТипГОСа == 3.75F && plr.КодУровняОбразования == 11) pcr.ЗЕТмин = 42;

                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1001,
                            pindex: pcr.Идентификатор + "." + (plr.ТипГОСа > 3.5 ? "О" : "Б"), pname: PartByDefault(2, plr), type_b: 104);

                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: false, restore_number: 1002,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 105);
                    }

                    // Block 2 gets a mandatory part only for levels 1, 10 and 11, or when ТипГОСа
                    // is above 3.5, and a variable part except in accelerated bachelor plans on
                    // 3.75.
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 2000,
                        pindex: NewIndexBlock(plr, 0), pname: BlockByDefault(5, plr, MagM3), type_b: 5);
                    if (plr.ТипГОСа == 3.75F && plr.КодУровняОбразования == 11) pcr.ЗЕТмин = 66;

                    if (plr.КодУровняОбразования == 1 ||
                        plr.КодУровняОбразования == 10 || plr.КодУровняОбразования == 11 ||
                        plr.ТипГОСа > 3.5)
                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 3, on_base_part: false, restore_number: 2001,
                            pindex: pcr.Идентификатор + "." + (plr.ТипГОСа > 3.5 ? "О" : "Б"), pname: PartByDefault(2, plr), type_b: 504);

                    if (!(plr.КодУровняОбразования == 11 && plr.ТипГОСа == 3.75F))
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 3, on_base_part: false, restore_number: 2002,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 505);

                    // Block 3 takes fixed ЗЕТ limits on standard 3.75, 3 to 3 for level 10 and at
                    // least 6 for level 11. Its mandatory part is added below 3.75 or for levels
                    // 10 and 11.
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 6, on_base_part: false, restore_number: 3000,
                        pindex: NewIndexBlock(plr, 9), pname: BlockByDefault(9, plr, MagM3), type_b: 9);
                    if (plr.ТипГОСа == 3.75F && plr.КодУровняОбразования == 10)
                    {
                        pcr.ЗЕТмин = pcr.ЗЕТмакс = 3;
                    }
                    else if (plr.ТипГОСа == 3.75F && plr.КодУровняОбразования == 11)
                    {
                        pcr.ЗЕТмин = 6;
                    }

                    if (plr.ТипГОСа < 3.75F || plr.КодУровняОбразования == 10 || plr.КодУровняОбразования == 11)
                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 6, on_base_part: false, restore_number: 3001,
                            pindex: pcr.Идентификатор + "." + (plr.ТипГОСа > 3.5 ? "О" : "Б"), pname: PartByDefault(2, plr), type_b: 9);

                    // The ФТД block is marked on_base_part; its variable part follows the same
                    // condition as block 3's mandatory part.
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: true, restore_number: 4000,
                        pindex: "ФТД", pname: BlockByDefault(10, plr, MagM3), type_b: 10);

                    if (plr.ТипГОСа < 3.75F || plr.КодУровняОбразования == 10 || plr.КодУровняОбразования == 11)
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: true, restore_number: 4001,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 10);
                    break;

                case 7://Аспирантура
                    // Below standard 3.75 postgraduate plans get five top blocks with restore
                    // numbers 1000–5000; otherwise the two helpers add the research and base
                    // parts, then a block of type 9 with restore number 3000.
                    if (plr.ТипГОСа < 3.75F)
                    {
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 1000,
                            pindex: NewIndexBlock(plr, 1), pname: BlockByDefault(1, plr, MagM3), type_b: 1);
                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 2, on_base_part: false, restore_number: 1001,
                            pindex: pcr.Идентификатор + "." + (plr.ТипГОСа > 3.5 ? "О" : "Б"), pname: PartByDefault(2, plr), type_b: 104);
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: false, restore_number: 1002,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 105);

                        pcr = AddNewBlock(0, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 2000,
                            pindex: NewIndexBlock(plr, 0), pname: BlockByDefault(7, plr, MagM3), type_b: 7);
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 3, on_base_part: false, restore_number: 2001,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 7);

                        pcr = AddNewBlock(0, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 3000,
                            pindex: NewIndexBlock(plr, 0), pname: BlockByDefault(8, plr, MagM3), type_b: 8);
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 3, on_base_part: false, restore_number: 3001,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 8);

                        pcr = AddNewBlock(0, plr.Код, 0, 1, 6, on_base_part: false, restore_number: 4000,
                            pindex: NewIndexBlock(plr, 9), pname: BlockByDefault(9, plr, MagM3), type_b: 9);
                        AddNewBlock(pcr.Код, plr.Код, 0, 2, 6, on_base_part: false, restore_number: 4001,
                            pindex: pcr.Идентификатор + "." + (plr.ТипГОСа > 3.5 ? "О" : "Б"), pname: PartByDefault(2, plr), type_b: 9);

                        pcr = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: true, restore_number: 5000,
                            pindex: "ФТД", pname: BlockByDefault(10, plr, MagM3), type_b: 10);
                        AddNewBlock(pcr.Код, plr.Код, 0, 3, 2, on_base_part: true, restore_number: 5001,
                            pindex: pcr.Идентификатор + ".В", pname: PartByDefault(3, plr), type_b: 10);
                    }
                    else
                    {
                        FillBlocksNIPartAsp(plr);
                        FillBlocksBasePartAsp(plr, true);
                        pcr = AddNewBlock(0, plr.Код, 0, 1, 6, on_base_part: false, restore_number: 3000,
                            pindex: NewIndexBlock(plr, 9), pname: BlockByDefault(9, plr, MagM3), type_b: 9);
                    }
                    break;

                // These levels, like any level not listed, get no default blocks here.
                case 5: //специалитет
                case 6: //магистратура
                case 4://спература 
                case 8: //ординатура
                case 9: //ассистентура-школа
                    break;

                // Medical and related levels get a single block 1, indexed by BlockIndexByDefault
                // rather than by NewIndexBlock.
                case 13://мед. подготовка
                case 102:
                case 103:
                case 104:
                case 105:
                    pcr = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 1000,
                        pindex: BlockIndexByDefault(1, plr, MagM3), pname: BlockByDefault(1, plr, MagM3), type_b: 1);
                    break;
            }
        }

        /// <summary>
        /// Adds a top block of type 21 with restore number 1000, then blocks of types 8, 79 and 81
        /// under its Код with restore numbers 1001–1003.
        /// </summary>
        public void FillBlocksNIPartAsp(dsSOLBEFEN.ПланыRow plr)
        {
            dsSOLBEFEN.ПланыЦиклыRow school;
            school = AddNewBlock(0, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 1000,
                pindex: NewIndexBlock(plr, 21), pname: BlockByDefault(21, plr, false), type_b: 21);

            AddNewBlock(school.Код, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 1001,
                pindex: NewIndexBlock(plr, 8), pname: BlockByDefault(8, plr, false), type_b: 8);

            AddNewBlock(school.Код, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 1002,
                pindex: NewIndexBlock(plr, 79), pname: BlockByDefault(79, plr, false), type_b: 79);

            AddNewBlock(school.Код, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 1003,
                pindex: NewIndexBlock(plr, 81), pname: BlockByDefault(81, plr, false), type_b: 81);
        }

        /// <summary>
        /// Adds a top block of type 20 with restore number 2000, then blocks of types 1, 7 and 80
        /// under its Код with restore numbers 2001–2003.
        /// </summary>
        public void FillBlocksBasePartAsp(dsSOLBEFEN.ПланыRow plr, bool with_moduls)
        {
            dsSOLBEFEN.ПланыЦиклыRow school, opopnaya;
            school = AddNewBlock(0, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 2000,
                pindex: NewIndexBlock(plr, 20), pname: BlockByDefault(20, plr, false), type_b: 20);

            opopnaya = AddNewBlock(school.Код, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 2001,
                pindex: NewIndexBlock(plr, 1), pname: BlockByDefault(1, plr, false), type_b: 1);

            // When with_moduls is set, block 1 receives a "Факультативные дисциплины" module. This
            // happens only if that block has no module row yet, so calling the method again adds
            // no second module.
            if (with_moduls && opopnaya != null)//Отдельные дисциплины для аспирантуры
            {
                if (plds.ПланыСтроки.Select("КодБлока = " + opopnaya.Код + " AND ТипОбъекта = " + ((int)SOLBEFEN.Plan.clsPlRowsTypeObject.dtModule)).Length == 0)
                {
                    AddNewObject(0, opopnaya.Код, 0, plr, 1, 1, 1, "Факультативные дисциплины", true);
                }
            }

            opopnaya = AddNewBlock(school.Код, plr.Код, 0, 1, 3, on_base_part: false, restore_number: 2002,
                pindex: NewIndexBlock(plr, 7), pname: BlockByDefault(7, plr, false), type_b: 7);

            opopnaya = AddNewBlock(school.Код, plr.Код, 0, 1, 2, on_base_part: false, restore_number: 2003,
                pindex: NewIndexBlock(plr, 80), pname: BlockByDefault(80, plr, false), type_b: 80);
        }
    }

}
