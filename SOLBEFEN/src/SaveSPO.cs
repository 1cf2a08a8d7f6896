/*
 * Imports one yearly study plan from an XML document into SQL Server tables. All of its state is
 * held in static fields. SavePlan loads the file into PlanXML and records its name, year and
 * creation time. SaveInDB then removes any stored plan with the same year and file name, writes
 * the title row to obtain PlanId, and runs the section savers for competences, schedule, rows with
 * hours, consultations, special works and complex controls. Each saver keys its rows by PlanId and
 * branches on flags that SaveMainTitul sets, so the title must be saved first. Tables come from
 * OpenTable, which keeps its SELECT as the table name; UpdateTable rebuilds an adapter from that
 * SELECT and returns the session's last identity value.
 */
using System;
using System.Xml;
using System.Data;
using System.Data.SqlClient;

namespace SOLBEFEN
{
    /// <summary>
    /// Module for saving yearly plan from xml file (format of files  is used into UpSPOGosInsp!!) to central Database 
    /// </summary>
    public static class SaveSPO
    {
        static string PlanName = "";         // Имя файла плана для сохранения 
        static string PlanYear = "";         // Учебный год плана для сохранения 
        static DateTime PlanDateTime = DateTime.Now;    // Дата/Время файла плана для сохранения 
        static int PlanId = 0;         // Код плана для сохранения 
        static bool SYSABEX = false;    // признак расширенной базы данных

        /// <summary>
        /// Parsed plan document. Every saver queries it with XPath from the root, so LoadFile must
        /// have filled it before SaveInDB runs.
        /// </summary>
        static XmlDocument PlanXML = null;
        /// <summary>
        /// Root element of PlanXML; LoadFile uses it only to reject a document whose root has no
        /// child nodes.
        /// </summary>
        static XmlElement DocNode;

        /// <summary>
        /// Connection passed to SavePlan. DeletePlan and UpdateTable execute commands on it
        /// directly, which needs it to be open already; nothing in this class opens or closes it.
        /// </summary>
        static SqlConnection conSpo = null;
        /// <summary>
        /// True when the file name ends in "onf". It forces ФГОС to 1, picks КодТипаПлана 5 instead
        /// of 6 and level code 6 instead of 4, and exempts the file from the version check.
        /// </summary>
        static bool NPO = false;
        /// <summary>
        /// version_number from RUP_Info, truncated to int; a missing attribute reads as 0.
        /// </summary>
        static int verFile = 0;
        /// <summary>
        /// Set when "zsf" occurs after the first character of the file name; it makes SaveGraphik
        /// write one semester row per course from the course's own attributes.
        /// </summary>
        static bool Zaoch = false;
        /// <summary>
        /// Copy of КодФормыОбучения after the file-name overrides; the value 2 switches
        /// SaveRowHours and the PDP hours to the semester-based course formula.
        /// </summary>
        static int edfForm = 1;        
        /// <summary>
        /// Maps a competence number to its stored key: element Номер-1 holds Код. SaveKompets fills
        /// it, and Array.Resize keeps entries from an earlier call up to the new length.
        /// </summary>
        static int[] KompetsNum;
        /// <summary>
        /// ПланыСтроки rows of the current plan, loaded in SaveRows and shared with SaveRow and
        /// SaveKvalExams, which find existing rows through its DefaultView filter.
        /// </summary>
        static DataTable rsRows;
        /// <summary>
        /// Schema-only ПланыЧасы table. SaveRowHours and the PDP block add rows to it, and each
        /// UpdateTable call sends only the rows added since the previous call, because the adapter
        /// accepts changes after it updates.
        /// </summary>
        static DataTable rsHours;
        static DataTable rsKompetsDis;
        static DataTable rsConsultHours;    // Для ВСЕГО учебного года
        /// <summary>
        /// Running row counter. Each SaveRow call increments it and nothing here resets it, so
        /// numbering continues across SavePlan calls in the same process.
        /// </summary>
        static int RowNum = 0;
        static int formOb = 0;    //форма обучения 1 - очная, 2 - заочная , 3 - очно-заочная
        /// <summary>
        /// countI from Title, used as the number of semesters per course when SaveRowHours derives
        /// the course for plans with edfForm 2.
        /// </summary>
        static int numSem = 0;

        /// <summary>
        /// Save yearly plan from XML file (UpSPO format!!) to Central Database.
        /// <param name="sYear">Year of the Plan</param>
        /// <param name="RupID">if RUP ID != 0 - plan has already written into central database</param>
        /// </summary>
        public static string SavePlan(string PathXML, string sYear, int RupID, SqlConnection con)
        {
            // An exception from any step ends the import there, and its Message becomes the
            // result; this includes the version refusal, SQL errors and a missing SpecPractices
            // node. Steps already written stay in the database. SaveInDB's bool is not inspected,
            // so a document without a Title node still returns the empty string.
            try
            {
                conSpo = con;

                if (!LoadFile(PathXML))
                    return ("Не удалось загрузить план из файла, нарушена структура XML");
                // Keeps the text after the last backslash, so "plans\\a.osf" gives "a.osf". With
                // no backslash, LastIndexOf returns -1 and the whole path is used.
                PlanName = PathXML.Substring(PathXML.LastIndexOf("\\") + 1);
                PlanYear = sYear;
                // Uses the creation time, not the last write time; SaveMainTitul stores it as
                // ДатаИзмененияФайла.
                PlanDateTime = System.IO.File.GetCreationTime(PathXML);
                // A nonzero RupID makes SaveMainTitul reuse it as Код instead of generating a key.
                // DBExitstPlan replaces it when a matching plan is already stored.
                PlanId = RupID; 
                SaveInDB(sYear);

                return "";
            }
            catch (Exception ex) { return ex.Message;}
        }

        /// <summary>
        /// Load XMl file for convert
        /// <param name="PathXML">Path to file</param>
        /// </summary>
        static bool LoadFile(string PathXML)
        {
            try
            {
                // A new document is created on each call, so nothing from a previous file is left
                // in PlanXML.
                PlanXML = new XmlDocument();
                try
                {
                    // Parse errors and unreadable paths are turned into false instead of an
                    // exception, so SavePlan can report its own message.
                    PlanXML.Load(PathXML);
                }
                catch { return (false); }
                // An empty root access that throws is caught by the outer try, so it also gives
                // false.
                DocNode = PlanXML.DocumentElement;
                if (DocNode.ChildNodes.Count < 1)
                    return (false);
            }
            catch { return (false); }
            return (true);
        }

        /// <summary>
        /// Save yearly plan into Database
        /// </summary>
        static bool SaveInDB(string sYear)
        {
            // SYSABEX must be known before SaveMainTitul and the section savers run, because each
            // of them branches on it.
            SYSABEX = isSysabex();
            // DBExitstPlan leaves PlanId at the stored key, and DeletePlan passes that key to the
            // procedure. PlanId keeps the value afterwards, so SaveMainTitul writes the new title
            // under the same key instead of generating one.
            if ( DBExitstPlan())
            {
                DeletePlan();
            }
            // A zero key means the Title node was absent; in that case no section is saved.
            PlanId = SaveMainTitul();
            if (PlanId==0)
                return (false);
            // SaveKompets shows its own errors in a message box and returns, so the later steps
            // still run. Exceptions from every later step reach SavePlan.
            SaveKompets();
            SaveGraphik();
            SaveRows();
            SaveConsult();
            SaveSpecWork();
            SaveComplexCtrl();
            return true;
        }

        /// <summary>
        /// Checking plan exist in Database
        /// </summary>
        static bool DBExitstPlan()
        {      
            bool fExist = false;
            // Plans are matched only by academic year plus file name, with single quotes doubled
            // for the SQL literals. The first matching row supplies the key.
            DataTable tblPlan = OpenTable("SELECT * FROM Планы WHERE УчебныйГод = '" + PlanYear.Replace("'", "''") + "' AND ИмяФайла = '" + PlanName.Replace("'", "''") + "'");
            if (tblPlan.Rows.Count>0)
            {
                fExist = true; PlanId= Convert.ToInt32(tblPlan.Rows[0]["Код"]);
            }
            return fExist;
        }

        /// <summary>
        /// Проверка на принадлежность базы данных (для своевременного заполнения нужных таблиц)
        /// </summary>
        static bool isSysabex()
        {
            // IndexOf must be greater than zero, so a marker at the very start of the connection
            // string gives false.
            if (conSpo.ConnectionString.IndexOf("JALRIVELUsers")>0)        
                return true;
            else
                return false;
        }

