/*
 * Edits six network path settings in a grid and keeps them in two stores: values under the
 * Setup\Common key in HKLM, and the [Common] section of Dat\Param.ini under the install path. The
 * constructor builds a three-column DataTable, adds the six rows in a fixed order, then fills them
 * from the registry. The import buttons refill the rows from either store, and the save button
 * writes every row to both. The nested INI class reads and rewrites the ini file as plain lines.
 * Registry value names match the row keys, while the ini keys differ and are mapped by hand in
 * both ReadPathFromParam and bOK_Click.
 */
using System;
using System.Data;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using SOLBEFEN;
using Microsoft.Win32;


namespace DRANOLOR
{
    public partial class frmPath : XtraForm
    {
        /// <summary>
        /// Thin wrapper over the profile functions below; every call works on the file held in
        /// pPath.
        /// </summary>
        public class INI
        {
            /// <summary>
            /// kernel32's profile reading, which Mono lacks, done on the file itself: the value of
            /// iniKey in [iniSection] (both without regard to case), else iniDefault, cut to
            /// iniBuffer - 1 characters; returns the count copied.
            /// </summary>
            public static int GetPrivateProfileStringA(
              string iniSection, string iniKey, string iniDefault,
              System.Text.StringBuilder lpReturnedString,
              uint iniBuffer, string iniFilename
            )
            {
                // A null default becomes an empty string, so the length checks below never see
                // null.
                string value = iniDefault ?? "";
                if (File.Exists(iniFilename))
                {
                    // The whole file is reread on every call. A missing section gives -1, which
                    // FindKey passes on as -1, so the default is kept.
                    string[] lines = File.ReadAllLines(iniFilename, Encoding.Default);
                    int at = FindKey(lines, FindSection(lines, iniSection), iniKey);
                    // Everything after the first '=' is the value, trimmed, so the line "Path =
                    // a=b" yields "a=b".
                    if (at >= 0)
                        value = lines[at].Substring(lines[at].IndexOf('=') + 1).Trim();
                }
                // Keeps at most iniBuffer - 1 characters: with a buffer of 255, a 300-character
                // value comes back as its first 254.
                if (value.Length >= iniBuffer)
                    value = value.Substring(0, (int)iniBuffer - 1);
                // The builder is cleared rather than appended to, so a reused builder holds only
                // this call's value.
                lpReturnedString.Length = 0;
                lpReturnedString.Append(value);
                return value.Length;
            }

            /// <summary>
            /// kernel32's profile writing, done on the file itself (made when missing): sets iniKey
            /// in [iniSection]; a null value removes the key, a null key the whole section.
            /// </summary>
            public static int WritePrivateProfileStringA(
              string iniSection, string iniKey, string iniValue,
              string iniFilename
            )
            {
                // A missing file starts as an empty list, so the write at the end creates it.
                var lines = new System.Collections.Generic.List<string>(File.Exists(iniFilename) ? File.ReadAllLines(iniFilename, Encoding.Default) : new string[0]);
                // end walks to the next header or to the list's end, marking one past the
                // section's last line. When the section is missing, start is -1 and the loop never
                // runs.
                int start = FindSection(lines, iniSection), end = start + 1;
                while (start >= 0 && end < lines.Count && !IsSection(lines[end]))
                    end++;
                int at = FindKey(lines, start, iniKey);
                // A null key drops the header and every line up to the next header, blank lines
                // included. A null value drops only the first matching key line. Deleting
                // something absent changes nothing, but the file is still rewritten.
                if (iniKey == null && start >= 0)
                    lines.RemoveRange(start, end - start);
                else if (iniKey != null && iniValue == null && at >= 0)
                    lines.RemoveAt(at);
                else if (iniKey != null && iniValue != null)
                {
                    // An existing line is replaced whole, so its spacing and key casing become
                    // those of iniKey.
                    if (at >= 0)
                        lines[at] = iniKey + "=" + iniValue;
                    else if (start >= 0)
                    {
                        // Backs up over blank lines at the section's end so the new key lands
                        // after the last entry: for [Common], a=1, blank, [Other], end drops from
                        // 3 to 2 and b=2 goes before the blank line.
                        while (end > start + 1 && lines[end - 1].Trim() == "")
                            end--;
                        lines.Insert(end, iniKey + "=" + iniValue);
                    }
                    else
                    {
                        // With no such section, a new header and the key are appended at the end
                        // of the file.
                        lines.Add("[" + iniSection + "]");
                        lines.Add(iniKey + "=" + iniValue);
                    }
                }
                // The file is rewritten in full with the same Encoding.Default used for reading;
                // IO errors are not caught here.
                File.WriteAllLines(iniFilename, lines, Encoding.Default);
                // Every path returns 1, so failures surface only as exceptions.
                return 1;
            }

