/*
 * Builds the table of non-working holidays, first from the database unless offline, then from XML
 * files when that yields no rows. The newer npduni.xml is tried in the network folder and then the
 * install folder. Only if neither exists are the older npd.xml and npdr.xml read through
 * LoadOldXML. Every path ends in DataCorrection, which fills a missing Тип and ДатаТК. The extra
 * "Статус" column is added before any loading, since LoadOldXML writes into it by name.
 */
namespace DRANOLOR.classes
{
    using SOLBEFEN;
    using System;
    using System.Data.SqlClient;
    using System.IO;
    using System.Text.RegularExpressions;
    using System.Xml;

    public static class clsNPD
    {
        public static dsSOLBEFEN.НерабочиеПраздничныеДниDataTable FillData(bool offline)
        {
            dsSOLBEFEN.НерабочиеПраздничныеДниDataTable npddt = new dsSOLBEFEN.НерабочиеПраздничныеДниDataTable();
            // The check keeps a second Add from throwing if the typed table already defines
            // Статус.
            if (npddt.Columns["Статус"] == null)
            {
                npddt.Columns.Add("Статус", typeof(int));
            }
            npddt.Clear();
            if (!offline)
            {
                new SqlDataAdapter(Global.GetSelectCommand(npddt), Global.cnn).Fill(npddt);
            }
            // An empty result, whether from offline mode or an empty database table, triggers the
            // file fallback.
            if (npddt.Count == 0)
            {
                string NetPath = Global.GetNetPath();
                string FileName = NetPath + "\\Dat\\npduni.xml";
                if ((NetPath == "") || !File.Exists(FileName))
                {
                    FileName = Global.GetInstallPath() + "\\Dat\\npduni.xml";
                    if (!File.Exists(FileName))
                    {
                        FileName = "";
                    }
                }
                if (FileName != "")
                {
                    XmlDocument xDoc = new XmlDocument();
                    // With no resolver, Load fetches no external DTDs or entities.
                    xDoc.XmlResolver = null;
                    xDoc.Load(FileName);
                    // The file must contain this element; child elements with any other name are
                    // skipped.
                    XmlNode node = xDoc.SelectSingleNode("/Документ/DocumentElement");
                    foreach (XmlNode node2 in node.ChildNodes)
                    {
                        if (node2.Name == "НерабочиеПраздничныеДни")
                        {
                            DateTime time;
                            dsSOLBEFEN.НерабочиеПраздничныеДниRow row = npddt.NewНерабочиеПраздничныеДниRow();
                            int result = 0;
                            // Rows without a parseable ДатаНПД are dropped, and parsing uses the
                            // current culture.
                            if ((node2.Attributes["ДатаНПД"] != null) && DateTime.TryParse(node2.Attributes["ДатаНПД"].Value, out time))
                            {
                                row.ДатаНПД = time;
                                row.Наименование = node2.Attributes["Наименование"]?.Value;
                                if ((node2.Attributes["ДатаТК"] != null) && DateTime.TryParse(node2.Attributes["ДатаТК"].Value, out time))
                                {
                                    row.ДатаТК = time;
                                }
                                if ((node2.Attributes["Тип"] != null) && int.TryParse(node2.Attributes["Тип"].Value, out result))
                                {
                                    row.Тип = result;
                                }
                                else
                                {
                                    // A missing or non-numeric Тип defaults to 1 here, whereas
                                    // LoadOldXML defaults to its type argument.
                                    row.Тип = 1;
                                }
                                row.Примечание = node2.Attributes["Примечание"]?.Value;
                                npddt.AddНерабочиеПраздничныеДниRow(row);
                            }
                        }
                    }
                }
                else
                {
                    // Both old files go into the same table: npd.xml with default type 0, then
                    // npdr.xml with default type 1.
                    LoadOldXML(npddt, 0);
                    LoadOldXML(npddt, 1);
                }
            }
            DataCorrection(npddt);
            return npddt;
        }

        /// <summary>
        /// Appends rows from npd.xml (type 0) or npdr.xml (any other type), trying the network
        /// folder first. Returns false when the table is null or neither file exists. The table
        /// must already have a "Статус" column, which FillData adds.
        /// </summary>
        public static bool LoadOldXML(dsSOLBEFEN.НерабочиеПраздничныеДниDataTable npddt, int type = 0)
        {
            if (npddt == null)
            {
                return false;
            }
            string NetPath = Global.GetNetPath();
            string FileName = NetPath + @"\Dat\npd" + ((type == 0) ? "" : "r") + ".xml";
            if ((NetPath == "") || !File.Exists(FileName))
            {
                FileName = Global.GetInstallPath() + @"\Dat\npd" + ((type == 0) ? "" : "r") + ".xml";
                if (!File.Exists(FileName))
                {
                    return false;
                }
            }
            XmlDocument xDoc = new XmlDocument();
            xDoc.XmlResolver = null;
            xDoc.Load(FileName);
            // The double-slash path takes the first Документ element at any depth.
            XmlNode node = xDoc.SelectSingleNode("//Документ");
            foreach (XmlNode node2 in node.ChildNodes)
            {
                if (node2.Name == "НПД")
                {
                    DateTime time;
                    dsSOLBEFEN.НерабочиеПраздничныеДниRow row = npddt.NewНерабочиеПраздничныеДниRow();
                    int result = 0;
                    if ((node2.Attributes["Дата"] != null) && DateTime.TryParse(node2.Attributes["Дата"].Value, out time))
                    {
                        row.ДатаНПД = time;
                        row.Наименование = node2.Attributes["Наименование"]?.Value;
                        if ((node2.Attributes["ДатаТК"] != null) && DateTime.TryParse(node2.Attributes["ДатаТК"].Value, out time))
                        {
                            row.ДатаТК = time;
                        }
                        if ((node2.Attributes["Тип"] != null) && int.TryParse(node2.Attributes["Тип"].Value, out result))
                        {
                            row.Тип = result;
                        }
                        else
                        {
                            row.Тип = type;
                        }
                        if ((node2.Attributes["Статус"] != null) && int.TryParse(node2.Attributes["Статус"].Value, out result))
                        {
                            // Written by column name because Статус is not a typed column of this
                            // table.
                            row["Статус"] = result;
                        }
                        row.Примечание = node2.Attributes["Примечание"]?.Value;
                        npddt.AddНерабочиеПраздничныеДниRow(row);
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Runs on every row, whatever its source. A null Тип becomes 0, and a null ДатаТК is
        /// derived from Наименование when that is present.
        /// </summary>
        public static void DataCorrection(dsSOLBEFEN.НерабочиеПраздничныеДниDataTable npddt)
        {
            if (npddt != null)
            {
                foreach (dsSOLBEFEN.НерабочиеПраздничныеДниRow row in npddt)
                {
                    if (row.IsТипNull())
                    {
                        row.Тип = 0;
                    }
                    if (row.IsДатаТКNull() && !row.IsНаименованиеNull())
                    {
                        DateTime time;
                        // Removing everything but digits and dots joins digits from every part of
                        // the name, so text such as "a1b2.3" becomes "12.3". When the result does
                        // not parse as a date, ДатаНПД is used instead.
                        if (DateTime.TryParse(Regex.Replace(row.Наименование, "[^0-9.]", ""), out time))
                        {
                            row.ДатаТК = time;
                        }
                        else
                        {
                            row.ДатаТК = row.ДатаНПД;
                        }
                    }
                }
            }
        }
    }
}