        /// <summary>
        /// Удаление плана по ID
        /// </summary>
        static void DeletePlan()
        {
            // The procedure receives the key found by DBExitstPlan; what it removes is defined in
            // the database.
            SqlCommand cmd = new SqlCommand("ПланыУдалитьПлан", conSpo);
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@PlanID", SqlDbType.Int);
            cmd.Parameters["@PlanID"].Value = PlanId;
            cmd.ExecuteNonQuery();
        }
        
        /// <summary>
        /// GetStrA - read string value of attribute (or return empty string if couldn't find need attribute)
        /// </summary>
        static string GetStrA(XmlNode Node, string AttributeName)
        {
            try
            {
                // A missing attribute or a null node makes this access throw. The catch turns that
                // into an empty string, which lets callers treat absent data as empty text or
                // zero.
                return Node.Attributes.GetNamedItem(AttributeName).Value;                
            }
            catch {}
            return "";
        }

        /// <summary>
        /// GetValA - read numeric value from Xml file
        /// <param name="Node">Node in Xml Document with Attribte under reading</param>
        /// <param name="AttributeName">Parameter which value reading from Xml Document</param>
        /// </summary>
        static double GetValA(XmlNode Node, string AttributeName)
        {
            string valStr = "";
            // The attribute is trimmed first, so a value made only of spaces counts as empty and
            // gives 0.
            valStr = GetStrA(Node, AttributeName).Trim();
            // A slash after the first character is read as a mixed number: the part before the
            // first space plus one divided by the number after the slash. For example, "2 1/4"
            // gives 2 + 0.25 = 2.25.
            if (valStr.IndexOf("/") > 0)
            {
                return (Convert.ToDouble(valStr.Substring(0, valStr.IndexOf(" "))) + Convert.ToDouble((decimal)1/Convert.ToDecimal(valStr.Substring(valStr.IndexOf("/") + 1))));
            }
            else if (valStr != "")
            {
                return Convert.ToDouble(valStr);
            }
            return 0;
        }

        /// <summary>
        /// GetDateA - read date value from attribute of Xml Doc Node (or return current date if couldn't find need attribute)
        /// </summary>
        static DateTime GetDateA(XmlNode Node, string AttributeName)
        {
            try
            {
                // Parsing also uses the current culture. A missing or unparsable value falls back
                // to DateTime.Now, so stored dates such as ДатаГОСа become the import time.
                return Convert.ToDateTime(Node.Attributes.GetNamedItem(AttributeName).Value);
            }
            catch {}
            return DateTime.Now;
        }
        static string NotNull(object Arg)
        {
            // Used to turn the MIN(Код) value into text before the decimal conversion; null gives
            // the empty string.
            if (Arg == null)
                return "";
            else
                return Arg.ToString();
        }
        /// <summary>
        /// Сохранение данных основного титульного листа
        /// </summary>
        static int SaveMainTitul()
        {
            // Builds one Планы row from RUP_Info and Title, saves it, then adds one ПланыЦиклы row
            // per block of type 2 under the resulting key, which it returns. It returns 0 at once
            // when the Title node is absent.
            DataTable  tblPlan = new DataTable();
            DataTable  tblCycles = new DataTable();
            XmlNode curNode =null;
            XmlNode attrNode = null;

            int planCode = 0;
            // Compares the last three characters case-sensitively; a file name shorter than three
            // characters makes Substring throw.
            NPO = (PlanName.Substring(PlanName.Length - 3, 3) == "onf");

            // Версия файла и версия программы создавшей документе
            curNode = PlanXML.SelectSingleNode("//Document/RUP_Info");
            // A missing version_number reads as 0, which is below 1011.
            verFile = (int)GetValA(curNode, "version_number");
            // Older files are refused only for extended-database plans that are not "onf" files.
            // The message is thrown, so the caller gets it as the result text.
            if (verFile<1011 && SYSABEX && !NPO)
            {
                throw new Exception(string.Concat(PlanName, " создан в ранней версии приложения UpSPOGosInsp (ниже 1.0.0.11)!!! Необходимо пересохранить его в приложении версии  1.0.0.11 или более поздней."));
            }

            // The position must be greater than zero, so a name starting with "zsf" does not set
            // Zaoch, while the ФГОС test below accepts position 0 on the lowercased name.
            Zaoch = PlanName.IndexOf("zsf") > 0;

            attrNode = PlanXML.SelectSingleNode("//Document/Title");
            if (attrNode == null)
                return (0);

            // Сохранение главной таблицы с титульной информацией по плану
            numSem = (int)GetValA(attrNode, "countI");

            // This is the same lookup as DBExitstPlan. When it finds no row, an empty row is added
            // and the save inserts it; otherwise the found row is updated in place.
            tblPlan = OpenTable("SELECT * FROM Планы WHERE УчебныйГод = '" + PlanYear.Replace("'", "''") + "' AND ИмяФайла = '" + PlanName.Replace("'", "''") + "'");
            // WHERE 1=0 returns the columns with no rows; the query text stays as TableName so
            // UpdateTable can build commands from it.
            tblCycles = OpenTable("SELECT * FROM ПланыЦиклы WHERE 1=0");

            if (tblPlan.Rows.Count == 0)
            {
                tblPlan.Rows.Add();
            }

            int intYear = 0;
            // PlanId is 0 only when neither RupID nor a stored plan supplied a key.
            if (PlanId == 0)
            {
                if (int.TryParse(PlanYear, out intYear))
                {
                    DataTable tblMin = OpenTable("SELECT MIN(Код) AS Min FROM Планы");
                    // A plan whose year is numeric gets a new negative key one below the smallest
                    // existing key: with a minimum of -7 the new key is -8, with a minimum of 5 it
                    // is -6. On an empty table Min is null and is taken as 0, so the key is -1.
                    tblPlan.Rows[0]["Код"] = -1 * Math.Abs(Convert.ToDecimal(tblMin.Rows[0]["Min"] == DBNull.Value ? "0" : NotNull(tblMin.Rows[0]["Min"]))) - 1;
                    PlanId = Convert.ToInt32(tblPlan.Rows[0]["Код"]);
                    tblPlan.Rows[0]["Корень"] = 1;
                    // The numeric year is also stored as НомерПользователя, and Корень is set to 1
                    // only on this path.
                    tblPlan.Rows[0]["НомерПользователя"] = Convert.ToInt32(PlanYear);
                }
                else
                {
                    // For a non-numeric year Код is left unset, so the database has to supply it.
                    tblPlan.Rows[0]["УчебныйГод"] = PlanYear;
                }
            }
            else
                tblPlan.Rows[0]["Код"] = PlanId;

            tblPlan.Rows[0]["ИмяФайла"] = PlanName;

            // The name is lowercased here, so "OSF" and "osf" both set ФГОС to 1; NPO files set it
            // to 1 below whatever their name holds.
            if (PlanName.ToLower().IndexOf("osf") >= 0 || PlanName.ToLower().IndexOf("zsf") >= 0)
            {
                tblPlan.Rows[0]["ФГОС"] = 1;
            }
            else
            {
                tblPlan.Rows[0]["ФГОС"] = 0;
            }

            if (NPO)
                tblPlan.Rows[0]["ФГОС"] = 1;

            // ТипГОСа becomes 3.5 only for SYSABEX connections whose Document element has FGOSPlus
            // exactly "True"; otherwise the column keeps its previous or default value.
            if (SYSABEX && GetStrA(PlanXML.SelectSingleNode("//Document"), "FGOSPlus") == "True")
                tblPlan.Rows[0]["ТипГОСа"] = 3.5;

            tblPlan.Rows[0]["ДатаИзмененияФайла"] = PlanDateTime;
            tblPlan.Rows[0]["УчебныйГод"] = PlanYear;
            tblPlan.Rows[0]["КодТипаПлана"] = NPO ? 5 : 6;
            tblPlan.Rows[0]["НомерВерсииПриложения"] = verFile;
            // The version date comes from RUP_Info (curNode), not from Title.
            tblPlan.Rows[0]["ДатаВерсииПриложения"] = GetDateA(curNode, "version_date");

            tblPlan.Rows[0]["ИмяВуза"] = GetStrA(attrNode, "institute_name");
            tblPlan.Rows[0]["Специальность"] = GetStrA(attrNode, "spec_shifr");
            tblPlan.Rows[0]["Титул"] = GetStrA(attrNode, "spec_name");

            // GetValA returns a double, so year_begin "2015" is stored as 2015.0 in the column.
            tblPlan.Rows[0]["ГодНачалаПодготовки"] = GetValA(attrNode, "year_begin");
            tblPlan.Rows[0]["ДатаГОСа"] = GetDateA(attrNode, "GOS_date");
            tblPlan.Rows[0]["ДатаУтверРектором"] = GetDateA(attrNode, "ratif_date");
            tblPlan.Rows[0]["ЭлементовВНеделе"] = GetValA(attrNode, "elements_in_week");
            tblPlan.Rows[0]["СеместровНаКурсе"] = 2;
            // YPrWithTO is read from RUP_Info and must equal exactly 1 to set the flag.
            if (GetValA(curNode, "YPrWithTO") == 1)
                tblPlan.Rows[0]["УчПрПлюсТО"] = true;
            else
                tblPlan.Rows[0]["УчПрПлюсТО"] = false;
            string edForm = GetStrA(attrNode, "ed_form");
            // ed_form maps "Очная" to 1, "Заочная" to 2 and "Очно-заочная" to 3, setting both the
            // column and formOb. An unmatched value changes neither, and formOb then keeps its
            // value from an earlier call.
            switch (edForm)
            {
                case "Очная":
                    tblPlan.Rows[0]["КодФормыОбучения"] = 1;
                    formOb = 1;
                    break;
                case "Очно-заочная":
                    tblPlan.Rows[0]["КодФормыОбучения"] = 3;
                    formOb = 3;
                    break;
                case "Заочная":
                    tblPlan.Rows[0]["КодФормыОбучения"] = 2;
                    formOb = 2;
                    break;
            }
            // The file name overrides the form code: "pso" gives 1, and "psz", checked last, gives
            // 2 and wins when both occur. formOb is not changed here, so the column choice for
            // control works in SaveRowHours still follows ed_form.
            if (PlanName.ToLower().IndexOf("pso") >= 0)
            {                
                tblPlan.Rows[0]["КодФормыОбучения"] = 1;
            }
            if (PlanName.ToLower().IndexOf("psz") >= 0)
            {
                tblPlan.Rows[0]["КодФормыОбучения"] = 2;
            }
            // On a new row where neither ed_form nor the file name set the code, the field is
            // DBNull and the conversion throws, which ends the import with that message.
            edfForm = Convert.ToInt32(tblPlan.Rows[0]["КодФормыОбучения"]);

            tblPlan.Rows[0]["СрокОбучения"] = GetValA(attrNode, "ed_years");
            tblPlan.Rows[0]["СрокОбученияМесяцев"] = GetValA(attrNode, "ed_month");
            tblPlan.Rows[0]["УровеньПодготовкиСПО"] = GetStrA(attrNode, "SPO_level");
            // The NPO result decides the level code stored below: 6 for NPO files, 4 otherwise.
            int levelEd = 0;
            if (NPO)
                levelEd = 6; //НПО
            else
                levelEd = 4; //СПО
            tblPlan.Rows[0]["КодУровняОбразования"] = 4;

            tblPlan.Rows[0]["КодУровняОбразования"] = levelEd;
            //если задан уровень образования и база расширенная - сохранить данные о наличии ступени 10 класса
            if (levelEd > 0 && SYSABEX)
            {
                XmlNode curGosCompet = null;
                // ТипБазыОбучения is the number of child nodes under semesters_info of block "О":
                // four semester entries give 4, and a missing node gives 0.
                curGosCompet = PlanXML.SelectSingleNode("//Document/Plan/block[@index='О']/main_row/semesters_info");
                if (curGosCompet != null)
                    tblPlan.Rows[0]["ТипБазыОбучения"] = curGosCompet.ChildNodes.Count;
                else
                    tblPlan.Rows[0]["ТипБазыОбучения"] = 0;
            }
            // ed_base can override the level code: for example, "основного общего образования"
            // gives 1. An unmatched value keeps 4 or 6.
            edForm = GetStrA(attrNode, "ed_base");
            switch (edForm)
            {
                case "среднего (полного) общего образования":
                    tblPlan.Rows[0]["КодУровняОбразования"] = 0;
                    break;
                case "среднего общего образования":
                    tblPlan.Rows[0]["КодУровняОбразования"] = 0;
                    break;
                case "основного общего образования":
                    tblPlan.Rows[0]["КодУровняОбразования"] = 1;
                    break;
                case "начального общего образования":
                    tblPlan.Rows[0]["КодУровняОбразования"] = 2;
                    break;
                case "прием осуществляется в 1 класс":
                    tblPlan.Rows[0]["КодУровняОбразования"] = 3;
                    break;
            }
            // ОбъемУчНагрузки comes from the main_row of the first block in document order,
            // whatever its index.
            attrNode = PlanXML.SelectSingleNode("//Document/Plan/block[1]/main_row");
            tblPlan.Rows[0]["ОбъемУчНагрузки"] = GetValA(attrNode, "itogo_oN");

            // planCode first takes the identity returned by the update. A non-null Код already in
            // the row, such as a generated negative key or RupID, replaces it.
            planCode = UpdateTable(tblPlan);
            if (tblPlan.Rows[0]["Код"] != DBNull.Value)
                planCode = Convert.ToInt32(tblPlan.Rows[0]["Код"]);

            // Циклы плана
            foreach (XmlNode Node in PlanXML.SelectNodes("//Document/Plan/block[@type='2']"))
            {
                if (Node.NodeType == XmlNodeType.Element)
                {
                    DataRow curRowCycles = tblCycles.NewRow();
                    curRowCycles["КодПлана"] = planCode;
                    curRowCycles["Цикл"] = GetStrA(Node, "name");
                    curRowCycles["Идентификатор"] = GetStrA(Node, "index");
                    tblCycles.Rows.Add(curRowCycles);
                }
            }
            if (tblCycles.Rows.Count > 0)
                UpdateTable(tblCycles);

            return planCode;
        }