            /// <summary>
            /// Any trimmed line that starts with '[' and ends with ']' counts as a header.
            /// </summary>
            static bool IsSection(string line)
            {
                line = line.Trim();
                return line.StartsWith("[") && line.EndsWith("]");
            }

            /// <summary>The line of the section's header, or -1.</summary>
            static int FindSection(System.Collections.Generic.IList<string> lines, string iniSection)
            {
                // The first header whose trimmed inner name matches without regard to case wins,
                // so a repeated section is never reached.
                for (int i = 0; i < lines.Count; i++)
                    if (IsSection(lines[i]) && string.Equals(lines[i].Trim().Trim('[', ']').Trim(), iniSection, StringComparison.OrdinalIgnoreCase))
                        return i;
                return -1;
            }

            /// <summary>The line of iniKey in the section that starts at line start, or -1.</summary>
            static int FindKey(System.Collections.Generic.IList<string> lines, int start, string iniKey)
            {
                // Scans only the section body and stops at the next header. A missing section
                // (start -1) or a null key returns -1 at once. Lines with no '=' or with '=' first
                // are skipped, and the first match wins.
                for (int i = start + 1; start >= 0 && iniKey != null && i < lines.Count && !IsSection(lines[i]); i++)
                    if (lines[i].IndexOf('=') > 0 && string.Equals(lines[i].Substring(0, lines[i].IndexOf('=')).Trim(), iniKey, StringComparison.OrdinalIgnoreCase))
                        return i;
                return -1;
            }

            /// <summary>
            /// Path of the ini file that every instance call works on; it stays empty until the
            /// constructor sets it.
            /// </summary>
            string pr_Path = "";
            // -------------------------------------------------
            public INI(string p)
            {
                pPath = p;
            }
            // -------------------------------------------------
            public string pPath { get { return pr_Path; } set { pr_Path = value; } }
            // -------------------------------------------------
            public string Read(string iniSection, string iniKey, string iniDefault)
            {
                // With 255 passed as the buffer size, a value comes back with at most 254
                // characters. iChars equals the builder's length, so the Substring keeps the whole
                // value.
                System.Text.StringBuilder lpReturnedString = new System.Text.StringBuilder(255);
                int iChars = GetPrivateProfileStringA(
                    iniSection,
                    iniKey,
                    iniDefault,
                    lpReturnedString,
                    255,
                    pr_Path);
                return lpReturnedString.ToString().Substring(0, iChars);
            }
            // -------------------------------------------------
            public void Write(string iniSection, string iniKey, string iniValue)
            {
                WritePrivateProfileStringA(iniSection, iniKey, iniValue, pr_Path);
            }
            // -------------------------------------------------
            public void DeleteValue(string iniSection, string iniKey)
            {
                // Passing a null value removes the key line.
                WritePrivateProfileStringA(iniSection, iniKey, null, pr_Path);
            }
            // -------------------------------------------------
            public void DeleteSection(string iniSection)
            {
                // A null key removes the header and every line up to the next header.
                WritePrivateProfileStringA(iniSection, null, null, pr_Path);
            }
        }

        /// <summary>
        /// Backing table for the grid, with one row per setting; the grid columns bind to it by the
        /// names Value, Note and Key.
        /// </summary>
        DataTable dt = new DataTable();

