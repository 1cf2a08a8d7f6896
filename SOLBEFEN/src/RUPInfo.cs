/*
 * Reads an education plan file as XML and extracts its header figures: application version, level
 * code (EduForm), program, form of study, standard (GOS), year and the counts of courses,
 * semesters, sessions and week elements. A constructor first obtains the XmlDocument, either the
 * one passed in or one built by loadXDoc, and then CreateRupInfo runs either the full reader
 * ReadInfo or the lighter ReadInfoMini. Both readers start with SetDefValue and then branch on
 * which root element the document holds: //Document, //Документ/План, a DataSet-style //Документ,
 * or //Планы. The checks in the readers do not throw for format problems; they set FError and
 * Message.
 */
using System;
using System.Linq;
using System.Xml;
using System.IO;

namespace SOLBEFEN
{
    /// <summary>
    /// Results are exposed through read-only properties, and their private setters are used only
    /// inside this class. Form of study is kept in two fields, i_formtype and s_formtype, and
    /// FormType and FormTypeStr derive whichever one is missing.
    /// </summary>
    public class RUPInfo
    {
        /// <summary>
        /// AppVersion threshold for OldVer. Files whose AppVersion is below this value take the
        /// older cycle-attribute path in ReadInfo.
        /// </summary>
        int MinNewAppVersion = 2000; //если версия в файле выше - значит благополучно читается в любом случае (в том числе - и военные планы)
        string s_text_error = "";
        private int i_formtype;
        private string s_formtype="";
        private int i_countC;
        public int CountI { get; private set; }
        public int CountS { get; private set; }
        public int CountD { get; private set; }
        /// <summary>
        /// Parsed document shared by both readers and exposed through Document. It stays available
        /// after the constructor's file stream is closed.
        /// </summary>
        private XmlDocument xdoc;
        private bool b_flag_error;
        /// <summary>
        /// Set only when the DataSet branch of a reader succeeds, and reported through NewDS.
        /// </summary>
        private bool b_newstruct;

        /// <summary>
        /// Opens the file read-only even when xml_doc is supplied, so a missing file still throws
        /// here. In that case the stream is not read, and only the file name is used to pick
        /// branches by extension.
        /// </summary>
        public RUPInfo( string file, XmlDocument xml_doc = null, bool mini = false, bool isNewDS = false)
        {
            // The using block closes the file once both loading and reading are done. The
            // constructed object keeps only the parsed XmlDocument.
            using (FileStream fs = new FileStream(file, FileMode.Open, FileAccess.Read))
            {
                string filename = Path.GetFileName(file);
                if (xml_doc == null)
                {
                    loadXDoc(fs, filename, ref b_flag_error, ref s_text_error, file);
                }
                else
                    xdoc = xml_doc;

                // The bare file name, not the full path, is what the readers use for their
                // extension checks (.OSF, .ZSF, .ONF, .PLM, .PLUX and so on).
                CreateRupInfo(filename, mini, isNewDS);
            }
        }

        /// <summary>
        /// Works like the file constructor but reads from a caller-owned stream that is not
        /// disposed here. Because filename is also passed as the path argument to loadXDoc, the COM
        /// branch for .PLM/.PLI/.PLZ receives this name rather than the stream contents.
        /// </summary>
        public RUPInfo( Stream stream, string filename, XmlDocument xml_doc = null, bool mini = false, bool isNewDS = false)
        {

            if (xml_doc == null)
            {
                loadXDoc(stream, filename, ref b_flag_error, ref s_text_error, filename);
            }
            else
                xdoc = xml_doc;

            CreateRupInfo(filename, mini, isNewDS);
        }

        /// <summary>
        /// The mini reader fills only the level, program, form and year fields, while the full
        /// reader also derives the standard and all counts and validates them. isNewDS matters only
        /// to the mini reader.
        /// </summary>
        private void CreateRupInfo(string filename, bool mini = false, bool isNewDS = false)
        {
                if (mini)
                    ReadInfoMini(filename, isNewDS, ref b_flag_error, ref s_text_error);
                else
                    ReadInfo(filename, ref b_flag_error, ref s_text_error);
        }

        /// <summary>
        /// Resets every parsed field, including the error flag and message, before a reader runs.
        /// An error recorded by loadXDoc is therefore replaced by the reader's own checks. With an
        /// empty document every XPath lookup misses, so the structure error is what remains.
        /// MinAppVersion is not reset here.
        /// </summary>
        private void SetDefValue()
        {
            AppVersion = 0;
            AppName = "";
            AppDate = "";
            SpecCode = "";
            Year = "";
            GOS = 0;
            MagM3 = false;
            Military = false;
            EduForm = 0;
            EduProg = 0;
            i_formtype = 0;
            s_formtype = "";
            CountI = 0;
            CountS = 0;
            CountD = 0;
            s_text_error = "";
            b_flag_error = false;
            b_newstruct = false;
        }