        /// <summary>
        /// Запись в центральную БД кодов компетенций
        /// </summary>
        static void SaveKompets()
        {
            // Exceptions in this method are shown in a message box and swallowed, so SaveInDB goes
            // on with the schedule.
            try
            {
                DataTable CompKompetDB = null;
                int maxCodeKompetNumber = 0;
                bool isNewCompKompetDB = false;

                // All stored competences of the plan are flagged first. Every one found in the XML
                // is reset to 0 below, so rows still flagged afterwards are ones the file no
                // longer contains.
                ExecuteNonQuery("UPDATE ПланыКомпетенции SET Удалена=1 WHERE КодПлана=" + PlanId.ToString());
                CompKompetDB = OpenTable("SELECT * FROM ПланыКомпетенции WHERE КодПлана=" + PlanId.ToString());
                // With no stored rows, every XML competence is added as a new row without any
                // lookup.
                if (CompKompetDB.Rows.Count == 0)
                    isNewCompKompetDB = true;

                // Without a Competences node the method ends after the flagging, and KompetsNum is
                // left as it was.
                if (PlanXML.SelectSingleNode("//Document/Competences") == null)
                    return;
                foreach (XmlNode node in PlanXML.SelectSingleNode("//Document/Competences").ChildNodes)
                {
                    DataRow CompKompet = null;
                    if (isNewCompKompetDB)
                        CompKompet = CompKompetDB.Rows.Add();
                    else
                    {
                        // Existing rows are matched by ШифрКомпетенции equal to the index
                        // attribute. The filter is cleared after each lookup so the next one
                        // starts from the whole table.
                        CompKompetDB.DefaultView.RowFilter = "ШифрКомпетенции = '" + GetStrA(node, "index") + "'";
                        if (CompKompetDB.DefaultView.Count > 0)
                            CompKompet = CompKompetDB.DefaultView[0].Row;
                        else
                        {
                            CompKompet = CompKompetDB.Rows.Add();
                        }
                        CompKompetDB.DefaultView.RowFilter = "";
                    }

                    CompKompet["КодПлана"] = PlanId;
                    CompKompet["Номер"] = GetValA(node, "code");
                    // Tracks the largest code seen: codes 1, 4 and 2 leave maxCodeKompetNumber at
                    // 4.
                    if (maxCodeKompetNumber < GetValA(node, "code"))
                        maxCodeKompetNumber = Convert.ToInt32(GetValA(node, "code"));
                    CompKompet["ШифрКомпетенции"] = GetStrA(node, "index");
                    // Names are cut to their first 200 characters.
                    CompKompet["Наименование"] = GetStrA(node, "name").Substring(0, (GetStrA(node, "name").Length > 200) ? 200 : GetStrA(node, "name").Length);
                    CompKompet["Удалена"] = 0;
                    // Saving after each competence inserts the new row at once, and Код receives
                    // the identity value UpdateTable returns.
                    CompKompet["Код"] = UpdateTable(CompKompetDB);
                }

                // Rows still flagged are marked deleted in the local table only.
                CompKompetDB.DefaultView.RowFilter = "Удалена=1";
                foreach (DataRowView rw in CompKompetDB.DefaultView)
                    rw.Row.Delete();
                CompKompetDB.DefaultView.RowFilter = "";

                // Codes up to 4 give length 4 with indexes 0 to 3. If the array is still null,
                // Array.Resize creates it.
                Array.Resize<int>(ref KompetsNum, maxCodeKompetNumber);

                if (CompKompetDB.Rows.Count == 0)
                    return;

                // Deleted rows are skipped because reading their fields throws, and rows without
                // Код are skipped too. Номер 3 fills element 2; a Номер of 0 or above the maximum
                // throws, and the message box handler catches it.
                foreach (DataRow rw in CompKompetDB.Rows)
                    if (rw.RowState != DataRowState.Deleted)
                        if (rw["Код"] != DBNull.Value)
                            KompetsNum[Convert.ToInt32(rw["Номер"]) - 1] = Convert.ToInt32(rw["Код"]);
            }
            catch (Exception err)
            {
            System.Windows.Forms.MessageBox.Show(err.Message);}
        }