        /// <summary>
        /// Full path of Param.ini, set at the end of the constructor; import and save check that
        /// the file exists before using it.
        /// </summary>
        private string param_path="";
        public frmPath()
        {
            InitializeComponent();    

            // Column order must match the object array in AddRow, which fills Value, Note and Key
            // by position.
            dt.Columns.Add("Value", typeof(string));
            dt.Columns.Add("Note", typeof(string));
            dt.Columns.Add("Key", typeof(string));

            // Rows are added before the registry read so the grid keeps this fixed order, and
            // SetValue then updates them in place.
            FillRows();

            ReadPathFromRegistry();

            string iPath = Global.GetInstallPath();
            param_path = Path.Combine(iPath, "Dat\\Param.ini");
            lblInstPath.Text = "Расположение пакета: " + iPath;
        }

        #region Инициализация
        // ---------------------------------------------------
        // Заполнить
        // ---------------------------------------------------
        private void FillRows()
        {
            // Rows start empty, and each note comes from GetNote.
            AddRow("NetPath", "");
            AddRow("NetMail", "");
            AddRow("UOPath", "");
            AddRow("UOMail", "");
            AddRow("UpdatePath", "");
            AddRow("DispMail", "");

            DataView iDataView = new DataView(dt);
            // The source is cleared and the filter reset before the new view is bound, so the grid
            // rebinds from scratch.
            gPath.DataSource = null;
            gvPath.ActiveFilterString = "";
            gPath.DataSource = iDataView;
        }
        
        // ---------------------------------------------------

        #endregion

        #region Кнопочки
        private void bImportF_Click(object sender, EventArgs e)
        {
            ReadPathFromParam();
        }

        private void bImportR_Click(object sender, EventArgs e)
        {
            ReadPathFromRegistry();
        }
        #endregion

        #region Операции со строками таблицы
        // ---------------------------------------------------
        // Добавить строку в таблицу
        // ---------------------------------------------------
        private void AddRow(string Key, string Value="")
        {
            dt.Rows.Add(new object[] { Value, GetNote(Key), Key });
        }
        // ---------------------------------------------------
        #endregion
 
        #region Операции со строками файла Param.ini
        // ---------------------------------------------------
        // Прочитать сетевие пути из реестра
        // ---------------------------------------------------
        private void ReadPathFromRegistry()
        {
            // Opens the key read-only under HKLM. If the Setup or Common key is missing, the rows
            // keep the values they already have.
            RegistryKey key = Registry.LocalMachine.OpenSubKey("Software\\MM&IS Laboratory\\Setup");
            if (key != null)
            {
                RegistryKey Common_key = key.OpenSubKey("Common");
                if (Common_key != null)
                {
                    ReadRegAndSetInRow(Common_key, "NetPath");
                    ReadRegAndSetInRow(Common_key, "NetMail");
                    ReadRegAndSetInRow(Common_key, "UOPath");
                    ReadRegAndSetInRow(Common_key, "UOMail");
                    ReadRegAndSetInRow(Common_key, "UpdatePath");
                    ReadRegAndSetInRow(Common_key, "DispMail");
                    Common_key.Close();
                }
                key.Close();
            }
        }
        // ---------------------------------------------------
        // Считать значение из реестра и подставить в строку соответствующую ключу
        // ---------------------------------------------------
        private void ReadRegAndSetInRow(RegistryKey commonKey, string Key)
        {
            // An absent value name reads as "" and overwrites the row, so an import clears any
            // setting the registry lacks.
            SetValue(Key, commonKey.GetValue(Key, "").ToString());
        }
        // ---------------------------------------------------

        // ---------------------------------------------------
        // Прочитать сетевие пути из файла Param.ini
        // ---------------------------------------------------
        private void ReadPathFromParam()
        {
            // Without Param.ini nothing changes, and the user is told the import cannot be done.
            if (File.Exists(param_path))
            {
                INI iParam=new INI(param_path);

                // Row keys map to ini keys with other names, and this mapping must match the one
                // in bOK_Click. A missing ini key yields "" and clears the row.
                SetValue("UOPath", iParam.Read("Common", "sUOPath", ""));
                SetValue("UOMail", iParam.Read("Common", "sUOPostPath", ""));
                SetValue("NetPath", iParam.Read("Common", "sNetPath", ""));
                SetValue("NetMail", iParam.Read("Common", "sRezPostPath", ""));
                SetValue("UpdatePath", iParam.Read("Common", "sUpdatePath", ""));
                SetValue("DispMail", iParam.Read("Common", "sDispPostPath", ""));
            }
            else
                MessageBox.Show("Файл параметров (Param.ini) не найден. Возможно пакет установлен некорректно. Импорт данных невозможен.");
        }
        // ---------------------------------------------------
        // Получить значение
        // ---------------------------------------------------
        private string GetValue(string Key)
        {
            // Linear scan by key: the first match wins, and an unknown key gives "".
            foreach (DataRow mr in dt.Rows)
                if (mr["Key"].ToString() == Key)
                    return mr["Value"].ToString();
            return "";
        }
        // ---------------------------------------------------
        // Установить значение
        // ---------------------------------------------------
        private void SetValue(string Key, string Value)
        {
            // Updates the first row with this key. An unknown key gets a new row appended, with
            // its note taken from GetNote.
            foreach (DataRow mr in dt.Rows)
                if (mr["Key"].ToString() == Key)
                {
                    mr["Value"]=Value;
                    return;
                }
            AddRow(Key, Value);
        }