        /// <summary>
        /// Keeps its initializer value unless ReadInfo's DataSet branch finds a MinAppVersion
        /// attribute.
        /// </summary>
        public int MinAppVersion { get; private set; } = 20001; //минимальная версия - теоретически читается всеми
        public string AppName { get; private set; } = "";
        public int AppVersion { get; private set; }
        public string AppDate { get; private set; } = "";
        public string SpecCode { get; private set; } = "";
        public string Year { get; private set; } = "";
        public float GOS { get; private set; }
        public bool MagM3 { get; private set; }
        public bool Military { get; private set; }
        public int EduForm { get; private set; }
        public int EduProg { get; private set; }
        /// <summary>
        /// Prefers the numeric code. When it is 0, the code is derived from the lowercased text
        /// form: "заочная" gives 2, "очно-заочная" gives 3, and anything else, including an empty
        /// string, gives 1.
        /// </summary>
        public int FormType
        {
            get { if (i_formtype == 0)
                {
                    if (s_formtype == "заочная")
                        return 2;
                    if (s_formtype == "очно-заочная")
                        return 3;

                    return 1;
                }
                return i_formtype; }
        }

        /// <summary>
        /// The inverse of FormType. When no text was read, the code maps back to text, so
        /// i_formtype 3 gives "очно-заочная" and codes 0 or 1 give "очная".
        /// </summary>
        public string FormTypeStr
        {
            get
            {
                if (s_formtype=="")
                {
                    if (i_formtype == 2)
                        return "заочная";
                    if (i_formtype == 3)
                        return "очно-заочная";
                    return "очная";
                }
                return s_formtype;
            }
        }

        public int CountC { get { return i_countC; } }
        public XmlDocument Document { get { return xdoc; } }
        public bool FError { get { return b_flag_error; } }
        public string Message { get { return s_text_error; } }

        /// <summary>
        /// True when AppVersion is below 2000 and AppName does not contain "Military". For example,
        /// AppVersion 1999 with AppName "Plans" gives true, while the same version with "Military
        /// Plans" gives false. The .PLM/.PLI/.PLZ branch forces AppVersion to 1998 so that this
        /// becomes true.
        /// </summary>
        public bool OldVer { get { return (AppVersion < MinNewAppVersion && (!AppName.Contains("Military"))); } }

        public bool NewDS { get { return b_newstruct; } }


        //проверка структуры файла
        private void loadXDoc(Stream stream, string filename, ref bool fflag_err, ref string err_txt, string file_path = "")
        {
            // A new document is created on every call. On a load failure, xdoc stays empty rather
            // than null.
            xdoc = new XmlDocument();
            // A null resolver stops XmlDocument from fetching external DTDs or entities while
            // loading.
            xdoc.XmlResolver = null;
            // These three extensions are not parsed as XML. They are converted by an external COM
            // component, and the stream argument is ignored on this path.
            if (Path.GetExtension(filename).ToUpper() == ".PLM" || Path.GetExtension(filename).ToUpper() == ".PLI" || Path.GetExtension(filename).ToUpper() == ".PLZ") //формат ГОСа, который не смогу прочитать
            {
                object o_plans = null;

                try
                {
                    // Late-bound COM creation by ProgID. If the ProgID is not registered,
                    // GetTypeFromProgID returns null and CreateInstance throws, which lands in the
                    // catch below.
                    o_plans = Activator.CreateInstance(Type.GetTypeFromProgID("MainplsDll.PlanyS"));
                    // Calls GetXMLFromFile on the COM object with the path and expects an XML
                    // string back. A non-string result fails the cast and is also caught.
                    object ressas = o_plans.GetType().InvokeMember("GetXMLFromFile", System.Reflection.BindingFlags.InvokeMethod, null, o_plans, new object[] { file_path });
                    xdoc.LoadXml((string)ressas);
                }
                catch
                {
                    fflag_err = true;
                    err_txt = "Невозможно добавить РУП \"" + file_path + "\". Библиотека MainplsDll.dll отсутствует или недоступна.\r\nИнфо: формат файлов *.pli, *.plm, *.plz является устаревшим. Чтение таких файлов возможно только с установленным пакетом GosInsp или его коммерческих аналогов (пакеты Планы, Планы-мини и др.),т.к. для чтения используется библиотека MainplsDll.dll, входящая в их состав.";
                }
            }
            else
            {
                try
                {
                    // Rewinds because the stream may already have been read. A non-seekable stream
                    // throws here and is reported as an unknown format.
                    stream.Position = 0;
                    xdoc.Load(stream);
                }
                catch(Exception ex)
                {
                    fflag_err = true;
                    err_txt = "Файл имеет неизвестный формат! Сбой при чтении данных." + ex.Message;
                }
            }
        }