        /// <summary>
        /// Сохранение графика учебного процесса
        /// </summary>
        static void SaveGraphik()
        {
            XmlNode Node = null;
            DataTable rsCources = null;
            DataTable rsAdvCources = null;
            DataTable rsGraph = null;

            string xPath = "";    // Строка-маршрут по документу.
            int step = 0;
            int curCourse = 0;

            // Existing schedule rows of the plan are loaded, and the new rows are added next to
            // them.
            rsGraph = OpenTable("SELECT * FROM ПланыГрафики WHERE КодПлана=" + PlanId.ToString());
            // Row numbers start at 1 and rise by 2 per course, giving 1, 3, 5.
            step = 1;
////<SummaryData>
////            <Course num = "1">
////                <Imestr num="1" index="О" numFirstWeek="36" stud="0" numFirstWeekReal="1,35,70,105" CWE_A="1" CWE_K="0" CWE_Kwinter="0" CWE_GIA="0" CWE_GIAprepare="0" CWE_Ses="0" CWE_Teor="14,75" CWE_TOpure="40,25" CWE_TO="43" CWE_PrY="2" CWE_PrP="0" CWE_PrS="0" countK="0" countPr="40,25" />
////                <Imestr num = "1" index="О" numFirstWeek="36" stud="0" numFirstWeekReal="1,35,70,105" CWE_A="1" CWE_K="0" CWE_Kwinter="0" CWE_GIA="0" CWE_GIAprepare="0" CWE_Ses="0" CWE_Teor="14,75" CWE_TOpure="40,25" CWE_TO="43" CWE_PrY="2" CWE_PrP="0" CWE_PrS="0" countK="0" countPr="40,25" />
////            </Course>
////            <Course num = "2">
////            < Imestr num="1" index="О" numFirstWeek="36" stud="0" numFirstWeekReal="1,35,70,105" CWE_A="1" CWE_K="0" CWE_Kwinter="0" CWE_GIA="0" CWE_GIAprepare="0" CWE_Ses="0" CWE_Teor="14,75" CWE_TOpure="40,25" CWE_TO="43" CWE_PrY="2" CWE_PrP="0" CWE_PrS="0" countK="0" countPr="40,25" />
////            </Course>
////            <Course num = "3">
////            < Imestr num="1" index="К" numFirstWeek="36" stud="0" numFirstWeekReal="36" CWE_A="0" CWE_K="2" CWE_Kwinter="0" CWE_GIA="0" CWE_GIAprepare="0" CWE_Ses="0" CWE_Teor="0" CWE_TOpure="0" CWE_TO="0" CWE_PrY="0" CWE_PrP="0" CWE_PrS="0" countK="0" countPr="0" />
////            </Course>
            // Форма график для очной формы.  
            foreach (XmlNode Row in PlanXML.SelectSingleNode("//Document/Title/SummaryData").ChildNodes) 
            {
                // Each Course element under SummaryData gives one ПланыГрафики row; if SummaryData
                // is absent, ChildNodes is read from null and throws.
                DataRow curRowGrn = rsGraph.Rows.Add();
                curRowGrn["КодПлана"] = PlanId;
                curRowGrn["НомерСтроки"] = step;
                curRowGrn["Курс"] = GetValA(Row,"num");
                foreach (XmlNode rowIMestr in Row.ChildNodes)
                {
                    // Weeks are CWE_TO divided by elements_in_week, rounded to two places: 43
                    // elements at 2 per week give 21.5. numI 1 fills the autumn column and 2 the
                    // spring column; other values are ignored.
                    if (GetValA(rowIMestr, "numI") == 1)  // осенний семестр (нечетный первый)
                    {
                        curRowGrn["НедОсенью"] = Math.Round(GetValA(rowIMestr, "CWE_TO") / GetValA(PlanXML.SelectSingleNode("//Document/Title"), "elements_in_week"), 2);
                    }
                    if (GetValA(rowIMestr, "numI") == 2) // весенний семестр (четный второй)
                    {
                        curRowGrn["НедВесной"] = Math.Round(GetValA(rowIMestr,"CWE_TO") / GetValA(PlanXML.SelectSingleNode("//Document/Title"), "elements_in_week"), 2);
                    }
                }

                step = step + 2;
            }
////            <GYP>
////                <Course num = "1" group="1" stud="25" fin="14.03.2008" />
////                <Course num = "2" group="1" stud="25" fin="04.09.2008" />
////                <Course num = "3" group="1" stud="25" fin="01.09.2008" />
////            </GYP>
            foreach (XmlNode course in PlanXML.SelectSingleNode("//Document/Title/GYP").ChildNodes) 
            {
                // The first schedule row with the same Курс receives the group and student counts.
                // A GYP course with no such row is skipped.
                rsGraph.DefaultView.RowFilter = "Курс=" + GetValA(course, "num").ToString();
                if (rsGraph.DefaultView.Count > 0)
                {
                    rsGraph.DefaultView[0]["ЧислоГрупп"] = GetValA(course, "group"); 
                    rsGraph.DefaultView[0]["ЧислоСтудентов"] = GetValA(course, "stud");
                }
            }
            rsGraph.DefaultView.RowFilter = "";
            // Only the added and changed rows are sent; the loaded rows that were not touched stay
            // as they are.
            UpdateTable(rsGraph);

            if (SYSABEX == false)
                return;
            // Заполнение углубленной таблицы графика планов для расширенной базы
            rsCources = OpenTable("SELECT TOP 1 * FROM ПланыКурсыСПО WHERE КодПлана=" + PlanId.ToString());
            rsAdvCources = OpenTable("SELECT TOP 1 * FROM ПланыСеместрыСПО");

            DataRow curCource;
            DataRow curAdvCource;
            step = 0;
            foreach (XmlNode Row in PlanXML.SelectSingleNode("//Document/Title/SummaryData").ChildNodes)
            {
                if (Row.NodeType == XmlNodeType.Element)
                {
                    curCource = rsCources.Rows.Add();
                    curCource["КодПлана"] = PlanId;
                    // The course number is also used in the XPath below to find this course's
                    // first semester.
                    curCourse = Convert.ToInt32(GetValA(Row, "num"));
                    curCource["Курс"] = curCourse;
                    curCource["ЭлементовПрАттест"] = GetValA(Row, "CWE_A");
                    curCource["ЭлементовКаникул"] = GetValA(Row, "CWE_K");
                    curCource["ЭлементовКаникулЗимой"] = GetValA(Row, "CWE_Kwinter");
                    curCource["ЭлементовГИА"] = GetValA(Row, "CWE_GIA");
                    curCource["ЭлементовПодгГИА"] = GetValA(Row, "CWE_GIAprepare");
                    curCource["ЭлементовЛабСессий"] = GetValA(Row, "CWE_Ses");
                    // numFirstWeek of the course's first Imestr becomes the start of the year;
                    // without an Imestr the node is null and 0 is stored.
                    xPath = "//Document/Title/SummaryData/Course[@num='" + curCourse.ToString() + "']/Imestr[1]";
                    Node = PlanXML.SelectSingleNode(xPath);
                    curCource["НачалоУчебнГода"] = GetValA(Node, "numFirstWeek");

                    // The course row is saved before its semesters so that the identity value it
                    // returns can key them.
                    int courseCode = UpdateTable(rsCources);
                    // Full-time plans write one ПланыСеместрыСПО row per Imestr element, numbered
                    // by its num attribute.
                    if (!Zaoch)
                    {
                        foreach (XmlNode ImestrRow in Row.ChildNodes)
                        {
                            if (ImestrRow.NodeType == XmlNodeType.Element)
                            {
                                curAdvCource = rsAdvCources.Rows.Add();
                                // The course key is the key returned when the course row was
                                // saved.
                                curAdvCource["КодКурса"] = courseCode;
                                step++;
                                curAdvCource["Номер"] = GetValA(ImestrRow, "num");
                                curAdvCource["ЭлементовЧистогоТО"] = GetValA(ImestrRow, "CWE_TOpure");
                                curAdvCource["ЭлементовТО"] = GetValA(ImestrRow, "CWE_TO");
                                curAdvCource["ЭлементовУчебнПрактики"] = GetValA(ImestrRow, "CWE_PrY");
                                curAdvCource["ЭлементовПроизвПрактики"] = GetValA(ImestrRow, "CWE_PrP");
                                curAdvCource["ЭлементовПреддиплПрактики"] = GetValA(ImestrRow, "CWE_PrS");
                            }
                        }
                    }
                    else
                    {
                        // When Zaoch is set, a single semester row is numbered by the course and
                        // filled from the Course element's own CWE attributes.
                        curAdvCource = rsAdvCources.Rows.Add();
                        curAdvCource["КодКурса"] = courseCode;
                        curAdvCource["Номер"] = curCourse;
                        curAdvCource["ЭлементовЧистогоТО"] = GetValA(Row, "CWE_TOpure");
                        curAdvCource["ЭлементовТО"] = GetValA(Row, "CWE_TO");
                        curAdvCource["ЭлементовУчебнПрактики"] = GetValA(Row, "CWE_PrY");
                        curAdvCource["ЭлементовПроизвПрактики"] = GetValA(Row, "CWE_PrP");
                        curAdvCource["ЭлементовПреддиплПрактики"] = GetValA(Row, "CWE_PrS");
                    }
                    // Saving once per course sends only that course's new semester rows, because
                    // the adapter accepted the earlier ones.
                    UpdateTable(rsAdvCources);
                }
            }
        }

