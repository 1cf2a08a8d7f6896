/*
 * Holds the options for a set of checks, grouped into general, practice, GIA, KP and special-hours
 * blocks, together with two editable norm tables, and writes them to an XML settings file and
 * reads them back. The constructor fills the practice norm table from a database query and builds
 * the GIA norm table from two passes over a work-type query, so the rows exist before Load looks
 * them up. Save writes each block under a settings_document root, with booleans as "1" or "0", and
 * returns an empty string on success or an error message. Load reads the same layout and changes
 * only values whose element or attribute is present. Norm rows are matched by key, and XML rows
 * with no matching table row are skipped.
 */
using System;
using System.Data;
using System.Xml;

namespace DRANOLOR 
{
    /// <summary>
    /// Settings are public fields and properties with no validation, so values set by callers or
    /// read from a file are stored as given.
    /// </summary>
    public class CheckParam
    {
        /// <summary>
        /// Construction queries the database to build both norm tables, so it needs an open SOLBEFEN
        /// connection.
        /// </summary>
        public CheckParam()
        {
            // PrepareData has to run before any Load call, because Load only fills rows that
            // already exist in the two norm tables; with empty tables the norm sections of a file
            // would be read and dropped.
            PrepareData();
        }

        #region Базовый функционал

        //Общие наборы параметров
        public int General_numMaxStudInGr { get; set; } = 30;
        public bool General_chkContingent_Plan { get; set; }
        public bool General_chkContingent_Dek { get; set; }
        public bool General_chkEqualsCtg_Plan_Dek { get; set; }
        public bool General_chkCountInGroup { get; set; }
        public int General_ContEqualsMode { get; set; }

        //Практика
        public bool Practice_chkContingentPract { get; set; }
        public bool Practice_chkEqualsWeekPract { get; set; }
        public bool Practice_chkNotDistrPract { get; set; }
        public bool Practice_chkEqualsKafPract { get; set; }
        public bool Practice_chkShowDiffPract { get; set; }
        /// <summary>
        /// Saved as the chkOnlyWithCont attribute of practice_norms rather than as its own element.
        /// </summary>
        public bool Practice_chkOnlyWithCont { get; set; }
        /// <summary>
        /// This initial empty table is replaced by the query result in PrepareData.
        /// </summary>
        public DataTable Practice_dtNorms = new DataTable();
        /// <summary>
        /// Written and read under the element name chkNormPractice.
        /// </summary>
        public bool Practice_chkNorm { get; set; }

        //ГИА
        public bool GIA_chkContingentGIA;
        public bool GIA_chkNotDistrGIAComis;
        public bool GIA_chkNotDistrComisVKR;
        public bool GIA_chkNotDistrComisGos;
        /// <summary>
        /// Starts as true, so it stays true when a loaded file has no chkNotDistrComisVEx element,
        /// while the other GIA flags stay false in that case.
        /// </summary>
        public bool GIA_chkNotDistrComisVEx = true;
        /// <summary>
        /// This flag and the next are saved as attributes of gia_norms rather than as elements.
        /// </summary>
        public bool GIA_chkNormGIAWork;
        public bool GIA_chkCountGIAWork;
        public bool GIA_chkGIAKafFromPlan;
        public int GIA_KafMoveMode;
        /// <summary>
        /// Unlike the practice table, this instance is kept, and PrepareData adds its columns and
        /// rows to it.
        /// </summary>
        public DataTable GIA_dtNorms = new DataTable();

        //КП
        public bool KP_chkNoDataKP { get; set; }
        public bool KP_chkContingentKP { get; set; }
        public bool KP_chkMaxStudKafKP { get; set; }
        /// <summary>
        /// When a loaded file has no numMaxStudKafKP element, the default of 25 is kept.
        /// </summary>
        public int KP_numMaxStudKafKP { get; set; } = 25;
        public bool KP_chkNotDistrKP { get; set; }
        public bool KP_chkEqualsKafKP { get; set; }