        //чтение данных
        private void ReadInfo(string filename, ref bool fflag_err, ref string err_txt)
        {
            // Clears all fields first so that an instance never mixes values from earlier reads.
            SetDefValue();

            if (xdoc == null)
                return;

            //Считаем, что если файлы для приложения 4 - то они по старому ГОС-у
            if (Path.GetExtension(filename).ToUpper() == ".OSF")
            {
                // Presets derived from the extension alone. Later branches overwrite these values
                // only where the document supplies them, so in the //Document branch they act as
                // defaults for missing attributes.
                i_formtype = 1;
                EduForm = 4;    //apirant inputofpo
                EduProg = 1;
                GOS = 3;
                i_countC = 11;
                CountI = 2;
                CountD = 6;
            }
            else if (Path.GetExtension(filename).ToUpper() == ".ZSF")
            {
                i_formtype = 2;
                EduForm = 4;    //apirant inputofpo
                EduProg = 1;
                GOS = 3;
                i_countC = 11;
                CountI = 1;
                CountD = 6; 
            }
            else if (Path.GetExtension(filename).ToUpper() == ".ONF")
            {
                i_formtype = 1;
                EduForm = 6;    //spo
                EduProg = 1;
                GOS = 3;
                i_countC = 5;
                CountI = 2;
                CountD = 6; 
            }


            // The four lookups overlap: //Документ also matches a 2.1 file. The branches below are
            // ordered, and the DataSet branch requires that //Документ/План is absent.
            XmlNode xndocument = xdoc.SelectSingleNode("//Документ/План"); //формат 2.1
            XmlNode xndocument2 = xdoc.SelectSingleNode("//Планы");        //формат 2.0
            XmlNode xndocument3 = xdoc.SelectSingleNode("//Документ");        //формат 3.0 (DataSet)
            XmlNode xndocument4 = xdoc.SelectSingleNode("//Document");        //формат FGOS-3

            // //Document takes priority over every other layout, and values are read only from
            // attributes that exist. FGOS4 is checked after FGOSPlus, so when both are "True" the
            // result is GOS 4.
            if (xndocument4 != null)
            {
                if (xndocument4.Attributes.GetNamedItem("OST") != null)
                    GOS = Global.GetValAttrib(xndocument4, "OST");
                if (xndocument4.Attributes.GetNamedItem("FGOSPlus") != null)
                {
                    if (Global.GetStrAttrib(xndocument4, "FGOSPlus") == "True" && GOS != 3.5)
                        GOS = 3.5f;
                }
                if (xndocument4.Attributes.GetNamedItem("FGOS4") != null)
                {
                    if (Global.GetStrAttrib(xndocument4, "FGOS4") == "True" && GOS != 4)
                        GOS = 4f;
                }

                xndocument4 = xdoc.SelectSingleNode("//Document//Title");        //формат FGOS-3
                if (xndocument4 != null)
                {
                    if (xndocument4.Attributes.GetNamedItem("countI") != null)
                        CountI = (int)Global.GetValAttrib(xndocument4, "countI");
                    // A Title with countI 1 and z_sem 1 ends up with CountI 2. Any other z_sem
                    // value leaves countI as read.
                    if (xndocument4.Attributes.GetNamedItem("z_sem") != null)
                        if (CountI == 1 && (int)Global.GetValAttrib(xndocument4, "z_sem") == 1)
                            CountI = 2;
                    if (xndocument4.Attributes.GetNamedItem("elements_in_week") != null)
                        CountD = (int)Global.GetValAttrib(xndocument4, "elements_in_week");
                    if (xndocument4.Attributes.GetNamedItem("elements_in_week") != null)
                        CountD = (int)Global.GetValAttrib(xndocument4, "elements_in_week");
                    // Only the exact strings "Очно-заочная" (3) and "Заочная" (2) are recognised.
                    // Any other ed_form value, including different letter case, gives 1.
                    if (xndocument4.Attributes.GetNamedItem("ed_form") != null)
                    {
                        string fvorm = Global.GetStrAttrib(xndocument4, "ed_form");
                        if (fvorm == "Очно-заочная")
                            i_formtype = 3;
                        else if (fvorm == "Заочная")
                            i_formtype = 2;
                        else
                            i_formtype = 1;
                    }
                    // The only way this branch changes EduProg. Otherwise the extension preset or
                    // the default 0 remains.
                    if (xndocument4.Attributes.GetNamedItem("SPO_level") != null)
                        if (Global.GetStrAttrib(xndocument4, "SPO_level") == "повышенный")
                            EduProg = 2;
                }
            }
            else if (xndocument == null & xndocument2 == null && xndocument3 == null)
            {
                // Reached when none of the four roots exists, including the empty document left by
                // a failed load. It returns before the course default and the final validation
                // run.
                fflag_err = true;
                err_txt = "Нарушена структура файла (Отсутствует элемент //Документ/План)! Сбой при чтении данных.";
                return;
            }
            else if (xndocument3 != null && xndocument == null) //формат 3.0 2019
            {
                //считываем заголовок файла:
                if (xndocument3.Attributes.GetNamedItem("MinAppVersion") != null)
                    MinAppVersion = (int)Global.GetValAttrib(xndocument3, "MinAppVersion");

                // The whole header is taken from attributes on the //Документ node. A failure
                // while reading or casting AppVersion is swallowed and leaves 0.
                try
                {
                    AppVersion = (int)Global.GetValAttrib(xndocument3, "AppVersion");
                }
                catch
                {
                    AppVersion = 0;
                }

                // GOS 0 from ТипГОСа is replaced with 3.5, so the DataSet branch cannot fail the
                // final check on GOS.
                GOS = Global.GetValAttrib(xndocument3, "ТипГОСа");
                if (GOS == 0)
                    GOS = 3.5f;
                
                // The float from GetValAttrib is truncated through short. A value such as 4.0
                // becomes 4.
                i_countC = (short)Global.GetValAttrib(xndocument3, "ЧислоКурсов");
                CountI = (short)Global.GetValAttrib(xndocument3, "СеместровНаКурсе");
                CountS = (int)Global.GetValAttrib(xndocument3, "СессийНаКурсе");
                CountD = (int)Global.GetValAttrib(xndocument3, "ЭлементовВНеделе"); 

                XmlNode node = null;

                // The plans table sits either directly under //Документ or inside a DataSet
                // diffgram wrapper. If the first child has any other name, node stays null and the
                // structure error below is raised.
                if (xndocument3.FirstChild.Name == "dsSOLBEFEN")
                    node = xndocument3["dsSOLBEFEN"]["Планы"]; //Таблица с командами
                else if (xndocument3.FirstChild.Name == "diffgr:diffgram")
                    node = xndocument3.FirstChild["dsSOLBEFEN"]["Планы"]; //Таблица с командами


                if (node == null)
                {
                    fflag_err = true;
                    err_txt = "Нарушена структура файла (Отсутствует элемент //Документ/dsSOLBEFEN/Планы)! Сбой при чтении данных.";
                    return;
                }

                // Newer files carry the level code directly. Older ones carry a plan-type code
                // that Global.EduFormOldToNew converts.
                if (node.Attributes.GetNamedItem("КодУровняОбразования") != null)
                    EduForm = (int)Global.GetValAttrib(node, "КодУровняОбразования");
                else
                    EduForm = Global.EduFormOldToNew((int)Global.GetValAttrib(node, "КодТипаПлана"));

                i_formtype = (int)Global.GetValAttrib(node, "КодФормыОбучения");
                EduProg = (int)Global.GetValAttrib(node, "КодПрограммы");

                Year = Global.GetStrAttrib(node,"УчебныйГод");
                // Marks the DataSet layout for NewDS. It is set only after the plans node has been
                // found.
                b_newstruct = true;
            }
            else if (xndocument != null)
            {

                // Lowercased so that the comparisons with "заочная" here and in FormType match
                // regardless of the file's letter case.
                s_formtype = Global.GetStrAttrib(xndocument, "ФормаОбучения").ToLower();
                XmlNode xnTitle = xdoc.SelectSingleNode("//Документ/План/Титул");
                if (xnTitle == null)
                {
                    fflag_err = true;
                    err_txt = "Нарушена структура файла (Отсутствует элемент //Документ/План/Титул)! Сбой при чтении данных.";
                    return;
                }
                // AppVersion, and with it OldVer, must be known before the branch below chooses
                // between the old and new cycle-attribute paths.
                AppVersion = (int)Global.GetValAttrib(xnTitle, "ВерсияПриложения");
                AppName = Global.GetStrAttrib(xnTitle, "Приложение");
                AppDate = Global.GetStrAttrib(xnTitle, "ДатаПриложения");
                Year = Global.GetStrAttrib(xnTitle, "ГодНачалаПодготовки");
                SpecCode = Global.GetStrAttrib(xnTitle, "ПоследнийШифр");

                // Overrides the version read from the title so that COM-converted files are
                // treated as old unless AppName contains "Military".
                if (Path.GetExtension(filename).ToUpper() == ".PLM" || Path.GetExtension(filename).ToUpper() == ".PLI" || Path.GetExtension(filename).ToUpper() == ".PLZ") //формат ГОСа, который не смогу прочитать
                    AppVersion = MinNewAppVersion - 2;

                // Maps the title's level letter to an EduForm code. The comments beside each case
                // give the level names.
                string c = Global.GetStrAttrib(xnTitle, "КодУровня");
                switch (c)
                {
                    case "S":
                        EduForm = 1;    // "Специалист";
                        break;
                    case "B":
                        EduForm = 2;    // "Бакалавр";
                        break;
                    case "M":
                        EduForm = 3;    // "Магистр";
                        break;
                    case "A":
                        EduForm = 7;    // "Аспирант";
                        break;
                    case "AS":
                        EduForm = 12;    // "АСПИРАНТСКИЙ"; //в СУРФЕ его нету, иначе он валится
                        break;
                    case "I":
                        EduForm = 11;   // "Интернатура";
                        break;
                    case "O":
                        EduForm = 10;    // "СПО";
                        break;
                    // An unknown level letter aborts the read. It returns before the course count
                    // and the final validation, leaving counts as set so far.
                    default:
                        fflag_err = true;
                        err_txt = "Неподдерживаемый формат данных! Загрузка плана невозможна.";
                        return;
                }


                // The old path reads the counts and then derives GOS and possibly a corrected
                // EduForm from the cycle abbreviations. The new path reads GOS and the program
                // code directly.
                if (OldVer)
                {
                    CountI = (short)Global.GetValAttrib(xnTitle, "СеместровНаКурсе");
                    CountS = (int)Global.GetValAttrib(xnTitle, "СессийНаКурсе");
                    CountD = (int)Global.GetValAttrib(xnTitle, "ЭлементовВНеделе");

                    // Zero counts get defaults by form. A "заочная" plan gets CountI 1 and CountS
                    // 3; other forms get CountI 2 and keep CountS.
                    if (s_formtype == "заочная")
                    {
                        if (CountI == 0)
                            CountI = 1;
                        if (CountS == 0)
                            CountS = 3;
                    }
                    else
                    {
                        if (CountI == 0)
                            CountI = 2;
                        if (CountS == 0)
                            CountS = 0;
                    }

                    // A missing or zero elements-per-week value defaults to 2, so old-format files
                    // never fail the final check on CountD.
                    if (CountD == 0)
                        CountD = 2;

                    // Seven slots indexed by cycle number minus one. Ном values outside 1 to 7 are
                    // ignored, and a repeated number keeps the last abbreviation.
                    string[] circles = new string[7];
                    foreach (XmlNode xn in xnTitle.ChildNodes)
                    {
                        if (xn.Name == "АтрибутыЦиклов")
                        {
                            foreach (XmlNode xnn in xn.ChildNodes)
                            {
                                // Cycle number 1 goes to slot 0. For example, Ном 3 with "Б3"
                                // stores "Б3" in circles[2].
                                int ind = (int)Global.GetValAttrib(xnn, "Ном");
                                if (ind > 0 && ind <= 7)
                                    circles[ind - 1] = Global.GetStrAttrib(xnn, "Абревиатура");
                            }
                        }
                    }

                    // For codes 1 to 3, GOS starts at 2 and only the first four slots are scanned.
                    // The first С- or Б-family abbreviation sets GOS 3 and the matching EduForm
                    // and stops the scan.
                    if (EduForm == 1 || EduForm == 2 || EduForm == 3)
                    {
                        GOS = 2;        //с 2 нули не считывались
                        for (int i = 0; i < 4; ++i)
                        {
                            if (circles[i] == "С1" || circles[i] == "С2" || circles[i] == "С3")
                            {
                                GOS = 3;
                                EduForm = 1;        // "Специалист";
                                break;
                            }
                            if (circles[i] == "Б1" || circles[i] == "Б2" || circles[i] == "Б3")
                            {
                                GOS = 3;
                                EduForm = 2;        // "Бакалавр";
                                break;
                            }
                            // An М-family match sets GOS 3 and EduForm 3 but stops the scan only
                            // on М3. For example, ["М1","Б2"] first sets EduForm 3 and then, at
                            // slot 1, EduForm 2.
                            if (circles[i] == "М1" || circles[i] == "М2" || circles[i] == "М3")
                            {
                                GOS = 3;
                                EduForm = 3;        // "Магистр";
                                if (circles[i] == "М3")
                                {
                                    MagM3 = true;
                                    break;
                                }
                            }
                        }
                    }
                    else if (EduForm == 7)
                    {
                        // For code 7, GOS becomes 3 if any of the first four slots holds one of
                        // the three listed abbreviations; otherwise it stays 2.
                        GOS = 2;
                        for (int i = 0; i < 4; ++i)
                        {
                            if (circles[i] == "ОД.А" || circles[i] == "П.А" || circles[i] == "ФД.А")
                            {
                                GOS = 3;
                            }
                        }
                    }

                }
                else //(!OldVer)
                {
                    // Any child of АтрибутыЦикловНов with cycle number 3 sets MagM3. Other numbers
                    // are ignored.
                    foreach (XmlNode xn in xnTitle.ChildNodes)
                    {
                        if (xn.Name == "АтрибутыЦикловНов")
                        {
                            foreach (XmlNode xnn in xn.ChildNodes)
                            {
                                //в старых планах специалиста и бакалавриата атрибутов не было. Достаточно проверить выкидыш
                                int ind = (int)Global.GetValAttrib(xnn, "Ном");
                                if (ind == 3)
                                    MagM3 = true;
                            }
                        }
                    }

                    CountI = (short)Global.GetValAttrib(xnTitle, "СеместровНаКурсе");
                    CountS = (int)Global.GetValAttrib(xnTitle, "СессийНаКурсе");
                    // A "заочная" plan without a session count gets 3, except for code 7, which
                    // keeps 0.
                    if (CountS == 0 && s_formtype == "заочная")
                    {
                        if (EduForm!=7) //так лучше / правильней
                            CountS = 3;
                    }
                    CountD = (int)Global.GetValAttrib(xnTitle, "ЭлементовВНеделе");
                    GOS = Global.GetValAttrib(xnTitle, "ТипГОСа");
                    // Military comes from the title flag equal to 1 or from a .PLUX extension,
                    // whichever holds.
                    Military = (Global.GetValAttrib(xnTitle, "Military") == 1) || Path.GetExtension(filename).ToUpper() == ".PLUX";

                    // Only program values 1 and 2 are mapped, to EduProg 3 and 4. Other values
                    // leave EduProg at its preset or 0.
                    int c_prog = (int)Global.GetValAttrib(xnTitle, "Программа");

                    if (c_prog == 1)
                        EduProg = 3;
                    else if (c_prog == 2)
                        EduProg = 4;

                    

                }

                // Runs only when no extension preset set the course count. It takes the number
                // from the schedule's children.
                if (i_countC == 0)
                {
                    XmlNode xnCourses = xdoc.SelectSingleNode("//Документ/План/Титул/ГрафикУчПроцесса");
                    if (xnCourses != null)
                    {
                        foreach (XmlNode xn in xnCourses.ChildNodes)
                        {
                            if (xn.Attributes.GetNamedItem("Ном") != null)
                            {
                                // The last child with a Ном attribute wins. With children numbered
                                // 1 to 4 the count is 4, while a non-numeric last Ном resets it to
                                // 0, and the EduForm default below then applies.
                                int.TryParse(xn.Attributes.GetNamedItem("Ном").Value, out  i_countC);
                            }

                        }
                    }
                }


            }
            else //формат 2.0
            {
                // The //Планы layout is given a fixed GOS of 3.5. The counts and level come
                // straight from root attributes.
                GOS = 3.5f;//(!OldVer)
                AppVersion = (int)Global.GetValAttrib(xndocument2, "НомерВерсииПриложения");
                AppName = Global.GetStrAttrib(xndocument2, "ИмяПриложения");
                AppDate = Global.GetStrAttrib(xndocument2, "ДатаВерсииПриложения");
                Year = Global.GetStrAttrib(xndocument2, "ГодОбучения");
                i_countC = (short)Global.GetValAttrib(xndocument2, "ЧислоКурсов");
                CountI = (short)Global.GetValAttrib(xndocument2, "ЧислоСеместров");//(!OldVer)
                CountS = (int)Global.GetValAttrib(xndocument2, "ЧислоСессий");//(!OldVer)

                if (xndocument2.Attributes.GetNamedItem("КодУровняОбразования") != null)
                    EduForm = (int)Global.GetValAttrib(xndocument2, "КодУровняОбразования");
                else
                    EduForm = Global.EduFormOldToNew((int)Global.GetValAttrib(xndocument2, "КодТипаПлана"));

                // Military is true for any non-empty military specialty value.
                Military = (Global.GetStrAttrib(xndocument2, "ВоеннаяСпециальность") != ""); //(!OldVer)
                EduProg = (int)Global.GetValAttrib(xndocument2, "КодПрограммы");

            }

            // Fills a course count still at 0 from the level code: 7 gives 6; 10, 11, 12 and 6
            // give 5; 13 gives 1; 4 gives 11; any other code gives 7. For example, EduForm 2
            // yields 7.
            if (i_countC == 0)
            {
                switch (EduForm)
                {
                    case 7:
                        i_countC = 6;
                        break;
                    case 10:
                    case 11:
                    case 12:
                        i_countC = 5;
                        break;
                    case 13:
                        i_countC = 1;
                        break;
                    case 4:
                        i_countC = 11;
                        break;
                    case 6:
                        i_countC = 5;
                        break;
                    default:
                        i_countC = 7;
                        break;
                }
            }

            // Final validation for every branch that did not return early. A zero standard, level,
            // semester count or elements-per-week value rejects the file.
            if (GOS == 0 || EduForm == 0 || CountI == 0 || CountD == 0)
            {
                fflag_err = true;
                err_txt = "Неподдерживаемый стандарт! Вероятно, открываемый файл сделан в соответствии с ГОС-2. Возможно открытие планов, сделаных только в соответствии с ФГОС!\nВозможное решение: откройте план в Excel-макете и измените параметры циклов, выбрав в меню Файл пункт Определить праметры циклов.\nВ открывшемся окне нажмите кнопку 'I ГОС-3' или 'M ГОС-3', в зависимости от типа плана, и подтвердите изменения нажатием ОК.";
                return;
            }

        }