        /// <summary>
        /// Сохранение строк плана
        /// </summary>
        static void SaveRows()
        {
            XmlNodeList Rows = null;
            int curRow = 0;
            int block = 0;  // Номер текущего блока (если СПО)

            // Rows are flagged first; SaveRow and SaveKvalExams reset the flag on every row the
            // XML still contains.
            ExecuteNonQuery("UPDATE ПланыСтроки SET Удалена=1 WHERE   КодПлана=" + PlanId.ToString());

            rsRows = OpenTable("SELECT * FROM ПланыСтроки WHERE КодПлана=" + PlanId.ToString());
            // WHERE 1=0 loads only the columns; UpdateTable later inserts the added rows.
            rsHours = OpenTable("SELECT * FROM ПланыЧасы WHERE  1=0");
            rsKompetsDis = OpenTable("SELECT * FROM ПланыКомпетенцииДисциплины WHERE 1=0");
            
            // Selects every child element of every block, such as main_row, disc, kv_exams and
            // practice, and the loop picks the kinds it saves.
            Rows = PlanXML.SelectNodes("//Document/Plan/block/*");
            if (Rows == null)
                return;
            foreach (XmlNode Node in Rows)
            {
                if (Node.NodeType == XmlNodeType.Element)
                {
                    // A parent code below 3000 is used as the block number, and anything larger
                    // becomes 10: code 2 gives 2, and 3005 gives 10. A missing code gives 0, and
                    // SaveRow then leaves НомерБлока unset.
                    block = (Convert.ToInt32(GetValA(Node.ParentNode, "code")) < 3000) ? Convert.ToInt32(GetValA(Node.ParentNode, "code")) : 10;
                    if (Node.Name == "disc")
                        SaveRow(Node, Node, false, false, block);
                    if (Node.Name == "kv_exams" && !SYSABEX)  // расширенная база заносит квал. экзамены вместе с дисциплинами
                        SaveKvalExams(Node);
                    // Inside a block named "ФИЗИЧЕСКАЯ КУЛЬТУРА" or "ФИЗИЧЕСКАЯ ПОДГОТОВКА"
                    // (compared after uppercasing), every child element, including a disc already
                    // saved above, is saved again with FK set. The saved row then carries the
                    // block's name and index.
                    if (GetStrA(Node.ParentNode, "name").ToUpper() == "ФИЗИЧЕСКАЯ КУЛЬТУРА" || GetStrA(Node.ParentNode, "name").ToUpper() == "ФИЗИЧЕСКАЯ ПОДГОТОВКА")
                        SaveRow(Node, Node, false, true);
                }
            }
            // Practice elements are saved with the Practic flag and no block number, so their
            // ПризнакНазванияРаздела becomes 1.
            Rows = PlanXML.SelectNodes("//Document/Plan/block/practice");
            if (Rows == null)
                return;
            foreach (XmlNode Node in Rows)
            {
                if (Node.NodeType == XmlNodeType.Element)
                    SaveRow(Node, Node, true, false);
            }
            if (SYSABEX)//если база расширенная, сохранение ПДП
            {
                XmlNode pdpNode = null;
                // Without a PracticeD semesters_info node, no PDP row is added.
                pdpNode = PlanXML.SelectSingleNode("//Document/Plan/PracticeD/semesters_info");
                if (pdpNode != null)
                {
                    int semKol = 0;
                    DataRow pdpRow = rsRows.Rows.Add();
                    pdpRow["КодПлана"] = PlanId;
                    pdpRow["Дисциплина"] = "Преддипломная практика";
                    // The PDP row is saved first so that its identity value can key its hours
                    // rows.
                    curRow = UpdateTable(rsRows);
                    
                    foreach (XmlNode som in pdpNode.ChildNodes)
                    {
                        DataRow Hours = rsHours.Rows.Add();
                        Hours["КодСтроки"] = curRow;
                        semKol = Convert.ToInt32(GetValA(som, "num"));
                        Hours["Семестр"] = semKol;
                        // With edfForm 2 the course equals the semester number. Otherwise it is
                        // (semester + 1) / 2 in integer division: semester 5 gives course 3.
                        if (edfForm == 2)
                            Hours["Курс"] = semKol;
                        else
                            Hours["Курс"] = (semKol + 1) / 2;
                        // Either attribute spelling counts, so a positive count_ex or ex_count
                        // sets the flag.
                        Hours["Экзамен"] = (GetValA(som, "count_ex") > 0 || GetValA(som, "ex_count") > 0);
                        Hours["Зачет"] = (GetValA(som, "zach_count") > 0 || GetValA(som, "count_z") > 0);
                        Hours["ЗачетСОценкой"] = ((GetValA(som, "count_zdif") > 0) ? 1 : 0);
                    }

                    UpdateTable(rsHours);
                }
            }
            //save practice as rowes
            SavePractics(PlanXML.SelectSingleNode("//Document/SpecPractices"));
            // Rows still flagged are those that no XML row matched; they are marked deleted in the
            // local table.
            rsRows.DefaultView.RowFilter = "Удалена=1";
            foreach (DataRowView rv in rsRows.DefaultView)
                rv.Delete();
            rsRows.DefaultView.RowFilter = "";
        }

        /// <summary>
        /// Сохранение блока консультаций
        /// </summary>
        static void SaveConsult()
        {
            // All four consultation sections share one schema-only table and are sent in a single
            // update. ConsultO and ConsultPP give types 1 and 2, and the Dop variants set ТО to 1.
            rsConsultHours = OpenTable("SELECT * FROM ПланыКонсультацииСПО WHERE  1=0");
            SaveConsultNode("//Document/Plan/ConsultO/item", rsConsultHours, 1, 0);
            SaveConsultNode("//Document/Plan/ConsultODop/item", rsConsultHours, 1, 1);
            SaveConsultNode("//Document/Plan/ConsultPP/item", rsConsultHours, 2, 0);
            SaveConsultNode("//Document/Plan/ConsultPPDop/item", rsConsultHours, 2, 1);
            // заполнение данных по текущему учебному плану
            if (rsConsultHours.Rows.Count > 0)
                UpdateTable(rsConsultHours);
        }