        // ---------------------------------------------------
        #endregion

        #region Операции со строками реестра
        // ---------------------------------------------------
        // Констуктор "описания" по ключу
        // ---------------------------------------------------
        private string GetNote(string Key)
        {
            // Any key outside the six known ones gets an empty note.
            switch ( Key)
	        {
                case "UOPath":
                    return "Ресурс учебного отдела";

                case "UOMail":
                    return "Ресурс обмена учебного отдела";

                case "NetPath":
                    return "Ресурс основного сервера";

                case "NetMail":
                    return "Ресурс резервных копий";

                case "UpdatePath":
                    return "Ресурс автоматического обновления приложений";

                case "DispMail":
                    return "Ресурс обмена диспетчерской";
            }
            return "";
        }
        // ---------------------------------------------------
        // Записать значения из таблицы в реестр и в файл Param.ini
        // ---------------------------------------------------
        private void bOK_Click(object sender, EventArgs e)
        {
            // Сохраняем сетевые пути в файле Param.ini
            try
            {
                // Only an existing Param.ini is updated, since INI.Write would create a missing
                // file. Each Write rereads and rewrites the whole file, six times in all.
                if (File.Exists(param_path))
                {
                    INI iParam = new INI(param_path);

                    iParam.Write("Common", "sUOPath", GetValue("UOPath"));
                    iParam.Write("Common", "sUOPostPath", GetValue("UOMail"));
                    iParam.Write("Common", "sNetPath", GetValue("NetPath"));
                    iParam.Write("Common", "sRezPostPath", GetValue("NetMail"));
                    iParam.Write("Common", "sUpdatePath", GetValue("UpdatePath"));
                    iParam.Write("Common", "sDispPostPath", GetValue("DispMail"));
                }
            }
            catch (Exception ex)
            {
                // Errors here are reported, and the registry save still runs because each store is
                // saved in its own try block.
                MessageBox.Show("При сохранении параметров в файл Param.ini произошла ошибка! \r\n"+ex.Message);
            }
            // Сохраняем сетевые пути в реестре (если есть права)
            RegistryKey key=null;
            RegistryKey Common_key=null;
            try
            {
                // CreateSubKey opens or creates the key with write access under HKLM. Without
                // write rights it throws, and the catch below reports the error.
                key = Registry.LocalMachine.CreateSubKey("Software\\MM&IS Laboratory\\Setup");
                if( key!=null)
                    Common_key = key.CreateSubKey("Common");
                if (Common_key != null)
                {
                    // Registry value names are the row keys themselves.
                    Common_key.SetValue("UOPath", GetValue("UOPath"));
                    Common_key.SetValue("UOMail", GetValue("UOMail"));
                    Common_key.SetValue("NetPath", GetValue("NetPath"));
                    Common_key.SetValue("NetMail", GetValue("NetMail"));
                    Common_key.SetValue("UpdatePath", GetValue("UpdatePath"));
                    Common_key.SetValue("DispMail", GetValue("DispMail"));
                }
            }
            catch (Exception ex)
            {
                // After either message the form still closes with DialogResult.OK, which the
                // designer sets on bOK.
                MessageBox.Show("При сохранении параметров в реестр произошла ошибка! \r\n" + ex.Message);
            }
        }
        // ---------------------------------------------------
        #endregion
    }
}