        public bool KP_chkMoveKafAndCont { get; set; }
        /// <summary>
        /// Unlike the other KP settings, this one is saved under an element name that keeps the KP_
        /// prefix.
        /// </summary>
        public int KP_ExistRowMode { get; set; }

        //Спец. часы
        public bool Spec_chkContingentSpec { get; set; }

        /// <summary>
        /// Builds both norm tables. The practice rows come straight from the database, and the GIA
        /// rows are copied into a table with a fixed column layout.
        /// </summary>
        private void PrepareData()
        {
            //Практики
            Practice_dtNorms = SOLBEFEN.Global.FillDT("Select * From СправочникВидыПрактик Where Код IN (6, 7, 8, 72)", null);
            // These five columns hold the user's choices, not database data, and are added after
            // the query. The four norm columns start as DBNull.
            Practice_dtNorms.Columns.Add("Sel", typeof(bool));
            Practice_dtNorms.Columns.Add("НаСтудента", typeof(decimal));
            Practice_dtNorms.Columns.Add("НаСтудентаВНед", typeof(decimal));
            Practice_dtNorms.Columns.Add("НаПодгруппу", typeof(decimal));
            Practice_dtNorms.Columns.Add("НаПодгруппуВНед", typeof(decimal));
            // Every practice row starts unselected.
            foreach (DataRow dr in Practice_dtNorms.Rows)
                dr["Sel"] = 0;

            //ГИА
            GIA_dtNorms.Columns.Add("ID", typeof(int));
            GIA_dtNorms.Columns.Add("Sel", typeof(bool));
            GIA_dtNorms.Columns.Add("Type", typeof(int));
            GIA_dtNorms.Columns.Add("Тип", typeof(string));
            GIA_dtNorms.Columns.Add("Наименование", typeof(string));
            GIA_dtNorms.Columns.Add("НаСтудента", typeof(decimal));
            GIA_dtNorms.Columns.Add("НаПодгруппу", typeof(decimal));
            GIA_dtNorms.Columns.Add("CntSel", typeof(bool));
            GIA_dtNorms.Columns.Add("Min", typeof(int));
            GIA_dtNorms.Columns.Add("Max", typeof(int));

            // Pass 1 asks for codes 52, 53, 54, 60, 55, 56, 57, 58 and 61, and pass 2 asks for 56,
            // 57, 58, 61 and 59. Codes 56, 57, 58 and 61 therefore appear twice, once with Type 1
            // and once with Type 2. That is why Save and Load identify a GIA row by Type and ID
            // together.
            for (int i = 1; i <= 2; i++)
            {
                // For i = 2 the text becomes "Select * From СправочникВидыРабот Where Код =56 or
                // Код =57 or Код =58 or Код =61 or Код =59". For i = 1 the first five codes are
                // put in front, followed by OR, and 59 is left out.
                foreach (DataRow dr in SOLBEFEN.Global.FillDT("Select * From СправочникВидыРабот Where "
    + (i == 1 ? "Код =52 or Код =53 or Код =54 or Код =60 or Код =55 OR " : "")
    + "Код =56 or Код =57 or Код =58 or Код =61" + (i == 1 ? "" : " or Код =59"), null).Rows)
                    GIA_dtNorms.Rows.Add( 
                    (int)dr["Код"], false, i, i.ToString(),
                    dr["Название"].ToString() + ((int)dr["Код"] == 55 || (int)dr["Код"] == 61 || (int)dr["Код"] == 59 ? " (на подгруппу)" : ""),
                    System.DBNull.Value, System.DBNull.Value, 0,
                    System.DBNull.Value, System.DBNull.Value);
            }
        }

        /// <summary>
        /// Load treats only the exact text "1" as true, so this two-value encoding is the one both
        /// sides agree on.
        /// </summary>
        private string BoolVal(bool val)
        {
            return val ? "1" : "0";
        }