        /// <summary>
        /// The table parameter has the same name as the static field and receives the same table
        /// from SaveConsult.
        /// </summary>
        static void SaveConsultNode(string PathNode, DataTable rsConsultHours, int iType, int isTO)
        {
            XmlNodeList Rows;
            Rows = PlanXML.SelectNodes(PathNode);
            if (Rows == null)
                return;
            foreach (XmlNode Node in Rows)
            {
                if (Node.NodeType == XmlNodeType.Element)
                {
                    DataRow Hours = rsConsultHours.Rows.Add();
                    Hours["КодПлана"] = PlanId;
                    Hours["Курс"] = GetValA(Node, "numC");
                    // Assumes two semesters per course whatever numSem holds: numC 3 and numI 2
                    // give (3 - 1) * 2 + 2 = 6.
                    Hours["Семестр"] = (GetValA(Node, "numC") - 1) * 2 + GetValA(Node, "numI");
                    Hours["Часов"] = GetValA(Node, "value");
                    Hours["Тип"] = iType;
                    Hours["ТО"] = isTO;
                }
            }
        }

        /// <summary>
        /// Сохранение комплексных контрольных
        /// </summary>
        static void SaveComplexCtrl()
        {
            DataTable rsComplexCtrl = null;

            // Existing complex controls of the plan are deleted, so the XML rows replace them
            // completely.
            ExecuteNonQuery("DELETE FROM ПланыКомплКонтрольСПО WHERE КодПлана = " + PlanId.ToString());
            rsComplexCtrl = OpenTable("SELECT * FROM ПланыКомплКонтрольСПО WHERE  1=0");
            //рассредоточенные комплексные контрольные                      
            foreach (XmlNode Node in PlanXML.SelectNodes("//Document/ComplexControls/item"))
            {
                // list_Imesters is read from its second character, one digit per semester,
                // stopping at the first '0' or at the end. For example, "1230" gives two rows, for
                // semesters 2 and 3.
                string semList = GetStrA(Node, "list_Imesters");
                int i = 1;

                if (Node.NodeType == XmlNodeType.Element)
                {
                    if (semList != "")
                    {
                        // A one-character list leaves the loop without rows, because i starts at
                        // 1.
                        while (i < semList.Length && semList.Substring(i, 1) != "0")
                        {
                            DataRow Hours = rsComplexCtrl.Rows.Add();
                            Hours["КодПлана"] = PlanId;
                            Hours["Вид"] = GetStrA(Node, "type");
                            Hours["Курс"] = GetValA(Node, "course");
                            Hours["Номер"] = GetValA(Node, "num");
                            Hours["Семестр"] = semList.Substring(i, 1);
                            i += 1;
                        }
                    }
                    else
                    {
                        // An item without a semester list still gets one row, with no semester.
                        DataRow Hours = rsComplexCtrl.Rows.Add();
                        Hours["КодПлана"] = PlanId;
                        Hours["Вид"] = GetStrA(Node, "type");
                        Hours["Курс"] = GetValA(Node, "course");
                        Hours["Номер"] = GetValA(Node, "num");
                    }
                }
            }
            //Квалификационные экзамены
            foreach (XmlNode Node in PlanXML.SelectNodes("//Document/Plan/block/kv_exams/item"))
            {
                // Each kv_exams item adds one row of kind "Квал. экз" with its numC course,
                // whatever SYSABEX holds.
                if (Node.NodeType == XmlNodeType.Element)
                {
                    DataRow Hours = rsComplexCtrl.Rows.Add();
                    Hours["КодПлана"] = PlanId;
                    Hours["Вид"] = "Квал. экз";
                    Hours["Курс"] = GetValA(Node, "numC");
                }
            }

            if (rsComplexCtrl.Rows.Count > 0)
                UpdateTable(rsComplexCtrl);
        }

        /// <summary>
        /// Сохранение строки данных из блока дисциплин
        /// </summary>
        static void SaveRow(XmlNode Row, XmlNode AltRow, bool Practic, bool FK = false, int blockDigCode = 0)
        {
            // Row supplies names and hours and AltRow supplies the index; the callers in this
            // class pass the same node for both.
            string index = "";

            index = GetStrA(AltRow, "index");
            // RowNum is incremented before matching and stored both as НомерСтроки and as
            // НомерСтрокиВБлоке.
            RowNum += 1;
            if (FK)
            {
                index = GetStrA(Row.ParentNode, "index");
            }
            // Without an index, a row is matched by name among rows with an empty ДисциплинаКод;
            // otherwise it is matched by ДисциплинаКод alone, and the first match is reused.
            if (index == "")
                rsRows.DefaultView.RowFilter = "Дисциплина = '" + GetStrA(Row,"name") + "' AND ДисциплинаКод = ''";
            else
                rsRows.DefaultView.RowFilter = "ДисциплинаКод = '" + index + "'";
            DataRow T = null;
            
            if (rsRows.DefaultView.Count == 0)
            {
                T = rsRows.Rows.Add();
            }
            else
            {
                T = rsRows.DefaultView[0].Row;
            }
            // Clearing the flag keeps this row out of the deletion at the end of SaveRows.
            T["Удалена"] = 0;
            T["НомерСтроки"] = RowNum;
            T["КодПлана"] = PlanId;
            T["Дисциплина"] = GetStrA(Row,"name");
            index = GetStrA(AltRow, "index");
            if (FK)
            {
                T["Дисциплина"] = GetStrA(Row.ParentNode,"name");
                index = GetStrA(Row.ParentNode, "index");
            }

            // ДисциплинаКод and Цикл keep the full index, and ЦиклКод keeps the part before the
            // first dot: "ОП.05" gives "ОП". An index with no dot, or with a dot at position 0, is
            // kept whole.
            T["ДисциплинаКод"] = index;
            T["Цикл"] = index;
            if (index.IndexOf(".")>0)
                index = index.Substring(0, index.IndexOf("."));
            T["ЦиклКод"] = index;
            
            if(blockDigCode!=0)
                T["НомерБлока"] = blockDigCode;

            T["НомерСтрокиВБлоке"] = RowNum;
            T["ПодлежитИзучениюЧасов"] = GetValA(Row, "itogo_oN");
            T["МаксУчНагрузкаСПО"] = GetValA(Row, "o_maxN");
            T["КодКафедры"] = GetValA(Row, "cmk_code");
            T["ЧасовПоГОСу"] = GetValA(Row,"max_of");
            T["ЧасовСамостоятельнаяРабота"] = GetValA(Row, "samN");
            T["Выборная"] = 0;
            T["ДополнительнаяВыборная"] = 0;
            T["ПризнакНазванияРаздела"] = 0;
            
            // The two variable-load columns are written only for SYSABEX connections.
            if (SYSABEX)
            {
                T["МаксВарУчНагрузкаСПО"] = GetValA(Row, "max_Var");
                T["ОбязВарУчНагрузкаСПО"] = GetValA(Row, "aud_Var");
            }

            // Hours of every element under the first child are added to the starting itogo_oN
            // value, converted to int. For example, 72 plus two semesters of 36 gives 144.
            if (Practic || Row.HasChildNodes)
            {
                foreach (XmlNode SemInfo in Row.ChildNodes[0].ChildNodes)
                {
                    if (SemInfo.NodeType == XmlNodeType.Element)
                    {
                        T["ПодлежитИзучениюЧасов"] = (T["ПодлежитИзучениюЧасов"] != DBNull.Value) ? Convert.ToInt32(T["ПодлежитИзучениюЧасов"]) + GetValA(SemInfo, "hours") : GetValA(SemInfo, "hours");
                    }
                }
            }

            if (Practic)
            {
                T["ПризнакНазванияРаздела"] = 1;
            }
            // МаксУчНагрузкаСПО ends up equal to the summed hours, replacing the o_maxN value set
            // above.
            T["МаксУчНагрузкаСПО"] = T["ПодлежитИзучениюЧасов"];

            // A new row takes the identity value returned by the update, while an existing row
            // keeps its Код.
            int retKod = UpdateTable(rsRows);

            if (T["Код"] == DBNull.Value)
                T["Код"] = retKod;
            SaveRowHours(Row, Convert.ToInt32(T["Код"]));
        }

