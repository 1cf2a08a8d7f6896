/*
 * Builds a workspace around one dsSOLBEFEN dataset, plds, and fills its reference tables either
 * from the server or, when offline, from fixed rows written by the FillDirectory methods. Every
 * constructor first adjusts number and date formats on the current thread, then picks a source: a
 * plan file dispatched by extension, a plan loaded by ID, or a dataset with optional handbooks.
 * ChkConnect sets the offline flag, and loadAllHandbooks reads it to choose between
 * OnlineLoadHandbooks and FillAllHandBooks, so the connection check has to run before handbooks
 * load. Every constructor except the parameterless one overwrites Global.cnn.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System.Windows.Forms;
using System.Threading;
using System.Globalization;

namespace SOLBEFEN
{
    public partial class clsWorkSpace : IDisposable
    {
        internal Msg MsgBox; // internal: Visual Basic files that import clsWorkSpace bind MsgBox(...) to Interaction.MsgBox

        /// <summary>Hands the workspace the function its messages go to (MsgBox, which those files cannot name).</summary>
        public void SetMsgBox(Msg msg)
        {
            MsgBox = msg;
        }

        public Update Upd;
        /// <summary>
        /// Defaults lie one folder above Global.GetMyLocation; constructors that take dbfile,
        /// dnlfile or dngfile replace a default only when the argument is non-empty, so dngfile
        /// stays empty unless supplied.
        /// </summary>
        private string dbfile = Global.GetMyLocation + "\\..\\CompetenceTbl.mdb";
        private string dnlfile = Global.GetMyLocation + "\\..\\DepNames.dat";
        private string dngfile = "";
        /// <summary>
        /// Public and overwritten by ChkConnect, so a constructor given offline false still ends
        /// with true when Global.ChkConnect reports no connection; loadAllHandbooks reads it to
        /// pick the handbook source.
        /// </summary>
        public bool offline = false;
        private bool bAllCmpt = false;
        /// <summary>
        /// Set only by CreateWorkSpace; the file, ID and parameterless constructors leave it at 0.
        /// </summary>
        private float ost = 0;
        /// <summary>
        /// Cache behind AppInfo, built on first read and reused until the setter replaces it.
        /// </summary>
        private PlAppInfo appinfo;
        private List<Plan.clsPlans> list_plans; //листы планов
        private List<int> ParIds;
        /// <summary>
        /// Every constructor leaves this non-null: the file, ID and parameterless ones create a new
        /// dataset, and CreateWorkSpace creates one when given null.
        /// </summary>
        public dsSOLBEFEN plds { get; private set; }
        /// <summary>
        /// Builds on a new dataset through CreateWorkSpace, always with eduprog 1.
        /// </summary>
        public clsWorkSpace(bool loadHandbook, int eduform = 0, float ost = 0, 
            string dbfile = "", string dnlfile = "", string dngfile = "", 
            bool offline = false, SqlConnection cnn = null)
        {
             CreateWorkSpace(null, loadHandbook, eduform, 1, ost, dbfile, dnlfile, dngfile, offline, cnn);
        }

        /// <summary>
        /// Keeps the caller's dataset when non-null; Dispose disposes it too, so the caller should
        /// not rely on it after disposing the workspace.
        /// </summary>
        public clsWorkSpace(dsSOLBEFEN plds,
            bool loadHandbook, int eduform = 0, float ost = 0, 
            string dbfile = "", string dnlfile = "", string dngfile = "", bool offline = false, SqlConnection cnn = null)
        {
            CreateWorkSpace(plds, loadHandbook, eduform, 1, ost, dbfile, dnlfile, dngfile, offline, cnn);
        }

        /// <summary>
        /// Same as the constructor below with treeview false.
        /// </summary>
        public clsWorkSpace(string file, bool loadHandbook, 
            string dbfile = "", string dnlfile = "", string dngfile = "", 
            bool offline = false, SqlConnection cnn = null) : this(file, loadHandbook, false, dbfile, dnlfile, dngfile,offline,cnn)
        {
        }
        

        /// <summary>
        /// Loads a plan from a file: checks the connection unless offline is requested, reads the
        /// file through RUPInfo, loads handbooks for its education form and program if asked, then
        /// imports the plan by file extension.
        /// </summary>
        public clsWorkSpace(string file,
            bool loadHandbook, bool treeview,
            string dbfile = "", string dnlfile = "", string dngfile = "",
           bool offline = false, SqlConnection cnn = null)
        {
            SetInvariantCulture();
            Global.cnn = cnn;
            plds = new dsSOLBEFEN();
            this.offline = offline;
            if (!offline)
                ChkConnect();
            if (dbfile != "")
                this.dbfile = dbfile;
            if (dnlfile != "")
                this.dnlfile = dnlfile;
            if (dngfile != "")
                this.dngfile = dngfile;
            // RUPInfo supplies the education form, program, GOS value and military flag for the
            // handbooks, and the parsed document for the XML imports; on FError the constructor
            // stops, leaving plds empty.
            RUPInfo rupinfa = new RUPInfo(file, null, false, false);
            if (rupinfa.FError)
            {
                // When MsgBox has not been set, the error is not shown at all.
                if (MsgBox != null) MsgBox("Ошибка", rupinfa.Message, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            // rupinfa.GOS is passed as the ost argument.
            if (loadHandbook)
                loadAllHandbooks(false, rupinfa.EduForm, rupinfa.EduProg, rupinfa.GOS, rupinfa.Military);
            // Lower-casing makes the match case-insensitive: "Plan.PLX" gives ".plx" and goes to
            // LoadFromFile, ".osf" goes to ImportXML_SPO, and any other extension, including none,
            // goes to ImportXML_VPO.
            string ext = System.IO.Path.GetExtension(file).ToLower();
            if (ext == ".plx")
                LoadFromFile(file, treeview);
            else if (ext == ".onf" || ext == ".osf" || ext == ".zsf")
                ImportXML_SPO(file, rupinfa.Document);
            else
                ImportXML_VPO(file, rupinfa.Document);
        }

        /// <summary>
        /// Loads the plan with loadChildren true.
        /// </summary>
        public clsWorkSpace(int ID, SqlConnection cnn=null)
            : this(ID, true, cnn)
        {
        }

        /// <summary>
        /// Loads a stored plan by ID from the server; when ChkConnect finds no connection it
        /// returns with an empty dataset and no handbooks.
        /// </summary>
        public clsWorkSpace(int ID, bool loadChildren, SqlConnection cnn =null)
        {
            SetInvariantCulture();
            Global.cnn = cnn;
            plds = new dsSOLBEFEN();
            ChkConnect();
            if (offline)
                return;
            // Switched off before loading, so the plan's rows load without the dataset's
            // constraints being checked.
            plds.EnforceConstraints = false;
            loadPlanByID(ID, loadChildren, false);
            // Skipped when loadPlanByID left no plan row; otherwise handbooks load online
            // directly, with КодУровняОбразования as eduform and ТипГОСа as ost, since offline is
            // false at this point.
            if (PRow != null)
                OnlineLoadHandbooks(true, (int)Global.GetValueIsDBNull(PRow["КодУровняОбразования"]), Global.GetValueIsDBNull(PRow["ТипГОСа"]));
        }
            
        /// <summary>
        /// Sets only the culture and an empty dataset; there is no connection check, so offline
        /// stays false, and Global.cnn is untouched.
        /// </summary>
        public clsWorkSpace()
        {
            SetInvariantCulture();
            plds = new dsSOLBEFEN();
        }

        /// <summary>
        /// Shared by the first two constructors: stores ost and the connection, keeps or creates
        /// the dataset, checks the connection unless offline, applies non-empty file paths, and
        /// loads handbooks with mil false.
        /// </summary>
        private void CreateWorkSpace(dsSOLBEFEN plds,
            bool loadHandbook, int eduform = 0, int eduprog = 1, float ost = 0, 
            string dbfile = "", string dnlfile = "", string dngfile = "", 
            bool offline = false, SqlConnection cnn = null)
        {
            SetInvariantCulture();
            this.ost = ost;
            Global.cnn = cnn;
            this.plds = plds;
            if (this.plds == null)
                this.plds = new dsSOLBEFEN();
            this.offline = offline;
            if (!offline)
                ChkConnect();
            if (dbfile != "")
                this.dbfile = dbfile;
            if (dnlfile != "")
                this.dnlfile = dnlfile;
            if (dngfile != "")
                this.dngfile = dngfile;
            if (loadHandbook)
                loadAllHandbooks(false, eduform, eduprog, ost, false);
         }

        /// <summary>
        /// Adjusts the current thread's culture: when "3.5" parses, it only forces a space group
        /// separator and the dd.MM.yyyy short date; otherwise CorrectFormatException replaces the
        /// culture.
        /// </summary>
        private void SetInvariantCulture()
        {
            try
            {
                // Probe only: Convert.ToSingle uses the current culture, so a culture that rejects
                // "3.5" throws FormatException here and reaches the catch.
                double number = Convert.ToSingle("3.5");
                if (Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator != " ")
                    Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = " ";
                if (Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern != "dd.MM.yyyy")
                    Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "dd.MM.yyyy";
            }
            catch (Exception ex)
            {
                // The bool result is ignored, so an exception of another type leaves the culture
                // as it was and is not rethrown.
                CorrectFormatException(ex);
            }
        }

        /// <summary>
        /// Disposes plds whether this workspace created it or received it from the caller.
        /// </summary>
        public void Dispose()
        {
            if (plds != null) 
                plds.Dispose();
        }

        /// <summary>
        /// Returns false, changing nothing, unless ex is an InvalidOperationException, a
        /// FormatException, or an InvalidCastException wrapping a FormatException; .NET throws
        /// InvalidOperationException when a read-only culture's formats are written.
        /// </summary>
        bool CorrectFormatException(Exception ex)
        {
            if (ex.GetType() != typeof(System.InvalidOperationException) &&
                ex.GetType() != typeof(System.InvalidCastException) && ex.GetType() != typeof(System.FormatException))
                return false;
            if (ex.GetType() == typeof(System.InvalidCastException))
                if (ex.InnerException.GetType() != typeof(System.FormatException))
                    return false;
            // The replacement is ru-Ru with a point as decimal separator, so "3.5" then parses as
            // 3.5, plus the same group separator and date pattern that SetInvariantCulture sets.
            CultureInfo ci = new CultureInfo("ru-Ru");
            ci.NumberFormat.NumberGroupSeparator = " ";
            ci.NumberFormat.NumberDecimalSeparator = ".";
            ci.DateTimeFormat.ShortDatePattern = "dd.MM.yyyy";
            Thread.CurrentThread.CurrentCulture = ci;
            return true;
        }

        /// <summary>
        /// Stores the opposite of Global.ChkConnect in offline and returns true when connected.
        /// </summary>
        public bool ChkConnect()
        {
            offline = !Global.ChkConnect();
            return !offline;
        }

        /// <summary>
        /// Built once from PRow and PParamRow on first read; later changes to those rows are not
        /// reflected until the setter stores a new value or null.
        /// </summary>
        public PlAppInfo AppInfo
        {
            get
            {
                if (appinfo == null)
                {
                    dsSOLBEFEN.ПланыRow plrow = PRow;
                    dsSOLBEFEN.ПараметрыПланаRow pprow = PParamRow;
                    // Each field falls back to a fixed value: the two version numbers when the
                    // plan row is missing or its stored value is not positive, the header when
                    // RUPHeader is empty, and the file name to empty text; the time is taken when
                    // the cache is filled.
                    appinfo = new PlAppInfo(
                        (plrow != null && (int)Global.GetValueIsDBNull(plrow["НомерВерсииПриложения"]) > 0) ? (int)Global.GetValueIsDBNull(plrow["НомерВерсииПриложения"]) : 40166,
                        (plrow != null && (int)Global.GetValueIsDBNull(plrow["MinAppVersion"]) > 0) ? (int)Global.GetValueIsDBNull(plrow["MinAppVersion"]) : 40207,
                        (pprow != null && pprow["RUPHeader"].ToString() != "") ? pprow["RUPHeader"].ToString() : "рабочий учебный план", //заголовок
                        plrow != null ? plrow["ИмяФайла"].ToString() : "",
                        DateTime.Now);
                }
                return appinfo;
            }
            set { appinfo = value; }
        }

        /// <summary>
        /// Null until the first AddPlan call.
        /// </summary>
        public List<Plan.clsPlans> Plans 
        {
            get
            {
                return list_plans;
            }
        }

        /// <summary>
        /// Appends without checking IDs, so duplicates are allowed, and GetPlanTitul returns the
        /// first one added.
        /// </summary>
        public void AddPlan(Plan.clsPlans plan)
        {
            if (list_plans == null)
                list_plans = new List<Plan.clsPlans>();
            list_plans.Add(plan);
            return;
        }

        /// <summary>
        /// Linear search by ID; returns null when no plan was added or none matches.
        /// </summary>
        public Plan.clsPlans GetPlanTitul(int ID)
        {
            if (Plans == null)
                return null;
            foreach (Plan.clsPlans plan in Plans)
                if (plan.ID == ID)
                    return plan;
            return null;
        }

        public bool ShowAllCmpt
        {
            get { return bAllCmpt; }
            set { bAllCmpt = value; }
        }

    #region handbooks
        /// <summary>
        /// Chooses the source by the offline flag: offline fills built-in rows and ignores
        /// loadChildren, while online loads from the server and ignores eduprog and mil.
        /// </summary>
        private void loadAllHandbooks(bool loadChildren, int eduform, int eduprog, float ost,bool mil)
        {

            if (offline)
            {
                FillAllHandBooks(eduform, eduprog, ost, mil);
                return;
            }
            OnlineLoadHandbooks(loadChildren, eduform, ost);
        }

        /// <summary>
        /// Loads each handbook in order, recording the step name in tb; the first uncaught failure
        /// skips every later step and reports which one failed. Филиалы loads before Факультеты,
        /// and Факультеты before Кафедры, because the recovery code looks parents up in those
        /// tables.
        /// </summary>
        private void OnlineLoadHandbooks(bool loadChildren, int eduform, float ost)
        {
            // Commits pending changes in the system tables before reloading them.
            AcceptSysHandbooks();
            string tb = "";
            try
            {
                tb = "Уровень образования";
                Plan.clsEduLevel.LoadEduLevel(plds);
                tb = "ОП и профили";
                // clsEduLevel runs before loadOOP; SortOOP then reorders the loaded list with the
                // same eduform and ost.
                loadOOP(loadChildren, eduform, ost);
                SortOOP(eduform, ost);
                tb = "Формы обучения";
                Plan.clsEduForm.LoadEduForm(plds);
                tb = "Программа подготовки";
                Plan.clsEduProgramm.LoadEduProgramm(plds);
                tb = "Уровень_образования";
                Plan.clsPlTypes.LoadPlTypes(plds);
                tb = "Филиалы";
                Plan.clsFilial.LoadFilials(plds);
                tb = "Факультеты";
                // A failure here does not stop loading: each faculty whose Код_филиала matches no
                // loaded Филиалы row has that link set to DBNull, and loading continues with
                // Кафедры.
                try
                {
                    Plan.clsFacultet.LoadFacultets(plds);
                }
                catch
                {
                    //скорее всего нет филиалов и ссылка должна быть нулевая
                    foreach (dsSOLBEFEN.ФакультетыRow fac in plds.Факультеты)
                        if (!fac.IsКод_филиалаNull() && plds.Филиалы.FindByКод_филиала(fac.Код_филиала) == null)
                            fac["Код_филиала"] = System.DBNull.Value;
                }
                tb = "Кафедры";
                // Same recovery for Кафедры: links to a Код_Факультета missing from Факультеты
                // become DBNull.
                try
                {
                    Plan.clsKafedra.LoadKafedry(plds);
                }
                catch
                {
                    foreach (dsSOLBEFEN.КафедрыRow kaf in plds.Кафедры)
                        if (!kaf.IsКод_ФакультетаNull() && plds.Факультеты.FindByКод(kaf.Код_Факультета) == null)
                            kaf["Код_Факультета"] = System.DBNull.Value;
                }
                tb = "Должностные лица";
                Plan.clsPersons.LoadAllPersons(plds, true);
                tb = "Типы работ";
                Plan.clsWorkTypes.LoadWorkTypes(plds);
                tb = "Типы часов";
                Plan.clsHoursTypes.LoadHoursTypes(plds);
                tb = "Типы объектов";
                Plan.clsUnitsType.LoadUnitsType(plds);
                tb = "Типы блоков";
                Plan.clsBlockTypes.LoadBlockTypes(plds);
                tb = "Виды практик";
                Plan.clsPracticeVid.LoadPracticeVid(plds);
                tb = "Виды объектов";
                Plan.clsUnitsVid.LoadUnitsVid(plds);
                tb = "Виды работ";
                Plan.clsWorkVid.LoadWorkVid(plds);
                tb = "База подготовки";
                Plan.clsEduBase.LoadEduBase(plds);
                tb = "Внешние сотрудники";
                Plan.clsPersons.LoadExternalOfficials(plds);
                tb = "Требования";
                // Runs last; clsFGOSData fills a missing Зет from the zet column or from
                // clsWorkSpace.Plan.isZet.
                Plan.clsFGOSData.LoadRequirenments(plds);
                
            }
            catch (Exception ex)
            {
                // After the message, Global.CheckConstrainsText is asked about plds, and any
                // non-empty result is shown in a second message; the exception is not rethrown.
                MessageBox.Show("Произошла ошибка загрузки справочников/строка:"+tb+"\r\nСейчас будет произведена проверка структуры\r\nПодробности:\r\n"+  ex.Message);
                string strsda = Global.CheckConstrainsText(plds);
                if (strsda != "")
                    MessageBox.Show(strsda);
            }
        }

        /// <summary>
        /// Сброс изменений в таблицах
        /// </summary>
        void AcceptSysHandbooks()
        {
            // AcceptChanges turns added and modified rows of these twelve tables into unchanged
            // rows and drops deleted ones, so only rows changed afterwards count as pending.
            foreach (System.Data.DataTable dt in new List<DataTable>
                                                    {plds.УровеньОбразования, 
                                                    plds.ФормаОбучения,
                                                    plds.ПрограммаПодготовки,
                                                    plds.Уровень_образования,
                                                    plds.СправочникТипаРабот,
                                                    plds.СправочникТипаЧасов,
                                                    plds.СправочникТипОбъекта,
                                                    plds.СправочникТипБлока,
                                                    plds.СправочникВидыПрактик,
                                                    plds.СправочникВидОбъекта,
                                                    plds.СправочникВидыРабот,
                                                    plds.СправочникБазы})
                dt.AcceptChanges();
        }

        private void loadOOP(bool loadChildren,int eduform, float ost)
        {
            // Passes the whole workspace, not only plds, to clsOOP.LoadOOP.
            Plan.clsOOP.LoadOOP(this, loadChildren,eduform,ost);
        }

        void loadSUnits(bool create_obj)
        {
            // Falls back to FillSUnits only when the load leaves СтруктурныеЕдиницы empty.
            Plan.clsStructUnits.LoadAllStructUnits(this);
            if (plds.СтруктурныеЕдиницы.Count == 0)
                FillSUnits();
        }
        void loadSUTypes(bool create_obj)
        {
            // Same fallback for ТипыСтрЕд through FillSUType.
            Plan.clsStructUnitsType.LoadStructUnitsType(plds);
            if (plds.ТипыСтрЕд.Count == 0)
                FillSUType();
        }

        /// <summary>
        /// Offline counterpart of OnlineLoadHandbooks: writes the level table first, imports OOP
        /// through ImportOOPFromMDB and sorts it, then fills Кафедры and the fixed tables, with
        /// requirements last.
        /// </summary>
        void FillAllHandBooks(int eduform, int eduprog, float ost, bool mil)
        {
            FillDirectoryEduLevel();
            // Called with null and false as its last two arguments; FillHandBook's "ООП" case
            // passes true instead.
            ImportOOPFromMDB(eduform, ost, eduprog, mil, null, false);
            SortOOP(eduform, ost);
            FillKaf(false);
            FillDirectoryTypeBlock();
            FillDirectoryTypeObject();
            FillDirectoryVidObject();
            FillDirectoryVidPr();
            FillDirectoryTypeWorks();
            FillDirectoryViewWorks();
            FillDirectoryTypeHours();
            FillDirectoryPlanType();
            FillDirectoryPlanFormO();
            FillDirectoryBase();
            FillDirectoryEduProgramm();
            FillDirectoryRequirenments(null, false);
        }

        /// <summary>
        /// Refills one table chosen by its name; an unknown name does nothing. eduform, eduprog,
        /// ost and mil matter only for "ООП", which, unlike in FillAllHandBooks, is not followed by
        /// SortOOP.
        /// </summary>
        public void FillHandBook(string namehb, int eduform = 0, int eduprog = 0,float ost = 0, bool mil = false)
        {
            switch (namehb)
            {
                case "УровеньОбразования":
                    FillDirectoryEduLevel();
                    break;
                case "ООП":
                    ImportOOPFromMDB(eduform, ost, eduprog, mil, null, true);
                    break;
                case "Кафедры":
                    FillKaf(false);
                    break;
                case "СправочникТипБлока":
                    FillDirectoryTypeBlock();
                    break;
                case "СправочникТипОбъекта":
                    FillDirectoryTypeObject();
                    break;
                case "СправочникВидОбъекта":
                    FillDirectoryVidObject();
                    break;
                case "СправочникВидыПрактик":
                    FillDirectoryVidPr();
                    break;
                case "СправочникТипаРабот":
                    FillDirectoryTypeWorks();
                    break;
                case "СправочникВидыРабот":
                    FillDirectoryViewWorks();
                    break;
                case "СправочникТипаЧасов":
                    FillDirectoryTypeHours();
                    break;
                case "ПланыТипы":
                    FillDirectoryPlanType();
                    break;
                case "ФормаОбучения":
                    FillDirectoryPlanFormO();
                    break;
                case "СправочникБазы":
                    FillDirectoryBase();
                    break;
                case "ПрограммаПодготовки":
                    FillDirectoryEduProgramm();
                    break;
            }
        }

        /// <summary>
        /// Each FillDirectory method adds its rows without looking for existing ones, so it expects
        /// an empty table; calling it twice repeats every Код.
        /// </summary>
        private void FillDirectoryTypeBlock()
        {
            dsSOLBEFEN.СправочникТипБлокаRow rw = null;
            rw = plds.СправочникТипБлока.NewСправочникТипБлокаRow();
            rw.Код = 1;
            rw.Название = "главный";
            rw.ИзООП = true;
            plds.СправочникТипБлока.AddСправочникТипБлокаRow(rw);

            rw = plds.СправочникТипБлока.NewСправочникТипБлокаRow();
            rw.Код = 2;
            rw.Название = "базовая";
            rw.ИзООП = true;
            plds.СправочникТипБлока.AddСправочникТипБлокаRow(rw);

            rw = plds.СправочникТипБлока.NewСправочникТипБлокаRow();
            rw.Код = 3;
            rw.Название = "вариативная";
            rw.ИзООП = true;
            plds.СправочникТипБлока.AddСправочникТипБлокаRow(rw);

            rw = plds.СправочникТипБлока.NewСправочникТипБлокаRow();
            rw.Код = 4;
            rw.Название = "комплексная";
            rw.ИзООП = true;
            plds.СправочникТипБлока.AddСправочникТипБлокаRow(rw);

            rw = plds.СправочникТипБлока.NewСправочникТипБлокаRow();
            rw.Код = 5;
            rw.Название = "неопределенная";
            rw.ИзООП = false;
            plds.СправочникТипБлока.AddСправочникТипБлокаRow(rw);

            // AcceptChanges marks the built-in rows unchanged, so they do not count as pending
            // changes.
            plds.СправочникТипБлока.AcceptChanges();
        }

        /// <summary>
        /// Rows are added in the order 2, 3, 4, 1, 5, 6, so table order differs from Код order;
        /// Составляющий is false only for Код 1 and 5.
        /// </summary>
        private void FillDirectoryTypeObject()
        {
            dsSOLBEFEN.СправочникТипОбъектаRow rw = null;
            rw = plds.СправочникТипОбъекта.NewСправочникТипОбъектаRow();
            rw.Код = 2;
            rw.Название = "Дисциплины";
            rw.Составляющий = true;
            plds.СправочникТипОбъекта.AddСправочникТипОбъектаRow(rw);

            rw = plds.СправочникТипОбъекта.NewСправочникТипОбъектаRow();
            rw.Код = 3;
            rw.Название = "Практики (НИР)";
            rw.Составляющий = true;
            plds.СправочникТипОбъекта.AddСправочникТипОбъектаRow(rw);

            rw = plds.СправочникТипОбъекта.NewСправочникТипОбъектаRow();
            rw.Код = 4;
            rw.Название = "Контроль";
            rw.Составляющий = true;
            plds.СправочникТипОбъекта.AddСправочникТипОбъектаRow(rw);

            rw = plds.СправочникТипОбъекта.NewСправочникТипОбъектаRow();
            rw.Код = 1;
            rw.Название = "Модули";
            rw.Составляющий = false;
            plds.СправочникТипОбъекта.AddСправочникТипОбъектаRow(rw);

            rw = plds.СправочникТипОбъекта.NewСправочникТипОбъектаRow();
            rw.Код = 5;
            rw.Название = "Блоки по выбору";
            rw.Составляющий = false;
            plds.СправочникТипОбъекта.AddСправочникТипОбъектаRow(rw);

            rw = plds.СправочникТипОбъекта.NewСправочникТипОбъектаRow();
            rw.Код = 6;
            rw.Название = "ГИА";
            rw.Составляющий = true;
            plds.СправочникТипОбъекта.AddСправочникТипОбъектаRow(rw);

            plds.СправочникТипОбъекта.AcceptChanges();
        }

        /// <summary>
        /// Three rows, Код 1 to 3, each with only Наименование set.
        /// </summary>
        private void FillDirectoryVidObject()
        {
            dsSOLBEFEN.СправочникВидОбъектаRow rw = null;
            rw = plds.СправочникВидОбъекта.NewСправочникВидОбъектаRow();
            rw.Код = 1;
            rw.Наименование = "Базовая";
            plds.СправочникВидОбъекта.AddСправочникВидОбъектаRow(rw);
            rw = plds.СправочникВидОбъекта.NewСправочникВидОбъектаRow();
            rw.Код = 2;
            rw.Наименование = "Выборная";
            plds.СправочникВидОбъекта.AddСправочникВидОбъектаRow(rw);
            rw = plds.СправочникВидОбъекта.NewСправочникВидОбъектаRow();
            rw.Код = 3;
            rw.Наименование = "Альтернативная";
            plds.СправочникВидОбъекта.AddСправочникВидОбъектаRow(rw);
            plds.СправочникВидОбъекта.AcceptChanges();
        }

        /// <summary>
        /// Codes are neither consecutive nor sorted: 6, 8, 7, 15, 16, 22, 72, 77, 78, each with its
        /// own Префикс.
        /// </summary>
        void FillDirectoryVidPr()
        {
            dsSOLBEFEN.СправочникВидыПрактикRow rw = null;
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 6;
            rw.Наименование = "Учебная практика";
            rw.Префикс = "У";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 8;
            rw.Наименование = "Научно-исследовательская работа";
            rw.Префикс = "Н";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 7;
            rw.Наименование = "Производственная практика";
            rw.Префикс = "П";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 15;
            rw.Наименование = "Подготовка и/или защита ВКР";
            rw.Префикс = "Д";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 16;
            rw.Наименование = "Подготовка и/или сдача государственных экзаменов";
            rw.Префикс = "Г";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 22;
            rw.Наименование = "Обучающий симуляционный курс";
            rw.Префикс = "С";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 72;
            rw.Наименование = "Преддипломная практика";
            rw.Префикс = "Пд";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 77;
            rw.Наименование = "Подготовка выпускной квалификационной работы";
            rw.Префикс = "Дп";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            rw = plds.СправочникВидыПрактик.NewСправочникВидыПрактикRow();
            rw.Код = 78;
            rw.Наименование = "Подготовка к государственному экзамену";
            rw.Префикс = "Гп";
            plds.СправочникВидыПрактик.AddСправочникВидыПрактикRow(rw);
            plds.СправочникВидыПрактик.AcceptChanges();
        }

        /// <summary>
        /// Отображать is set to false for Код 6, 7 and 8 only; the other rows keep the column's
        /// default.
        /// </summary>
        private void FillDirectoryTypeWorks()
        {
            dsSOLBEFEN.СправочникТипаРаботRow rw = null;
            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 1;
            rw.Название = "лекционный";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);
            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 2;
            rw.Название = "семинарский";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);
            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 3;
            rw.Название = "мелкогрупповой";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 4;
            rw.Название = "индивидуальный";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 5;
            rw.Название = "самостоятельная работа";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 6;
            rw.Название = "часы на контроль";
            rw.Отображать = false;
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);
            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 7;
            rw.Название = "форма контроля";
            rw.Отображать = false;
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 8;
            rw.Название = "специальный";
            rw.Отображать = false;
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 9;
            rw.Название = "неопределенный";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 10;
            rw.Название = "часы на аттестацию (в период ТО)";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            rw = plds.СправочникТипаРабот.NewСправочникТипаРаботRow();
            rw.Код = 11;
            rw.Название = "часы на аттестацию (в период ПА или экз.сессий)";
            plds.СправочникТипаРабот.AddСправочникТипаРаботRow(rw);

            plds.СправочникТипаРабот.AcceptChanges();
        }

    #endregion
    }
}