        /// <summary>
        /// Returns an empty string when the file was written. Any exception, including failure to
        /// create the file, is caught and returned as a message text, so callers must check the
        /// result instead of catching.
        /// </summary>
        public string Save(string path)
        {
            try
            {
                // XmlTextWriter creates the file at path or overwrites an existing one, and writes
                // UTF-8.
                XmlTextWriter xtw = new XmlTextWriter(path, System.Text.Encoding.UTF8);
                xtw.Formatting = Formatting.Indented;
                // Запись в документ
                xtw.WriteStartDocument(false);
                xtw.WriteStartElement("settings_document");
                // The save time is formatted with the current culture. Load never reads this
                // attribute.
                xtw.WriteAttributeString("savetime", DateTime.Now.ToString());

                // Общие блоки
                xtw.WriteStartElement("general");
                xtw.WriteElementString("chkContingent_Plan", BoolVal(General_chkContingent_Plan));
                xtw.WriteElementString("chkContingent_Dek", BoolVal(General_chkContingent_Dek));
                xtw.WriteElementString("chkEqualsCtg_Plan_Dek", BoolVal(General_chkEqualsCtg_Plan_Dek));
                xtw.WriteElementString("chkCountInGroup", BoolVal(General_chkCountInGroup));
                xtw.WriteElementString("numMaxStudInGr", General_numMaxStudInGr.ToString());
                xtw.WriteElementString("ContEqualsMode", General_ContEqualsMode.ToString());
                xtw.WriteEndElement();

                // Практика
                xtw.WriteStartElement("practice");
                xtw.WriteElementString("chkContingentPract", BoolVal(Practice_chkContingentPract));
                xtw.WriteElementString("chkEqualsWeekPract", BoolVal(Practice_chkEqualsWeekPract));
                xtw.WriteElementString("chkNotDistrPract", BoolVal(Practice_chkNotDistrPract));
                xtw.WriteElementString("chkEqualsKafPract", BoolVal(Practice_chkEqualsKafPract));
                xtw.WriteElementString("chkShowDiffPract", BoolVal(Practice_chkShowDiffPract));
                xtw.WriteElementString("chkNormPractice", BoolVal(Practice_chkNorm));
                //Нормы
                xtw.WriteStartElement("practice_norms");
                    // A row counts as selected only when Sel holds true; DBNull or false both
                    // write "0".
                    xtw.WriteAttributeString("chkOnlyWithCont", BoolVal(Practice_chkOnlyWithCont));
                    foreach (DataRow dr in Practice_dtNorms.Rows)
                    {
                    xtw.WriteStartElement("prow");
                        xtw.WriteAttributeString("type", dr["Код"].ToString());
                        xtw.WriteAttributeString("select", dr.IsNull("Sel") || !System.Convert.ToBoolean(dr["Sel"]) ? "0" : "1");
                        // Load reads these four attributes back through SetValueIsDBNull as
                        // decimal.
                        xtw.WriteAttributeString("НаСтудента", SOLBEFEN.Global.GetValueIsDBNull(dr["НаСтудента"]).ToString());
                        xtw.WriteAttributeString("НаСтудентаВНед", SOLBEFEN.Global.GetValueIsDBNull(dr["НаСтудентаВНед"]).ToString());
                        xtw.WriteAttributeString("НаПодгруппу", SOLBEFEN.Global.GetValueIsDBNull(dr["НаПодгруппу"]).ToString());
                        xtw.WriteAttributeString("НаПодгруппуВНед", SOLBEFEN.Global.GetValueIsDBNull(dr["НаПодгруппуВНед"]).ToString());
                    xtw.WriteEndElement();
                    }
                // Two closes are needed here: the first ends practice_norms and the second ends
                // practice. Reordering the WriteEndElement calls would nest the later blocks
                // wrongly.
                xtw.WriteEndElement();
                xtw.WriteEndElement();

                // ГИА
                xtw.WriteStartElement("GIA");
                    xtw.WriteElementString("chkContingentGIA", BoolVal(GIA_chkContingentGIA));
                    xtw.WriteElementString("chkNotDistrGIAComis", BoolVal(GIA_chkNotDistrGIAComis));
                    xtw.WriteElementString("chkNotDistrComisVKR", BoolVal(GIA_chkNotDistrComisVKR));
                    xtw.WriteElementString("chkNotDistrComisGos", BoolVal(GIA_chkNotDistrComisGos));
                    xtw.WriteElementString("chkNotDistrComisVEx", BoolVal(GIA_chkNotDistrComisVEx));
                    xtw.WriteElementString("chkGIAKafFromPlan", BoolVal(GIA_chkGIAKafFromPlan));
                    xtw.WriteElementString("KafMoveMode", GIA_KafMoveMode.ToString());
                    //Нормы
                    xtw.WriteStartElement("gia_norms");
                        xtw.WriteAttributeString("chkNormGIAWork", BoolVal(GIA_chkNormGIAWork));
                        xtw.WriteAttributeString("chkCountGIAWork", BoolVal(GIA_chkCountGIAWork));
                        foreach (DataRow dr in GIA_dtNorms.Rows)
                        {
                            xtw.WriteStartElement("giarow");
                                // Both type and workid are written because the same work code can
                                // occur under Type 1 and Type 2.
                                xtw.WriteAttributeString("type", dr["Type"].ToString());
                                xtw.WriteAttributeString("workid", dr["ID"].ToString());
                                xtw.WriteAttributeString("select", dr.IsNull("Sel") || !System.Convert.ToBoolean(dr["Sel"]) ? "0" : "1");
                                xtw.WriteAttributeString("НаСтудента", SOLBEFEN.Global.GetValueIsDBNull(dr["НаСтудента"]).ToString());
                                xtw.WriteAttributeString("НаПодгруппу", SOLBEFEN.Global.GetValueIsDBNull(dr["НаПодгруппу"]).ToString());
                                xtw.WriteAttributeString("Min", SOLBEFEN.Global.GetValueIsDBNull(dr["Min"]).ToString());
                                xtw.WriteAttributeString("Max", SOLBEFEN.Global.GetValueIsDBNull(dr["Max"]).ToString());
                            xtw.WriteEndElement();
                        }
                    // Ends gia_norms, and the next call ends GIA.
                    xtw.WriteEndElement();
                xtw.WriteEndElement();
              
                // КП
                xtw.WriteStartElement("KP");
                    xtw.WriteElementString("chkNoDataKP", BoolVal(KP_chkNoDataKP));
                    xtw.WriteElementString("chkContingentKP", BoolVal(KP_chkContingentKP));
                    xtw.WriteElementString("chkNotDistrKP", BoolVal(KP_chkNotDistrKP));
                    xtw.WriteElementString("chkEqualsKafKP", BoolVal(KP_chkEqualsKafKP));
                    xtw.WriteElementString("chkMaxStudKafKP", BoolVal(KP_chkMaxStudKafKP));
                    xtw.WriteElementString("numMaxStudKafKP", KP_numMaxStudKafKP.ToString());
                    xtw.WriteElementString("KP_ExistRowMode", KP_ExistRowMode.ToString());
                    xtw.WriteElementString("chkMoveKafAndCont", BoolVal(KP_chkMoveKafAndCont));
                xtw.WriteEndElement();

                // Спецчасы
                xtw.WriteStartElement("spec");
                    xtw.WriteElementString("chkContingentSpec", BoolVal(Spec_chkContingentSpec));
                xtw.WriteEndElement();
                
                // Closes the settings_document root opened at the start.
                xtw.WriteEndElement();
                xtw.Flush();
                xtw.Close();
                return "";
            }
            catch (Exception exp)
            {
                return "Во время сохранения произошла ошибка:\r\n" + exp.Message;
            }
        }