        /// <summary>
        /// Сохранение элемента  «Квал. экз»
        /// </summary>
        static void SaveKvalExams(XmlNode Row)
        {
            int curStr = 0;

            // A qualification exam row is matched by its parent block's index, which also becomes
            // its Цикл, ЦиклКод and ДисциплинаКод.
            rsRows.DefaultView.RowFilter = "ДисциплинаКод = '" + GetStrA(Row.ParentNode,"index") +"'";
            DataRow T = null;

            if (rsRows.DefaultView.Count == 0)
            {
                T = rsRows.Rows.Add();
            }
            else
            {
                T = rsRows.DefaultView[0].Row;
            }

            T["Удалена"] = 0;
            T["НомерСтроки"] = 0;
            T["КодПлана"] = PlanId;
            // Without a name, "Квалификационный экзамен" is used. The parent block name is then
            // appended in parentheses, giving, for example, "Квалификационный экзамен (X)" for
            // block X.
            if (GetStrA(Row, "name") == "")
                T["Дисциплина"] = "Квалификационный экзамен";
            else
            {
                T["Дисциплина"] = GetStrA(Row, "name");
            }
            T["Дисциплина"] = T["Дисциплина"].ToString() + " (" + GetStrA(Row.ParentNode, "name") + ")";

            // Резерв holds the block name cut to its first 100 characters.
            T["Резерв"] = GetStrA(Row.ParentNode,"name").Substring(0, (GetStrA(Row.ParentNode, "name").Length < 100) ? GetStrA(Row.ParentNode, "name").Length : 100);

            T["Цикл"] = GetStrA(Row.ParentNode, "index");
            T["ЦиклКод"] = T["Цикл"];
            T["ДисциплинаКод"] = T["Цикл"];
            T["НомерСтрокиВБлоке"] = 0;
            T["ПодлежитИзучениюЧасов"] = 0;
            T["МаксУчНагрузкаСПО"] = 0;
            // The department code comes from the following sibling element; with no sibling
            // GetStrA gets a null node and 0 is stored.
            T["КодКафедры"] = GetValA(Row.NextSibling, "cmk_code");
            T["ЧасовПоГОСу"] = 0;
            T["ЧасовСамостоятельнаяРабота"] = 0;
            T["Выборная"] = 0;
            T["ДополнительнаяВыборная"] = 0;
            T["ПризнакНазванияРаздела"] = 0;

            int retKod = UpdateTable(rsRows);
            // DBNull converts to an empty string, so a new row takes the key returned by the
            // update.
            if (T["Код"].ToString() == "")
                curStr = retKod;
            else
                curStr = Convert.ToInt32(T["Код"]);

            SaveRowHours(Row, curStr);
        }

        /// <summary>
        /// Сохранение часов
        /// </summary>
        static void SaveRowHours(XmlNode RootNode, int RowID)
        {
            // A row with no child nodes has no semester data, and nothing is added.
            if (RootNode.ChildNodes.Count == 0)
                return;
            XmlNode r;
            string xPath = "";

            // The elements under the first child are the per-semester entries, each with its num
            // and hour attributes.
            foreach (XmlNode Node in RootNode.ChildNodes[0].ChildNodes)
            {
                if (Node.NodeType == XmlNodeType.Element)
                {
                    if (RootNode.Name!="practice" || Node.Attributes.Count!=3) //номер, часов, нед - часы по практикам распределяются отдельно
                    {
                        DataRow Hours = rsHours.Rows.Add();
                        Hours["КодСтроки"] = RowID;
                        int num = Convert.ToInt32(GetValA(Node, "num"));
                        if (edfForm == 2) //заочная - по-другому распределяем семестры и курсы
                        {
                            if (RootNode.Name == "practice")
                            {
                                // For extramural plans the course is (num - 1) / numSem + 1:
                                // with 2 semesters per course, semester 3 gives 1 + 1 = 2 and
                                // semester 4 gives 1 + 1 = 2. numSem of zero throws
                                // DivideByZeroException.
                                Hours["Курс"] = ((num - 1) / numSem + 1);
                                Hours["Семестр"] = num;
                            }
                            else
                            {
                                // Non-practice rows use the same formula as practice rows.
                                Hours["Курс"] = ((num - 1) / numSem) + 1;
                                Hours["Семестр"] = num;
                            }
                        }
                        else
                        {
                            // Otherwise the course is (num + 1) / 2 in integer division: semester
                            // 5 gives course 3.
                            Hours["Семестр"] = num;
                            Hours["Курс"] = (num + 1) / 2;
                            if (SYSABEX)
                            {
                                // For SYSABEX connections, the course is taken from the Course
                                // that holds an Imestr with this num in SummaryData. Imestr
                                // num="3" inside Course num="2" gives 2, and the first match in
                                // document order wins. Without a match, the formula above stays.
                                xPath = "//Document/Title/SummaryData/Course/Imestr[@num='" + num.ToString() + "']";
                                r = PlanXML.SelectSingleNode(xPath);
                                if (r == null)
                                    Hours["Курс"] = (num + 1) / 2;
                                else
                                    Hours["Курс"] = GetValA(r.ParentNode, "num");
                            }
                        }
                        Hours["СамРабота"] = GetValA(Node, "samN");
                        Hours["Лекций"] = GetValA(Node, "lect");
                        Hours["Практик"] = GetValA(Node, "pr");
                        Hours["Лабораторных"] = GetValA(Node, "lab");
                        Hours["ИндивидПроект"] = GetValA(Node, "IP");
                        Hours["КСР"] = GetValA(Node, "KP");
                        // The flag is set when either attribute spelling has a positive count.
                        Hours["Экзамен"] = ((GetValA(Node, "count_ex") > 0) | (GetValA(Node, "ex_count") > 0));
                        Hours["Зачет"] = ((GetValA(Node, "zach_count") > 0) | (GetValA(Node, "count_z") > 0));
                        Hours["ЗачетСОценкой"] = ((GetValA(Node, "count_zdif") > 0) ? 1 : 0);
                        if (SYSABEX)
                        {
                            //формы контрольных сохраняются для плана целиком (в УП-2008-09 план по семестрам разбит, но дисциплина-то одна!!!
                            //пишем для строки дисциплины и для часов по ней 
                            Hours["КомплКонтроль"] = (GetStrA(RootNode, "complex") != "");
                            // Node's grandparent is RootNode itself, so any isDif value on the row
                            // stores each semester's hours as РассредПрактика.
                            if (GetStrA(Node.ParentNode.ParentNode, "isDif") != "")
                            {
                                Hours["РассредПрактика"] = GetValA(Node, "hours");
                            }
                        }
                        Hours["КурсовойПроект"] = (GetValA(Node, "count_KP") > 0);
                        // formOb 2 puts the count into КолВоКонтрРабот; every other form uses
                        // Контрольных.
                        if (formOb == 2) //заочная, вечерняя
                            Hours["КолВоКонтрРабот"] = GetValA(Node, "count_KR");
                        else
                            Hours["Контрольных"] = GetValA(Node, "count_KR");

                        Hours["КонсультацииСПО"] = GetValA(Node, "newCons");

                        // Child control elements override the flags by ID: 1 sets Экзамен, 2
                        // Зачет, 3 ЗачетСОценкой, 4 КурсовойПроект, 5 КурсоваяРабота, and 100 one
                        // of the two control-work columns chosen by formOb. Other IDs, including a
                        // missing ID read as 0, change nothing.
                        foreach (XmlNode ctrl in Node.ChildNodes)
                        {
                            //kr kp exam dif zach
                            switch (Convert.ToInt32(GetValA(ctrl, "ID")))
                            {
                                case 1:
                                    {
                                        Hours["Экзамен"] = 1;
                                        break;
                                    }
                                case 2:
                                    {
                                        Hours["Зачет"] = 1;
                                        break;
                                    }
                                case 3:
                                    {
                                        Hours["ЗачетСОценкой"] =1;
                                        break;
                                    }
                                case 4:
                                    {
                                        Hours["КурсовойПроект"] =1;
                                        break;
                                    }
                                case 5:
                                    {
                                        Hours["КурсоваяРабота"] = 1;
                                        break;
                                    }
                                case 100:
                                    {
                                        if (formOb == 2) //заочная, вечерняя
                                            Hours["КолВоКонтрРабот"]=1;
                                        else
                                            Hours["Контрольных"] = 1;
                                        break;
                                    }
                            }
                        }
                    }

                }
            }
            // One update per row node sends its new hours rows; earlier rows were accepted and are
            // not sent again.
            UpdateTable(rsHours);
        }

        #region общие подпрограммы
        /// <summary>
        /// Процедура отправки произвольного SQL-запроса
        /// </summary>
        static int ExecuteNonQuery(string query)
        {
            // Runs on Global.cnn rather than conSpo. It returns -1 when no rows are affected, when
            // @@Identity is null, or on any exception, which is swallowed. The callers here ignore
            // the result, so a failed DELETE or UPDATE does not stop the import.
            SqlCommand command = Global.cnn.CreateCommand();
            command.CommandText = query;
            int Result = -1;

            try
            {
                if (command.ExecuteNonQuery() < 1)
                    return Result;

                command.CommandText = "Select @@Identity";
                string buf = command.ExecuteScalar().ToString();
                if (buf != "") Result = Convert.ToInt32(buf);
            }
            catch (Exception)
            {
                return Result;
            }
            return Result;
        }

