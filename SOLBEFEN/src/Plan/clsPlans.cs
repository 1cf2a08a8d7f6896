/*
 * Represents one plan held in the workspace dataset and drives its loading from and saving to SQL
 * Server. LoadById fills the plan row by Код, then its dependent tables, handing most of them to
 * the other plan classes. The static Save writes the Планы table and its dependent tables in two
 * passes: a deletion pass that runs broadly from dependent tables toward the plan parameters, then
 * an insert-and-update pass in roughly the opposite order, with progress reported through ws.Upd.
 * GraphFact lazily loads the plan's schedule through clsPlGraphs. GetIDComponent and
 * SetIDComponent keep a small list of IDs keyed by a work type and commission type pair.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using SOLBEFEN;
using System.Xml;

namespace SOLBEFEN.Plan
{
    public class clsPlans
    {
        /// <summary>
        /// Dataset taken from the workspace by the first constructor or given to the second; every
        /// load in this class fills its tables.
        /// </summary>
        public dsSOLBEFEN plds { get; private set; }
        /// <summary>
        /// The plan's row in Планы, set by the second constructor or by LoadById; ID, GraphFact and
        /// loadGraph read it.
        /// </summary>
        public dsSOLBEFEN.ПланыRow dataR;
        public dsSOLBEFEN.ПараметрыПланаRow dataRParam;
        public XmlNode nodeAPP;
        public clsWorkSpace ws { get; private set; }
        public bool yes_to_all = false, no_to_all = false;
        public bool ksr = true, fact_ctrl = true;
        /// <summary>
        /// Exposed through CxCData, which returns this same instance, so callers that change the
        /// returned list change the plan's list.
        /// </summary>
        private System.Collections.Generic.SortedList<int, string> CxC = new System.Collections.Generic.SortedList<int, string>();
        public bool MagM3 = false;
        /// <summary>
        /// Searched by the (GAKType, WorkType) pair in GetIDComponent and SetIDComponent.
        /// </summary>
        private System.Collections.Generic.List<GAKID> ID_GAK = new System.Collections.Generic.List<GAKID>();
        public bool DetailIGA = false;
        public int ID_Disc, ID_Module, ID_IGA;
        /// <summary>
        /// Backing field for GraphFact; loadGraph replaces it.
        /// </summary>
        private clsPlGraphs graf_fact;

        /// <summary>
        /// With addplan true the plan registers itself through ws.AddPlan before plds is taken from
        /// the workspace.
        /// </summary>
        public clsPlans(clsWorkSpace ws, bool addplan = true)
        {
            this.ws = ws;
            if (addplan)
            {
                ws.AddPlan(this);
            }
            plds = ws.plds;
        }


        /// <summary>
        /// This form sets no workspace, so ws stays null, and the members that hand ws on
        /// (loadSelectedPS, and loadGraph with GraphFact through it) pass null.
        /// </summary>
        public clsPlans(dsSOLBEFEN plds, dsSOLBEFEN.ПланыRow dataR, dsSOLBEFEN.ПараметрыПланаRow dataRParam)
        {
            this.plds = plds;
            this.dataR = dataR;
            this.dataRParam = dataRParam;
        }

        /// <summary>
        /// Reads Код of dataR, so dataR must be set first, either by the second constructor or by a
        /// LoadById that found the row.
        /// </summary>
        public int ID
        {
            get { return dataR.Код; }
        }

        public System.Collections.Generic.SortedList<int, string> CxCData
        {
            get { return CxC; }
        }

        /// <summary>
        /// A linear search returns the ID of the first entry matching both type_comis and code. A
        /// null or empty list, or no match, gives 0. After SetIDComponent(5, 2, 40),
        /// GetIDComponent(5, 2) returns 40 and GetIDComponent(5, 1) returns 0. A stored ID of 0
        /// reads the same as a missing entry.
        /// </summary>
        public int GetIDComponent(int code, int type_comis)
        {
            if (ID_GAK == null)
            {
                return (0);
            }
            if (ID_GAK.Count == 0)
            {
                return (0);
            };
            foreach (GAKID g in ID_GAK)
            {
                if ((g.GAKType == type_comis) && (g.WorkType == code))
                {
                    return (g.ID);
                }
            };
            return (0);
        }

        /// <summary>
        /// Keeps at most one entry per (code, type_comis) pair as long as entries are only added
        /// here. An existing match has its ID overwritten in place, which works because GAKID is a
        /// class. Otherwise a new entry is appended.
        /// </summary>
        public void SetIDComponent(int code, int type_comis, int value)
        {
            if (ID_GAK == null)
            {
                ID_GAK = new System.Collections.Generic.List<GAKID>();
            };
            foreach (GAKID g in ID_GAK)
            {
                if ((g.GAKType == type_comis) && (g.WorkType == code))
                {
                    g.ID = value;
                    return;
                }
            };
            GAKID gak = new GAKID();
            gak.GAKType = type_comis;
            gak.WorkType = code;
            gak.ID = value;
            ID_GAK.Add(gak);
        }
        /// <summary>
        /// On first use with no graph held, the getter loads one with its children through
        /// loadGraph(true).
        /// </summary>
        public clsPlGraphs GraphFact
        {
            get
            {
                if (graf_fact == null)
                {
                    this.loadGraph(true);
                }
                return (graf_fact);
            }
            // Setting keeps the plan row in step: a graph writes its ID into КодГрафика, and null
            // writes DBNull. dataR must be set.
            set
            {
                graf_fact = value;
                if (graf_fact != null)
                {
                    dataR.КодГрафика = graf_fact.ID;
                }
                else
                {
                    dataR["КодГрафика"] = DBNull.Value;
                }
            }
        }
        /// <summary>
        /// Fills Планы with the row whose Код is ID; if that row is not there afterwards, the
        /// method returns without setting dataR or loading anything else. Constraints on the
        /// dataset are switched off first so child rows can be filled without their related rows.
        /// The parameters, multiplicities, session norms, hidden work types and periods, profiles,
        /// contingent and graph are always loaded. Blocks, competences, units, persons, schedules,
        /// activities, professional standards and the optional tables are loaded only when
        /// loadChildren is true.
        /// </summary>
        public void LoadById(int ID, bool loadChildren)
        {
            plds.EnforceConstraints = false;
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da = new SqlDataAdapter(Global.GetSelectCommand(plds.Планы) +
                " WHERE Код = " + ID.ToString(), cnn);
            da.Fill(plds.Планы);
            if (plds.Планы.FindByКод(ID) == null) return;
            dataR = plds.Планы.FindByКод(ID);

            SqlDataAdapter da1 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПараметрыПлана) +
                " WHERE КодПлана = " + ID.ToString(), cnn);
            da1.Fill(plds.ПараметрыПлана);

            clsKratn.LoadKratn(plds, dataR);
            clsSesNorm.LoadSesNorm(plds, dataR);
            SqlDataAdapter da19 = new SqlDataAdapter(Global.GetSelectCommand(plds.СкрытьВидыРабот) +
    " WHERE КодПлана = " + ID.ToString(), cnn);
            da19.Fill(plds.СкрытьВидыРабот);
            SqlDataAdapter da20 = new SqlDataAdapter(Global.GetSelectCommand(plds.СкрытьПериод) +
" WHERE КодПлана = " + ID.ToString(), cnn);
            da20.Fill(plds.СкрытьПериод);

            SqlDataAdapter da2 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыПрофили) +
    " WHERE КодПлана = " + ID.ToString(), cnn);
            da2.Fill(plds.ПланыПрофили);

            clsPlContingent.LoadContingent(plds, dataR);
            // loadGraph reads dataR, so it must run after dataR is set. It receives loadChildren,
            // so the schedule is loaded to the same depth as the plan.
            this.loadGraph(loadChildren);

            if (loadChildren)
            {
                clsPlBlocks.LoadBlocks(plds, dataR);

                clsCompetences.LoadCompetencesForPlan(plds, dataR);

                clsPlUnits.LoadUnits(plds, dataR, loadChildren);



                // Competence–discipline links are not filtered by plan directly. They are chosen
                // through КодСтроки of the plan's ПланыСтроки rows, resolved on the server.
                SqlDataAdapter da5 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКомпетенцииДисциплины) +
                    " WHERE КодСтроки IN (Select Код From ПланыСтроки Where КодПлана = " + ID.ToString() + ")", cnn);
                da5.Fill(plds.ПланыКомпетенцииДисциплины);

                clsSpecFK.LoadSpecFK(plds, dataR, loadChildren);


                clsPlPersons.LoadPlPersons(plds, dataR);
                // Only this plan's links that have an official set are checked, since the dataset
                // may hold rows of other plans. Each official not yet in ДолжностныеЛица is
                // fetched by its own Код, so officials already loaded are not queried again.
                foreach (dsSOLBEFEN.ДолжЛица_ПланыRow r in plds.ДолжЛица_Планы.Select("КодПлана = " + ID.ToString() + " AND КодДолжЛица is not null"))
                {
                    if (plds.ДолжностныеЛица.FindByКод(r.КодДолжЛица) == null)
                    {
                        SqlDataAdapter da51 = new SqlDataAdapter(Global.GetSelectCommand(plds.ДолжностныеЛица) +
                                                " WHERE Код=" + r.КодДолжЛица.ToString(), cnn);
                        da51.Fill(plds.ДолжностныеЛица);
                   };
                };
                                

                clsSesGraf.LoadSesGraf(plds, dataR);

                // loadSelectedPS hands ws to Global.ImportPSFromDB after filling
                // ПланыПрофСтандарты. loadPSCmptLinks selects its links through the plan's
                // ПланыКомпетенции on the server.
                this.loadVZ();
                this.loadSelectedActivity();
                this.loadSelectedPS();
                this.loadPSCmptLinks();

                // An exception from any load in this block stops the loads after it in the block
                // and is caught and dropped, so LoadById still returns normally.
                try
                {
                    SqlDataAdapter da121 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКабинеты) +
                      " WHERE КодПлана = " + ID.ToString(), cnn);
                    da121.Fill(plds.ПланыКабинеты);

                    clsPredObr.LoadData(plds, dataR);
                    clsPadegi.LoadData(plds, dataR);
                    clsOPStruct.LoadData(plds, dataR);
                    clsPlPersons.LoadPlExternalOfficials(plds, dataR);
                    clsTracks.LoadTracks(plds, dataR);
                    clsOrgRequirenments.LoadOrgRequirenments(plds, dataR);
                    clsStudDesires.Load(plds, dataR);
                    clsTasksAndObjForVDObl.LoadData(plds, dataR);
                    PrintParams.Load(plds, dataR);
                    clsRUPDepartments.LoadData(plds, dataR);                    
                }
                catch {}


            }
        }

        /// <summary>
        /// Works on the whole ws.plds rather than a single plan. A null connection throws, and a
        /// closed one is opened. tname is reset to an empty string and then passed by reference to
        /// every save. The graphs are written first, deletions then upserts. The method returns
        /// true whenever no exception escapes.
        /// </summary>
        internal static bool Save(clsWorkSpace ws, SqlConnection cnn, SqlTransaction tnn, ref string tname)
        {
            if (cnn == null)
            {
                throw (new Exception("Строка подключения не определена! Операции с базой не могут быть осуществлены."));                
            }
            if (cnn.State != ConnectionState.Open)
            {
                cnn.Open();
            }

            dsSOLBEFEN plds = ws.plds;
            tname = "";
            try
            {

                clsPlGraphs.Save(plds, ref tname, true, cnn, tnn);
                clsPlGraphs.Save(plds, ref tname, false, cnn, tnn);
                // ws.Upd, when assigned, receives rising values from 25 to 60 as the save moves
                // on.
                if (ws.Upd != null) { ws.Upd(25); }
                // For each added or modified plan row, each referenced ООП, faculty, department,
                // organisation, subdivision or structural unit row that is itself Added is saved
                // first, so that row is written before Планы is saved below. The referenced row is
                // looked up in the dataset by its key and is expected to be there.
                foreach (dsSOLBEFEN.ПланыRow r in plds.Планы.Rows)
                {
                    // Global.SetUserInfo is applied to every plan row before its RowState is
                    // tested.
                    Global.SetUserInfo(r, false, true);
                    if ((r.RowState == DataRowState.Added) || (r.RowState == DataRowState.Modified))
                    {
                        if (!r.IsКодООПNull())
                            if (plds.ООП.FindByКод(r.КодООП).RowState == DataRowState.Added)
                            {
                                clsOOP.Save(plds, ref tname, false, cnn, tnn);
                            }

                        if (!r.IsКодФакультетаNull())
                            if (plds.Факультеты.FindByКод(r.КодФакультета).RowState == DataRowState.Added)
                            {
                                clsFacultet.Save(plds, ref tname, false, cnn, tnn);
                            }
                        if (!r.IsКодПрофКафедрыNull())
                            if (plds.Кафедры.FindByКод(r.КодПрофКафедры).RowState == DataRowState.Added)
                            {
                                clsKafedra.Save(plds, ref tname, false, cnn, tnn);
                            }
                        if (!r.IsКодОрганизацииNull())
                            if (plds.Филиалы.FindByКод_филиала(r.КодОрганизации).RowState == DataRowState.Added)
                            {
                                clsFilial.Save(plds, ref tname, false, cnn, tnn);
                            }
                        if (!r.IsКодПодразделенияNull())
                            if (plds.Филиалы.FindByКод_филиала(r.КодПодразделения).RowState == DataRowState.Added)
                            {
                                clsFilial.Save(plds, ref tname, false, cnn, tnn);
                            }
                        if (!r.IsКодСтрЕдиницыNull())
                            if (plds.СтруктурныеЕдиницы.FindByКод(r.КодСтрЕдиницы).RowState == DataRowState.Added)
                            {
                                clsStructUnits.Save(plds, ref tname, false, cnn, tnn);
                            }

                    }
                }
                if (ws.Upd != null) { ws.Upd(30); }

                // Deletion pass for the optional tables. An exception stops the rest of this block
                // and is caught and dropped, and the save goes on.
                try
                {
                    clsStudDesires.Save(plds, ref tname, true, cnn, tnn);
                    PrintParams.Save(plds, ref tname, true, cnn, tnn);
                    Global.Save(plds.ПланыНормативы, ref tname, true, cnn, tnn);
                    clsTasksAndObjForVDObl.Save(plds, ref tname, true, cnn, tnn);
                    clsOrgRequirenments.Save(plds, ref tname, true, cnn, tnn);
                    clsPlPersons.SaveExternalOfficials(plds, ref tname, true, cnn, tnn);
                    Global.Save(plds.ПланыКабинеты, ref tname, true, cnn, tnn);
                    clsPadegi.Save(plds, ref tname, true, cnn, tnn);
                    clsPredObr.Save(plds, ref tname, true, cnn, tnn);
                    clsOPStruct.Save(plds, ref tname, true, cnn, tnn);
                    clsRUPDepartments.Save(plds, ref tname, true, cnn, tnn);                    
                }
                catch { }
                // Deletion pass over the remaining dependent tables, ending with ПараметрыПлана,
                // broadly in the reverse of the order used after Планы is saved.
                Global.Save(plds.ПланыКомпетенцииПрофСтандарты, ref tname, true, cnn, tnn);
                Global.Save(plds.ПланыПрофСтандарты, ref tname, true, cnn, tnn);
                clsUnitsCmpt.Save(plds, ref tname, true, cnn, tnn);
                clsCompetences.Save(plds, ref tname, true, cnn, tnn);
                clsPlContingent.Save(plds, ref tname, true, cnn, tnn);
                clsSesGraf.Save(plds, ref tname, true, cnn, tnn);
                Global.Save(plds.ПланыВидыДеятельности, ref tname, true, cnn, tnn);
                Global.Save(plds.ВыбранныеВидыРабот, ref tname, true, cnn, tnn);
                clsPlPersons.Save(plds, ref tname, true, cnn, tnn);
                clsSpecFK.Save(plds, ref tname, true, cnn, tnn);
                clsPlUnits.Save(plds, ref tname, true, cnn, tnn);

                Global.Save(plds.ПланыПрофили, ref tname, true, cnn, tnn);

                clsPlBlocks.Save(plds, ref tname, true, cnn, tnn);

                Global.Save(plds.СкрытьПериод, ref tname, true, cnn, tnn);
                Global.Save(plds.СкрытьВидыРабот, ref tname, true, cnn, tnn);

                clsSesNorm.Save(plds, ref tname, true, cnn, tnn);
                clsKratn.Save(plds, ref tname, true, cnn, tnn);
                Global.Save(plds.ПараметрыПлана, ref tname, true, cnn, tnn);

                if (ws.Upd != null) { ws.Upd(35); }
                // Планы is saved after the deletion pass and before every dependent insert or
                // update that follows.
                Global.Save(plds.Планы, ref tname, false, cnn, tnn);
                if (ws.Upd != null) { ws.Upd(45); }
                Global.Save(plds.ПараметрыПлана, ref tname, false, cnn, tnn);

                clsKratn.Save(plds, ref tname, false, cnn, tnn);
                clsSesNorm.Save(plds, ref tname, false, cnn, tnn);
                Global.Save(plds.СкрытьВидыРабот, ref tname, false, cnn, tnn);
                Global.Save(plds.СкрытьПериод, ref tname, false, cnn, tnn);

                if (ws.Upd != null) { ws.Upd(55); }
                clsPlBlocks.Save(plds, ref tname, false, cnn, tnn);

                Global.Save(plds.ПланыПрофили, ref tname, false, cnn, tnn);

                clsPlUnits.Save(plds, ref tname, false, cnn, tnn);

                clsSpecFK.Save(plds, ref tname, false, cnn, tnn);
                // Person links with no official are deleted from the dataset before the links are
                // saved.
                DataRow[] ddel = plds.ДолжЛица_Планы.Select("КодДолжЛица is null");
                for (int i = ddel.Length - 1; i >= 0; i--)
                {
                    ddel[i].Delete();
                }
                // If any link points to an official row still in Added state, the officials table
                // is saved once through clsPersons.Save before the links. The loop stops at the
                // first such link.
                foreach (dsSOLBEFEN.ДолжЛица_ПланыRow r in plds.ДолжЛица_Планы.Rows)
                {
                    if (!r.IsКодДолжЛицаNull())
                        if (plds.ДолжностныеЛица.FindByКод(r.КодДолжЛица).RowState == DataRowState.Added)
                        {
                            clsPersons.Save(plds, ref tname, false, cnn, tnn);
                            break;
                        }
                }
                clsPlPersons.Save(plds, ref tname, false, cnn, tnn);
                if (ws.Upd != null) { ws.Upd(60); }
                Global.Save(plds.ВыбранныеВидыРабот, ref tname, false, cnn, tnn);
                // Same pattern for activities: clsActivity.Save runs once when any plan activity
                // refers to an Added ВидыДеятельности row, before the plan's activity links are
                // saved.
                foreach (dsSOLBEFEN.ПланыВидыДеятельностиRow r in plds.ПланыВидыДеятельности.Rows)
                {
                    if (!r.IsКодВидаДеятельностиNull())
                        if (plds.ВидыДеятельности.FindByКод(r.КодВидаДеятельности).RowState == DataRowState.Added)
                        {
                            clsActivity.Save(plds, ref tname, false, cnn, tnn);
                            break;
                        }
                }
                Global.Save(plds.ПланыВидыДеятельности, ref tname, false, cnn, tnn);

                clsSesGraf.Save(plds, ref tname, false, cnn, tnn);

                clsPlContingent.Save(plds, ref tname, false, cnn, tnn);

                clsCompetences.Save(plds, ref tname, false, cnn, tnn);
                clsUnitsCmpt.Save(plds, ref tname, false, cnn, tnn);
                Global.Save(plds.ПланыПрофСтандарты, ref tname, false, cnn, tnn);
                Global.Save(plds.ПланыКомпетенцииПрофСтандарты, ref tname, false, cnn, tnn);
                

                // Upserts of the optional tables, in the reverse of their deletion order. An
                // exception stops the rest of this block and is caught and dropped.
                try
                {
                    Global.Save(plds.ПланыКабинеты, ref tname, false, cnn, tnn);
                    clsPredObr.Save(plds, ref tname, false, cnn, tnn);
                    clsPadegi.Save(plds, ref tname, false, cnn, tnn);
                    clsOPStruct.Save(plds, ref tname, false, cnn, tnn);
                    clsPlPersons.SaveExternalOfficials(plds, ref tname, false, cnn, tnn);
                    clsOrgRequirenments.Save(plds, ref tname, false, cnn, tnn);
                    clsTasksAndObjForVDObl.Save(plds, ref tname, false, cnn, tnn);
                    Global.Save(plds.ПланыНормативы, ref tname, false, cnn, tnn);
                    PrintParams.Save(plds, ref tname, false, cnn, tnn);
                    clsStudDesires.Save(plds, ref tname, false, cnn, tnn);
                    clsRUPDepartments.Save(plds, ref tname, false, cnn, tnn);
                }
                catch { }
            }
            catch (Exception)
            {
                throw;
            }

            return (true);
        }

        /// <summary>
        /// Fills ВыбранныеВидыРабот by КодПлана; ID reads dataR, so the plan row must already be
        /// set.
        /// </summary>
        private void loadVZ()
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da6 = new SqlDataAdapter(Global.GetSelectCommand(plds.ВыбранныеВидыРабот) +
                    " WHERE КодПлана = " + ID.ToString(), cnn);
            da6.Fill(plds.ВыбранныеВидыРабот);
        }

        /// <summary>
        /// Fills ПланыВидыДеятельности with this plan's rows by КодПлана.
        /// </summary>
        private void loadSelectedActivity()
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da7 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыВидыДеятельности) +
                    " WHERE КодПлана = " + ID.ToString(), cnn);
            da7.Fill(plds.ПланыВидыДеятельности);
        }

        private void loadPMActivity()
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da8 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыВидыДеятельностиМодули) +
                    " WHERE КодПлана = " + ID.ToString(), cnn);
            da8.Fill(plds.ПланыВидыДеятельности);
        }

        /// <summary>
        /// Fills the plan's professional-standard links, then hands the workspace to
        /// Global.ImportPSFromDB.
        /// </summary>
        private void loadSelectedPS()
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da9 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыПрофСтандарты) +
                    " WHERE КодПлана = " + ID.ToString(), cnn);
            da9.Fill(plds.ПланыПрофСтандарты);
            SOLBEFEN.Global.ImportPSFromDB(ws);
        }

        /// <summary>
        /// Selects standard links by КодКомпетенции of the plan's ПланыКомпетенции rows, a subquery
        /// resolved on the server.
        /// </summary>
        private void loadPSCmptLinks()
        {
            SqlConnection cnn = Global.cnn;
            SqlDataAdapter da10 = new SqlDataAdapter(Global.GetSelectCommand(plds.ПланыКомпетенцииПрофСтандарты) +
                    " WHERE КодКомпетенции IN (Select Код From ПланыКомпетенции Where ПланыКомпетенции.КодПлана = " + ID.ToString() + ")", cnn);
            da10.Fill(plds.ПланыКомпетенцииПрофСтандарты);
        }

         /// <summary>
         /// Replaces any held graph with a new clsPlGraphs built on ws. It loads the graph by the
         /// plan's КодГрафика value, which is passed through Global.GetValueIsDBNull and cast to
         /// int.
         /// </summary>
         private void loadGraph(bool loadChildren)
        {
            graf_fact = new clsPlGraphs(ws);
            graf_fact.LoadById((int)Global.GetValueIsDBNull(dataR["КодГрафика"]), loadChildren);
        }
    }
    /// <summary>
    /// Entry of ID_GAK: one ID per pair of GAKType and WorkType. Because this is a class,
    /// SetIDComponent changes entries in place.
    /// </summary>
    public class GAKID
    {
        public int ID;
        public int GAKType;
        public int WorkType;
    }
}