        //чтение данных - мини
        private void ReadInfoMini(string filename, bool isNewDS, ref bool fflag_err, ref string err_txt)
        {
            // Lighter version of ReadInfo. It determines mainly level, program, form and year, and
            // validates only EduForm at the end.
            SetDefValue();

            if (xdoc == null)
                return;

            //Считаем, что если файлы для приложения 4 - то они по старому ГОС-у
            if (Path.GetExtension(filename).ToUpper() == ".OSF")
            {
                // Same extension presets as ReadInfo. In this reader they are also the only source
                // of the counts and GOS outside the //Document branch.
                i_formtype = 1;
                EduForm = 4;    //apirant
                EduProg = 1;
                GOS = 3;
                i_countC = 11;
                CountI = 2;
                CountD = 6;
            }
            else if (Path.GetExtension(filename).ToUpper() == ".ZSF")
            {
                i_formtype = 2;
                EduForm = 4;    //apirant
                EduProg = 1;
                GOS = 3;
                i_countC = 11;
                CountI = 1;
                CountD = 6;
            }
            else if (Path.GetExtension(filename).ToUpper() == ".ONF")
            {
                i_formtype = 1;
                EduForm = 6;    //spo
                EduProg = 1;
                GOS = 3;
                i_countC = 5;
                CountI = 2;
                CountD = 6;
            }


            XmlNode xndocument = xdoc.SelectSingleNode("//Документ/План"); //формат 2.1
            XmlNode xndocument2 = xdoc.SelectSingleNode("//Планы");        //формат 2.0
            XmlNode xndocument3 = xdoc.SelectSingleNode("//Документ");        //формат 3.0 (DataSet)
            XmlNode xndocument4 = xdoc.SelectSingleNode("//Document");        //формат FGOS-3

            // Identical //Document handling to ReadInfo. It takes priority over isNewDS.
            if (xndocument4 != null)
            {
                if (xndocument4.Attributes.GetNamedItem("OST") != null)
                    GOS = Global.GetValAttrib(xndocument4, "OST");
                if (xndocument4.Attributes.GetNamedItem("FGOSPlus") != null)
                {
                    if (Global.GetStrAttrib(xndocument4, "FGOSPlus") == "True" && GOS != 3.5)
                        GOS = 3.5f;
                }
                if (xndocument4.Attributes.GetNamedItem("FGOS4") != null)
                {
                    if (Global.GetStrAttrib(xndocument4, "FGOS4") == "True" && GOS != 4)
                        GOS = 4f;
                }

                xndocument4 = xdoc.SelectSingleNode("//Document//Title");        //формат FGOS-3
                if (xndocument4 != null)
                {
                    if (xndocument4.Attributes.GetNamedItem("countI") != null)
                        CountI = (int)Global.GetValAttrib(xndocument4, "countI");
                    if (xndocument4.Attributes.GetNamedItem("z_sem") != null)
                        if (CountI == 1 && (int)Global.GetValAttrib(xndocument4, "z_sem") == 1)
                            CountI = 2;
                    if (xndocument4.Attributes.GetNamedItem("elements_in_week") != null)
                        CountD = (int)Global.GetValAttrib(xndocument4, "elements_in_week");
                    if (xndocument4.Attributes.GetNamedItem("elements_in_week") != null)
                        CountD = (int)Global.GetValAttrib(xndocument4, "elements_in_week");
                    if (xndocument4.Attributes.GetNamedItem("ed_form") != null)
                    {
                        string fvorm = Global.GetStrAttrib(xndocument4, "ed_form");
                        if (fvorm == "Очно-заочная")
                            i_formtype = 3;
                        else if (fvorm == "Заочная")
                            i_formtype = 2;
                        else
                            i_formtype = 1;
                    }
                    if (xndocument4.Attributes.GetNamedItem("SPO_level") != null)
                        if (Global.GetStrAttrib(xndocument4, "SPO_level") == "повышенный")
                            EduProg = 2;
                }
            }
            else if (xndocument==null & xndocument2==null & xndocument3==null)
            {
                // Uses non-short-circuit &, but all three operands are plain null comparisons, so
                // the outcome matches ReadInfo's check.
                fflag_err = true;
                err_txt = "Нарушена структура файла (Отсутствует элемент //Документ/План)! Сбой при чтении данных.";
                return;
            }
            else if (isNewDS) //формат 3.0 2019
            {
                // Unlike ReadInfo, this branch is selected by the caller's isNewDS flag, not by
                // whether //Документ lacks a План child. For a 2.1 file passed with isNewDS true,
                // the first child is not one of the two expected names, so node stays null and the
                // structure error is raised.
                XmlNode node = null;

                if (xndocument3.FirstChild.Name == "dsSOLBEFEN")
                    node = xndocument3["dsSOLBEFEN"]["Планы"]; //Таблица с командами
                else if (xndocument3.FirstChild.Name == "diffgr:diffgram")
                    node = xndocument3.FirstChild["dsSOLBEFEN"]["Планы"]; //Таблица с командами

                if (node == null)
                {
                    fflag_err = true;
                    err_txt = "Нарушена структура файла (Отсутствует элемент //Документ/dsSOLBEFEN/Планы)! Сбой при чтении данных.";
                    return;
                }

                //выделяем данные для загрузки

                if (node.Attributes.GetNamedItem("КодУровняОбразования") != null)
                    EduForm = (int)Global.GetValAttrib(node, "КодУровняОбразования");
                else
                    EduForm = Global.EduFormOldToNew((int)Global.GetValAttrib(node, "КодТипаПлана"));

                // Reads only level, program, form code and year from the plans table. The counts
                // and GOS stay at their presets or 0.
                EduProg = (int)Global.GetValAttrib(node, "КодПрограммы");

                i_formtype = (int)Global.GetValAttrib(node, "КодФормыОбучения");
                Year = Global.GetStrAttrib(node,"УчебныйГод");
                b_newstruct = true;
            }
            else
            {
                //выделяем данные для загрузки
                if (xndocument != null)
                {
                    // Same title lookup as the full reader, but without counts, GOS or cycle
                    // attributes, and without the course-count fallback.
                    s_formtype = Global.GetStrAttrib(xndocument, "ФормаОбучения").ToLower();
                    XmlNode xnTitle = xdoc.SelectSingleNode("//Документ/План/Титул");
                    if (xnTitle == null)
                    {
                        fflag_err = true;
                        err_txt = "Нарушена структура файла (Отсутствует элемент //Документ/План/Титул)! Сбой при чтении данных.";
                        return;
                    }
                    AppVersion = (int)Global.GetValAttrib(xnTitle, "ВерсияПриложения");
                    AppName = Global.GetStrAttrib(xnTitle, "Приложение");
                    AppDate = Global.GetStrAttrib(xnTitle, "ДатаПриложения");
                    Year = Global.GetStrAttrib(xnTitle, "ГодНачалаПодготовки");
                    SpecCode = Global.GetStrAttrib(xnTitle, "ПоследнийШифр");

                    // Program mapping as in the full reader's new path, applied here to every 2.1
                    // file regardless of OldVer.
                    int c_prog = (int)Global.GetValAttrib(xnTitle, "Программа");

                    if (c_prog == 1)
                        EduProg = 3;
                    else if (c_prog == 2)
                        EduProg = 4;

                    if (Path.GetExtension(filename).ToUpper() == ".PLM" || Path.GetExtension(filename).ToUpper() == ".PLI" || Path.GetExtension(filename).ToUpper() == ".PLZ") //формат ГОСа, который не смогу прочитать
                        AppVersion = MinNewAppVersion - 2;

                    string c = Global.GetStrAttrib(xnTitle, "КодУровня");
                    switch (c)
                    {
                        case "S":
                            EduForm = 1;    // "Специалист";
                            break;
                        case "B":
                            EduForm = 2;    // "Бакалавр";
                            break;
                        case "M":
                            EduForm = 3;    // "Магистр";
                            break;
                        case "A":
                            EduForm = 7;    // "Аспирант";
                            break;
                        case "AS":
                            EduForm = 12;    // "АСПИРАНТСКИЙ"; //в СУРФЕ его нету, иначе он валится
                            break;
                        case "I":
                            EduForm = 11;   // "Интернатура";
                            break;
                        case "O":
                            EduForm = 10;    // "СПО";
                            break;
                        default:
                            fflag_err = true;
                            err_txt = "Неподдерживаемый формат данных! Загрузка плана невозможна.";
                            return;
                    }
                }
                else
                {
                    // //Планы layout: only the level code is read, directly or converted from the
                    // plan-type code.
                    if (xndocument2.Attributes.GetNamedItem("КодУровняОбразования") != null)
                        EduForm = (int)Global.GetValAttrib(xndocument2, "КодУровняОбразования");
                    else
                        EduForm = Global.EduFormOldToNew((int)Global.GetValAttrib(xndocument2, "КодТипаПлана"));
                }
            }
            // The only final check in this reader. It sets the flag without assigning a message.
            if (EduForm == 0)
            {
                fflag_err = true;
                return;
            }

        }

    }
}