        /// <summary>
        /// Функция для отправки произвольного SQL-запроса
        /// и получения таблицы с данными
        /// </summary>
        static DataTable OpenTable(string sqlQuery)
        {
            DataTable dataTable = new DataTable();
            SqlDataAdapter adapter = new SqlDataAdapter(sqlQuery, conSpo);
            adapter.Fill(dataTable);
            // The SQL text is kept as TableName because UpdateTable rebuilds its adapter from it.
            // A table renamed after loading could no longer be saved.
            dataTable.TableName = sqlQuery;
            return dataTable;
        }
        /// <summary>
        /// Процедура для обновления данных в таблице 
        /// на основе полученной таблицы
        /// </summary>
        static int UpdateTable(DataTable tbl)
        {
            SqlDataAdapter adapter = new SqlDataAdapter(tbl.TableName, conSpo);
            // SqlCommandBuilder derives INSERT, UPDATE and DELETE from that SELECT. Updates and
            // deletes need a key column in the result, and Update accepts the changes it sends.
            SqlCommandBuilder builder = new SqlCommandBuilder(adapter);
            adapter.Update(tbl);
            SqlCommand command = conSpo.CreateCommand();
            // @@IDENTITY is the last identity generated in the session for any table, so it may
            // come from an earlier insert when this update inserted nothing. A null value gives 0.
            command.CommandText = "SELECT @@IDENTITY";
            object o =   command.ExecuteScalar();
            if (o== DBNull.Value)
                return  0;
            else 
                return Convert.ToInt32(o);
        }

        #endregion

        /// <summary>
        /// Сохранение базовых параметров практик
        /// </summary>
        static void SavePractics(XmlNode prNode)
        {
            DataTable rsPractic;
            int i;

            // Stored practices of the plan are deleted first, so the XML list replaces them
            // completely.
            ExecuteNonQuery("DELETE FROM ПланыПрактики WHERE КодПлана = " + PlanId.ToString());
            rsPractic = OpenTable("SELECT * FROM ПланыПрактики WHERE 1=0");
            foreach (XmlNode nCategory in prNode.ChildNodes)
            {
                // Numbering restarts in each category: the second practice in a category gets
                // Номер 2.
                i = 0;
                foreach (XmlNode nPractic in nCategory.ChildNodes)
                {
                    i++;
                    DataRow curRow = rsPractic.Rows.Add();
                    curRow["КодПлана"] = PlanId;
                    curRow["Номер"] = i;
                    curRow["Семестр"] = GetValA(nPractic, "semester");
                    curRow["Недель"] = GetValA(nPractic, "weeks");
                    curRow["КодКафедры"] = GetValA(nPractic, "cmk");
                    curRow["ВидПрактики"] = GetStrA(nPractic, "ind") + " " + GetStrA(nPractic, "name");
                    // The category is "Учебная" when the name contains that word, and "Другая"
                    // otherwise.
                    if (GetStrA(nPractic, "name").IndexOf("Учебная") >= 0)
                        curRow["КатегорияПрактики"] = "Учебная";
                    else
                        curRow["КатегорияПрактики"] = "Другая";
                    // The first value written to each normative column wins, and Часов follows the
                    // last one written. For lead_type "на чел." with 36 hours and another ex_type
                    // with 6 ex_hours, the result is НормативНаСтуд 36, НормативНаПодгр 6 and
                    // Часов 6. When both types are "на чел.", Часов stays 36.
                    if (GetStrA(nPractic, "lead_type") == "на чел.")
                    {
                        if (curRow["НормативНаСтуд"] == DBNull.Value)
                        {
                            curRow["НормативНаСтуд"] = GetValA(nPractic, "hours");
                            curRow["Часов"] = curRow["НормативНаСтуд"];
                        }
                    }
                    else
                    {
                        if (curRow["НормативНаПодгр"] == DBNull.Value)
                        {
                            curRow["НормативНаПодгр"] = GetValA(nPractic, "hours");
                            curRow["Часов"] = curRow["НормативНаПодгр"];
                        }
                    }

                    if (GetStrA(nPractic, "ex_type") == "на чел.")
                    {
                        if (curRow["НормативНаСтуд"] == DBNull.Value)
                        {
                            curRow["НормативНаСтуд"] = GetValA(nPractic, "ex_hours");
                            curRow["Часов"] = curRow["НормативНаСтуд"];
                        }
                    }
                    else
                    {
                        if (curRow["НормативНаПодгр"] == DBNull.Value)
                        {
                            curRow["НормативНаПодгр"] = GetValA(nPractic, "ex_hours");
                            curRow["Часов"] = curRow["НормативНаПодгр"];
                        }
                    }
                    // Only "Эк", "Зач" and "ДифЗач" set a control column; other values leave all
                    // three null.
                    switch (GetStrA(nPractic, "control"))
                    {
                        case "Эк":
                            {
                                curRow["Экзамен"] = 1;
                                break;
                            }
                        case "Зач":
                            {
                                curRow["Зачёт"] = 1;
                                break;
                            }
                        case "ДифЗач":
                            {
                                curRow["ЗачётСОценкой"] = 1;
                                break;
                            }
                    }

                }
            }

            // All practices are inserted in a single update after every category has been read.
            UpdateTable(rsPractic);
        }

        /// <summary>
        /// Replaces the stored special works of the plan. work_types take their codes from their
        /// names, and the consult, diploma gak and exam gak sections get codes 5, 7 and 10.
        /// </summary>
        static void SaveSpecWork()
        {
            ExecuteNonQuery("DELETE FROM ПланыСпецРаботы WHERE КодПлана = " + PlanId.ToString());
            //Сохранение руководства, нормоконтроля...
            CreateDataBaseRow(PlanXML.SelectSingleNode("//Document/SpecWorks/diplom/work_types"), 0);
            //Сохранение  консультаций
            CreateDataBaseRow(PlanXML.SelectSingleNode("//Document/SpecWorks/diplom/consult"), 5);
            //Сохранение ГАКов диплома
            CreateDataBaseRow(PlanXML.SelectSingleNode("//Document/SpecWorks/diplom/gak"), 7);
            //Сохранение ГАКов гос. экзаменов
            CreateDataBaseRow(PlanXML.SelectSingleNode("//Document/SpecWorks/spec_exam/gak"), 10);
        }

        static void CreateDataBaseRow(XmlNode curXMLNode, int workType)
        {
            // The schema-only table is opened before the null check, so an absent section costs
            // one query and saves nothing.
            DataTable rsSpecWork = OpenTable("SELECT * FROM ПланыСпецРаботы WHERE 1=0");
            int i = 1;

            // A missing section gives a null node, and nothing is saved for it.
            if (curXMLNode == null)
                return;
            foreach (XmlNode nWorks in curXMLNode.ChildNodes)
            {
                // Only entries with a positive cmk value are saved; the others are skipped.
                if (GetValA(nWorks, "cmk") > 0)
                {
                    DataRow curRow = rsSpecWork.Rows.Add();
                    curRow["КодПлана"] = PlanId;
                    if (workType > 0)
                        curRow["КодВидаСпецРаботы"] = workType;
                    else
                    {
                        // With code 0 the kind comes from the name: "Руководство" gives 3,
                        // "Рецензирование" 4 and "Нормоконтроль" 5. Other names leave
                        // КодВидаСпецРаботы null.
                        switch (GetStrA(nWorks, "name"))
                        {
                            case "Руководство":
                                {
                                    curRow["КодВидаСпецРаботы"] = 3;
                                    break;
                                }
                            case "Рецензирование":
                                {
                                    curRow["КодВидаСпецРаботы"] = 4;
                                    break;
                                }
                            case "Нормоконтроль":
                                {
                                    curRow["КодВидаСпецРаботы"] = 5;
                                    curRow["КонсультацииПо"] = GetStrA(nWorks, "name");
                                    break;
                                }
                        }
                    }
                    // i counts every child, skipped ones included, so НомерСтроки keeps the XML
                    // position: if the second of three entries is skipped, the saved rows get 1
                    // and 3.
                    curRow["НомерСтроки"] = i;
                    // Consultation entries also keep their name in КонсультацииПо.
                    if (workType == 5)
                        curRow["КонсультацииПо"] = GetStrA(nWorks, "name");
                    curRow["Часов"] = GetValA(nWorks, "hours");
                    curRow["КодКафедры"] = GetValA(nWorks, "cmk");
                }
                i++;
            }
            // Nothing is sent when every entry in the section was skipped.
            if (rsSpecWork.Rows.Count > 0)
                UpdateTable(rsSpecWork);
        }
    }
}