        /// <summary>
        /// Unlike Save, this overload does not catch anything, so a missing file or malformed XML
        /// reaches the caller as an exception. Setting XmlResolver to null keeps XmlDocument from
        /// resolving external resources referenced by the file.
        /// </summary>
        public void Load(string path)
        {
            XmlDocument xdoc = new XmlDocument();
            xdoc.XmlResolver = null;
            xdoc.Load(path);
            Load(xdoc);
        }

        /// <summary>
        /// Загрузка параметров из XML
        /// </summary>
        public void Load(XmlDocument xdoc)
        {
            // A document without a settings_document root leaves every setting unchanged.
            XmlNode xroot = xdoc.SelectSingleNode("settings_document");
            if (xroot == null)
                return;

            // frm holds the current element or row node, and root is reused for each block and for
            // the nested norms nodes.
            XmlNode frm = null, root = null;

            //Общие
            root = xroot.SelectSingleNode("general");
            if (root != null)
            {
                frm = root.SelectSingleNode("chkContingent_Plan");
                if (frm != null)
                    General_chkContingent_Plan = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkContingent_Dek");
                if (frm != null)
                    General_chkContingent_Dek = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkEqualsCtg_Plan_Dek");
                if (frm != null)
                    General_chkEqualsCtg_Plan_Dek = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkCountInGroup");
                if (frm != null)
                    General_chkCountInGroup = frm.InnerText == "1";

                frm = root.SelectSingleNode("numMaxStudInGr");
                if (frm != null)
                    General_numMaxStudInGr = Convert.ToInt32(frm.InnerText);

                frm = root.SelectSingleNode("ContEqualsMode");
                if (frm != null)
                    General_ContEqualsMode = Convert.ToInt32(frm.InnerText);
            }

            //Практика
            root = xroot.SelectSingleNode("practice");
            if (root != null)
            {
                frm = root.SelectSingleNode("chkContingentPract");
                if (frm != null)
                    Practice_chkContingentPract = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkEqualsWeekPract");
                if (frm != null)
                    Practice_chkEqualsWeekPract = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNotDistrPract");
                if (frm != null)
                    Practice_chkNotDistrPract = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkEqualsKafPract");
                if (frm != null)
                    Practice_chkEqualsKafPract = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkShowDiffPract");
                if (frm != null)
                    Practice_chkShowDiffPract = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNormPractice");
                if (frm != null)
                    Practice_chkNorm = frm.InnerText == "1";

                // root now points inside practice. This is harmless because the next block looks
                // its node up again from xroot.
                root = root.SelectSingleNode("practice_norms");
                if (root != null)
                {
                    if (root.Attributes["chkOnlyWithCont"] != null)
                        Practice_chkOnlyWithCont = root.Attributes["chkOnlyWithCont"].Value == "1";
                    
                    foreach (DataRow dr in Practice_dtNorms.Rows)
                    {
                        // Each table row looks for the first prow whose type equals its Код. For
                        // code 6 the path is "prow[@type='6']". Table rows with no match keep
                        // their values, and prow elements whose type has no table row are ignored.
                        frm = root.SelectSingleNode("prow[@type='" + dr["Код"].ToString() + "']");
                        if (frm != null)
                        {
                            if (frm.Attributes["select"] != null)
                                dr["Sel"] = frm.Attributes["select"].Value == "1";
                            if (frm.Attributes["НаСтудента"] != null)
                                dr["НаСтудента"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["НаСтудента"].Value, typeof(decimal));
                            if (frm.Attributes["НаСтудентаВНед"] != null)
                                dr["НаСтудентаВНед"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["НаСтудентаВНед"].Value, typeof(decimal));
                            if (frm.Attributes["НаПодгруппу"] != null)
                                dr["НаПодгруппу"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["НаПодгруппу"].Value, typeof(decimal));
                            if (frm.Attributes["НаПодгруппуВНед"] != null)
                                dr["НаПодгруппуВНед"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["НаПодгруппуВНед"].Value, typeof(decimal));
                        }
                    }
                }
            }

            //ГИА
            root = xroot.SelectSingleNode("GIA");
            if (root != null)
            {
                frm = root.SelectSingleNode("chkContingentGIA");
                if (frm != null)
                    GIA_chkContingentGIA = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNotDistrGIAComis");
                if (frm != null)
                    GIA_chkNotDistrGIAComis = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNotDistrComisVKR");
                if (frm != null)
                    GIA_chkNotDistrComisVKR = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNotDistrComisGos");
                if (frm != null)
                    GIA_chkNotDistrComisGos = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNotDistrComisVEx");
                if (frm != null)
                    GIA_chkNotDistrComisVEx = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkGIAKafFromPlan");
                if (frm != null)
                    GIA_chkGIAKafFromPlan = frm.InnerText == "1";

                frm = root.SelectSingleNode("KafMoveMode");
                if (frm != null)
                    GIA_KafMoveMode = Convert.ToInt32(frm.InnerText);

                // Switches root to the gia_norms child, in the same way as the practice block.
                root = root.SelectSingleNode("gia_norms");
                if (root != null)
                {
                    if (root.Attributes["chkNormGIAWork"] != null)
                        GIA_chkNormGIAWork = root.Attributes["chkNormGIAWork"].Value == "1";
                    if (root.Attributes["chkCountGIAWork"] != null)
                        GIA_chkCountGIAWork = root.Attributes["chkCountGIAWork"].Value == "1";

                    foreach (DataRow dr in GIA_dtNorms.Rows)
                    {
                        // Both attributes must match. The row with Type 2 and ID 56 looks for
                        // "giarow[@type='2' and @workid='56']", so it never picks up the Type 1
                        // row for the same work code.
                        frm = root.SelectSingleNode("giarow[@type='" + dr["Type"].ToString() + "' and @workid='" + dr["ID"].ToString() + "']");
                        if (frm != null)
                        {
                            if (frm.Attributes["select"] != null)
                                dr["Sel"] = frm.Attributes["select"].Value == "1";
                            if (frm.Attributes["НаСтудента"] != null)
                                dr["НаСтудента"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["НаСтудента"].Value, typeof(decimal));
                            if (frm.Attributes["НаПодгруппу"] != null)
                                dr["НаПодгруппу"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["НаПодгруппу"].Value, typeof(decimal));
                            if (frm.Attributes["Min"] != null)
                                dr["Min"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["Min"].Value, typeof(decimal));
                            if (frm.Attributes["Max"] != null)
                                dr["Max"] = SOLBEFEN.Global.SetValueIsDBNull(frm.Attributes["Max"].Value, typeof(decimal));
                        }
                    }
                }
            }

            // The KP block follows the same pattern: every element is optional, and the two
            // numeric elements go through Convert.ToInt32.
            root = xroot.SelectSingleNode("KP");
            if (root != null)
            {
                frm = root.SelectSingleNode("chkNoDataKP");
                if (frm != null)
                    KP_chkNoDataKP = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkContingentKP");
                if (frm != null)
                    KP_chkContingentKP = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkNotDistrKP");
                if (frm != null)
                    KP_chkNotDistrKP = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkEqualsKafKP");
                if (frm != null)
                    KP_chkEqualsKafKP = frm.InnerText == "1";

                frm = root.SelectSingleNode("chkMaxStudKafKP");
                if (frm != null)
                    KP_chkMaxStudKafKP = frm.InnerText == "1";

                frm = root.SelectSingleNode("numMaxStudKafKP");
                if (frm != null)
                    KP_numMaxStudKafKP = Convert.ToInt32(frm.InnerText);

                frm = root.SelectSingleNode("KP_ExistRowMode");
                // The element name carries the KP_ prefix here, as it does in Save.
                if (frm != null)
                    KP_ExistRowMode = Convert.ToInt32(frm.InnerText);

                frm = root.SelectSingleNode("chkMoveKafAndCont");
                if (frm != null)
                    KP_chkMoveKafAndCont = frm.InnerText == "1";
            }

            //Спецчасы
            root = xroot.SelectSingleNode("spec");
            // The spec block holds a single flag, which is read only when its element is present.
            if (root != null)
            {
                frm = root.SelectSingleNode("chkContingentSpec");
                if (frm != null)
                    Spec_chkContingentSpec = frm.InnerText == "1";
            }
        }

        #endregion
    }
}
