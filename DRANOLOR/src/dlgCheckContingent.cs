using System;
using System.Windows.Forms;
using SOLBEFEN;
using System.Data;
using DevExpress.XtraGrid.Views.BandedGrid;

namespace DRANOLOR
{   
    public partial class dlgCheckContingent : DevExpress.XtraEditors.XtraForm
    {
        private DataRow[] plans = null;
        private CheckParam chparam = null;
        private clsWorkSpace lonely_ws = null;
        private bool is_check = true;
        private dsRole rds = null;

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TabControl tabControl1;
        private System.Windows.Forms.TabPage tGeneral;
        private System.Windows.Forms.CheckBox chkEqualsCtg_Plan_Dek;
        private System.Windows.Forms.CheckBox chkContingent_Plan;
        private System.Windows.Forms.TabPage tPractice;
        private System.Windows.Forms.CheckBox chkContingentPract;
        private System.Windows.Forms.TabPage tGIA;
        private System.Windows.Forms.TabPage tKP;
        private System.Windows.Forms.CheckBox chkContingentGIA;
        private System.Windows.Forms.CheckBox chkContingentKP;
        private System.Windows.Forms.CheckBox chkEqualsWeekPract;
        internal DevExpress.XtraGrid.GridControl gcPractices;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvPractices;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn clNamePr;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn3;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn4;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn5;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn BandedGridColumn6;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditDays;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit rimeName;
        internal DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit RepositoryItemCheckEdit1;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditVidPr;
        internal DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit RepositoryItemPictureEdit1;
        internal DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit RepositoryItemLookUpEditKafNum;
        internal DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit rimeDName;
        internal DevExpress.XtraGrid.Views.Grid.GridView gridView2;
        private System.Windows.Forms.CheckBox chkCountInGroup;
        private System.Windows.Forms.CheckBox chkContingent_Dek;
        private System.Windows.Forms.NumericUpDown numMaxStudInGr;
        private System.Windows.Forms.CheckBox chkEqualsKafKP;
        private System.Windows.Forms.CheckBox chkNotDistrKP;
        private System.Windows.Forms.NumericUpDown numMaxStudKafKP;
        private System.Windows.Forms.CheckBox chkMaxStudKafKP;
        private System.Windows.Forms.CheckBox chkEqualsKafPract;
        private System.Windows.Forms.CheckBox chkShowDiffPract;
        private System.Windows.Forms.CheckBox chkNotDistrPract;
        private System.Windows.Forms.CheckBox chkOnlyWithCont;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn1;
        internal DevExpress.XtraGrid.GridControl gcGIA;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridView gvGIA;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn2;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn7;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn8;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn9;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn10;
        internal DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn11;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem bbiStart;
        private DevExpress.XtraBars.BarButtonItem bbiSaveSett;
        private DevExpress.XtraBars.BarButtonItem bbiLoadSett;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraBars.BarEditItem barProgress;
        private DevExpress.XtraEditors.Repository.RepositoryItemProgressBar progressBar;
        private System.Windows.Forms.CheckBox chkNotDistrGIAComis;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn12;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn13;
        private System.Windows.Forms.CheckBox chkCountGIAWork;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn14;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn15;
        private DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit repositoryItemSpinEdit1;
        private DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn bandedGridColumn16;
        private System.Windows.Forms.GroupBox gbKP;
        private System.Windows.Forms.CheckBox chkNoDataKP;
        private System.Windows.Forms.GroupBox gbKPMove;
        private System.Windows.Forms.RadioButton rbKPIgnoreIfExist;
        private System.Windows.Forms.RadioButton rbKPDelIfExist;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.CheckBox chkMoveKafAndCont;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Panel pMaxStInGr;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel4;
        private System.Windows.Forms.CheckBox chkNotDistrComisVEx;
        private System.Windows.Forms.CheckBox chkNotDistrComisGos;
        private System.Windows.Forms.CheckBox chkNotDistrComisVKR;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.GroupBox gbContEquals;
        private System.Windows.Forms.RadioButton rbContNoRealStud;
        private System.Windows.Forms.RadioButton rbContRealStud;
        private System.Windows.Forms.CheckBox chkContingentSpec;
        private System.Windows.Forms.CheckBox chkNormGIAWork;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandHoursGIA;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand2;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand3;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand4;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand5;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand11;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand10;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand12;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand13;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand6;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand7;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand8;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBand9;
        private System.Windows.Forms.Button bUnSelAllPr;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.Button bUnSelAllGIA;
        private System.Windows.Forms.CheckBox chkGIAKafFromPlan;
        private System.Windows.Forms.Panel pGIA_KafRule;
        private System.Windows.Forms.RadioButton rbGIAKafFromPlan;
        private System.Windows.Forms.RadioButton rbGIAKafFromTitle;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.CheckBox chkNormPractice;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandHours;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandName;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnStud;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnStudInW;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnGroup;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandOnGroupInW;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand gridBandT;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand bandPrDate;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand bandPrBegin;
        private DevExpress.XtraGrid.Views.BandedGrid.GridBand bandPrEnd;
        
        public dlgCheckContingent(DataRow[] plans, bool is_check, CheckParam chparam=null)    //общее окно для обоих распределителей
        {
            InitializeComponent();
            this.plans = plans;
            this.chparam = chparam;
            this.is_check = is_check;
            RunDesigner();
        }
        public dlgCheckContingent(clsWorkSpace ws, bool is_check, CheckParam chparam = null)    //общее окно для обоих распределителей (для одного плана
        {
            InitializeComponent();
            lonely_ws = ws;
            this.chparam = chparam;
            this.is_check = is_check;
            RunDesigner();
        }
        public CheckParam GetParam { get { return chparam; } }
        private void RunDesigner()
        {
            if (rds == null)
            {
                rds = new dsRole();
                Global.GetRoles(rds);
            }
            // Exactly one source of plans is used: the plans array from the first constructor or
            // lonely_ws from the second. The other stays null, and StartOperation returns at once
            // if both are null.
            clsWorkSpace ws;
            bool hideKP = false;
            // Access rights are applied only in single-plan mode, because only there is a PRow to
            // check. With a list of plans every tab stays visible, whatever the rights on each
            // plan.
            if (lonely_ws != null && lonely_ws.PRow!=null)
            {
                clsFunctions cf = Global.AccessPlan(lonely_ws.PRow, rds);
                hideKP = cf.HideKP;
                if (cf.HideContingent) tabControl1.TabPages.Remove(tGeneral);
                if (cf.HidePractice) tabControl1.TabPages.Remove(tPractice);
                if (cf.HideGIA) tabControl1.TabPages.Remove(tGIA);
                // The coursework tab holds both the coursework options and the special-control
                // contingent option. The whole tab is removed only when both are hidden; otherwise
                // only the hidden part's controls are made invisible.
                if (cf.HideKP || cf.HideSpec) 
                {
                    if (cf.HideKP && cf.HideSpec) tabControl1.TabPages.Remove(tKP);
                    else {
                        chkContingentSpec.Visible = !cf.HideSpec;
                        chkNoDataKP.Visible = !cf.HideKP;
                        gbKP.Visible = !cf.HideKP;
                        gbKPMove.Visible = !cf.HideKP;
                    }
                }
            }
            chkContingent_Plan.Visible = is_check;      // на этапе распределения скрываем внутриплановые настройки
            chkContingent_Dek.Visible = is_check;
            pMaxStInGr.Visible = is_check;
            chkEqualsWeekPract.Visible = is_check;
            // These visibility settings run after the access-rights block. The coursework groups
            // keep the HideKP restriction applied above.
            gbKP.Visible = is_check && !hideKP;
            gbKPMove.Visible = !is_check && !hideKP;
            gbContEquals.Visible = !is_check;
            chkNotDistrGIAComis.Visible = is_check;
            chkNotDistrComisVKR.Visible = !is_check;
            chkNotDistrComisGos.Visible = !is_check;
            chkNotDistrComisVEx.Visible = !is_check;
            pGIA_KafRule.Visible = !is_check;
            chkGIAKafFromPlan.Visible = !is_check;
            SetEnableGIATbl();
            SetEnablePracticeTbl();
            // The controls are shared by the check and distribution dialogs. In distribution mode
            // the same checkboxes keep their fields in CheckParam but get captions describing an
            // action instead of a check.
            if (!is_check)
            {
                this.Text = "Параметры распределения контингента и норм времени";
                bbiStart.Caption = "Выполнить";          //смена названия на брифкейсах
                chkEqualsCtg_Plan_Dek.Text = "Перенести контингент из Деканата в план";
                chkContingentSpec.Text = "Распределить \"общий\" контингент на спец. формы контроля";
                chkShowDiffPract.Text = "Отобразить рассредоточенные практики";
                chkEqualsKafPract.Text = "Перенести кафедру из плана в распределения";
                chkNotDistrPract.Text = "Удалить распределение обучающихся по кафедрам";
                chkContingentPract.Text = "Распределить ненулевой контингент, где это возможно";
                chkContingentGIA.Text = "Распределить в комиссии \"общий\" контингент";
                chkNoDataKP.Text = "Удалить информацию о распределении обучающихся на курсовые";
                chkNormGIAWork.Text = "Распределить нормы на ГИА";
                chkNormPractice.Text = "Распределить нормы на практики";
                chkCountGIAWork.Text = "Контролировать количество";
            }
            // Progress is counted in plans: one step per plan, because StartOperation(ws, nn, ...)
            // sets the bar after all profiles of a plan. In single-plan mode the maximum is 1.
            progressBar.Maximum = plans != null ? plans .Length : 1;
            // A fresh CheckParam is created when none was passed in. UpdateParam and the grid
            // bindings below then read its defaults. GetParam returns this same object, so the
            // caller can keep the settings for the next opening.
            if (chparam == null) chparam = new CheckParam();
            UpdateParam();
            gcPractices.DataSource = chparam.Practice_dtNorms;
            ws = null;
            // The GIA type captions need a workspace to look up names. The first selected plan is
            // used for this, so with several plans the names all come from plans[0].
            if (plans != null  && plans.Length != 0)  ws = new clsWorkSpace((int)plans[0]["Код"]);
            else if (lonely_ws != null) ws = lonely_ws;    // контроль по одному плану
            // With no plans and no single workspace, the GIA grid is left unbound and the "Тип"
            // column is not filled.
            if (ws == null) return;
            // The "Тип" text is rebuilt on every open as "<Type>. <name>". For example, Type 3
            // with GAK_Name(3) = "X" gives "3. X". This overwrites any earlier value in the shared
            // table.
            foreach (DataRow dr in chparam.GIA_dtNorms.Rows) dr["Тип"] = dr["Type"].ToString() + ". " + ws.GAK_Name((int)dr["Type"]);
            gcGIA.DataSource = chparam.GIA_dtNorms;
        }
        /// <summary>
        /// Edits still open in a grid cell are committed to the bound DataTables. Without this, the
        /// value being typed when Start is pressed would be lost before ApplyParam.
        /// </summary>
        private void CloseOpenEditors()
        {
            gvPractices.CloseEditor();
            gvPractices.UpdateCurrentRow();
            gvGIA.CloseEditor();
            gvGIA.UpdateCurrentRow();
        }
        /// <summary>
        /// Runs the chosen operation over every plan and collects mismatches into one table. The
        /// table has columns plan, tab, errtype and errtext, and is passed by ref to each plan and
        /// profile call.
        /// </summary>
        private void StartOperation()
        {
            if (plans == null && lonely_ws == null) return;
            DataTable errors = new DataTable();
            errors.Columns.Add("plan", typeof(string));
            errors.Columns.Add("tab", typeof(string));
            errors.Columns.Add("errtype", typeof(string));
            errors.Columns.Add("errtext", typeof(string));
            clsWorkSpace ws = null;
            int nn = 0;        // индикация прогресса
            CloseOpenEditors();
            ApplyParam();
            // DialogResult is set to OK before the work runs. The caller therefore sees OK even
            // though the form closes itself afterwards through Close.
            DialogResult = DialogResult.OK;
            if (lonely_ws != null)
            {
                ws = lonely_ws;
                StartOperation(ws, ++nn, ref errors);
            }
            else
            {
                foreach (DataRow plan in plans)         // по всем выбранным планам
                {
                    // Each plan in the list gets its own workspace, loaded with SetExtentionTable.
                    // The single-plan workspace is used as it was supplied and is not reloaded.
                    ws = new clsWorkSpace((int)plan["Код"], true, null);
                    ws.SetExtentionTable();
                    StartOperation(ws, ++nn, ref errors);
                }
            }            
            ws = null;
            // errors is never null here, so the results window always opens. If no rows were
            // added, it shows the "no mismatches" message, with a note in distribution mode that
            // nothing was changed.
            if (errors != null)
            {
                // The dialog is hidden before the modal results window opens, so the two do not
                // overlap. The dialog is closed only after the results window is dismissed.
                this.Hide();
                dlgCheckResults frm = new dlgCheckResults(errors, false, "По указанным критериям несоответствий не обнаружено" + (is_check ? "" : ". Изменения не вносились"));
                frm.ShowDialog();
            }
            plans = null;
            this.Close();
        }
        /// <summary>
        /// Runs one plan. With profiles, the check or distribution is called once per profile with
        /// its КодООП. Without profiles, it is called once with 0 to mean the whole plan. The bar
        /// is then advanced to nn.
        /// </summary>
        private void StartOperation(clsWorkSpace tws, int nn, ref DataTable res)
        {
            if (tws.plds.ПланыПрофили.Count > 0)
            {
                foreach (dsSOLBEFEN.ПланыПрофилиRow prof in tws.plds.ПланыПрофили)
                {
                    if (is_check) Checking(tws, prof.КодООП, ref res);
                    else Distribute(tws, prof.КодООП, ref res);
                }
            }
            else if (is_check) Checking(tws, 0, ref res);
                 else Distribute(tws, 0, ref res);
            barProgress.EditValue = nn;
            barProgress.Refresh();
        }
        /// <summary>
        /// Copies CheckParam into the controls. Mode integers map to radio buttons: 0 selects the
        /// first option and 1 selects the second. Any other value leaves both buttons unchecked.
        /// </summary>
        public void UpdateParam()
        {
            chkContingent_Plan.Checked = chparam.General_chkContingent_Plan;
            chkContingent_Dek.Checked = chparam.General_chkContingent_Dek;
            chkEqualsCtg_Plan_Dek.Checked = chparam.General_chkEqualsCtg_Plan_Dek;
            chkCountInGroup.Checked = chparam.General_chkCountInGroup;
            // NumericUpDown.Value throws if the stored number lies outside the control's Minimum
            // and Maximum. Saved values must stay inside that range.
            numMaxStudInGr.Value = chparam.General_numMaxStudInGr;
            rbContRealStud.Checked = chparam.General_ContEqualsMode == 0;
            rbContNoRealStud.Checked = chparam.General_ContEqualsMode == 1;
            chkContingentPract.Checked = chparam.Practice_chkContingentPract;
            chkEqualsWeekPract.Checked = chparam.Practice_chkEqualsWeekPract;
            chkNotDistrPract.Checked = chparam.Practice_chkNotDistrPract;
            chkEqualsKafPract.Checked = chparam.Practice_chkEqualsKafPract;
            chkShowDiffPract.Checked = chparam.Practice_chkShowDiffPract;
            chkNormPractice.Checked = chparam.Practice_chkNorm;
            chkOnlyWithCont.Checked = chparam.Practice_chkOnlyWithCont;
            chkContingentGIA.Checked = chparam.GIA_chkContingentGIA;
            chkNotDistrGIAComis.Checked = chparam.GIA_chkNotDistrGIAComis;
            chkNotDistrComisVKR.Checked = chparam.GIA_chkNotDistrComisVKR;
            chkNotDistrComisGos.Checked = chparam.GIA_chkNotDistrComisGos;
            chkNotDistrComisVEx.Checked = chparam.GIA_chkNotDistrComisVEx;
            chkNormGIAWork.Checked = chparam.GIA_chkNormGIAWork;
            chkCountGIAWork.Checked = chparam.GIA_chkCountGIAWork;
            chkGIAKafFromPlan.Checked = chparam.GIA_chkGIAKafFromPlan;
            rbGIAKafFromTitle.Checked = chparam.GIA_KafMoveMode == 0;
            rbGIAKafFromPlan.Checked = chparam.GIA_KafMoveMode == 1;
            chkNoDataKP.Checked = chparam.KP_chkNoDataKP;
            chkContingentKP.Checked = chparam.KP_chkContingentKP;
            chkMaxStudKafKP.Checked = chparam.KP_chkMaxStudKafKP;
            numMaxStudKafKP.Value = chparam.KP_numMaxStudKafKP;
            chkNotDistrKP.Checked = chparam.KP_chkNotDistrKP;
            chkEqualsKafKP.Checked = chparam.KP_chkEqualsKafKP;
            chkMoveKafAndCont.Checked = chparam.KP_chkMoveKafAndCont;
            rbKPDelIfExist.Checked = chparam.KP_ExistRowMode == 0;
            rbKPIgnoreIfExist.Checked = chparam.KP_ExistRowMode == 1;
            // Runs after the coursework checkboxes are set, so enabling depends on the loaded
            // values and not on the previous state.
            gbKPAvailable();
            chkContingentSpec.Checked = chparam.Spec_chkContingentSpec;
        }
        /// <summary>
        /// The reverse of UpdateParam, and each field must be kept in both methods. The radio pairs
        /// are stored as 0 when the first button is checked and 1 otherwise, so "neither checked"
        /// is saved as 1.
        /// </summary>
        public void ApplyParam()
        {
            chparam.General_chkContingent_Plan = chkContingent_Plan.Checked;
            chparam.General_chkContingent_Dek = chkContingent_Dek.Checked;
            chparam.General_chkEqualsCtg_Plan_Dek = chkEqualsCtg_Plan_Dek.Checked;
            chparam.General_chkCountInGroup = chkCountInGroup.Checked;
            chparam.General_numMaxStudInGr = (int)numMaxStudInGr.Value;
            chparam.General_ContEqualsMode = rbContRealStud.Checked ? 0 : 1;
            chparam.Practice_chkContingentPract = chkContingentPract.Checked;
            chparam.Practice_chkEqualsWeekPract = chkEqualsWeekPract.Checked;
            chparam.Practice_chkNotDistrPract = chkNotDistrPract.Checked;
            chparam.Practice_chkEqualsKafPract = chkEqualsKafPract.Checked;
            chparam.Practice_chkShowDiffPract = chkShowDiffPract.Checked;
            chparam.Practice_chkNorm = chkNormPractice.Checked;
            chparam.Practice_chkOnlyWithCont = chkOnlyWithCont.Checked;
            chparam.GIA_chkContingentGIA = chkContingentGIA.Checked;
            chparam.GIA_chkNotDistrGIAComis = chkNotDistrGIAComis.Checked;
            chparam.GIA_chkNotDistrComisVKR = chkNotDistrComisVKR.Checked;
            chparam.GIA_chkNotDistrComisGos = chkNotDistrComisGos.Checked;
            chparam.GIA_chkNotDistrComisVEx = chkNotDistrComisVEx.Checked;
            chparam.GIA_chkNormGIAWork = chkNormGIAWork.Checked;
            chparam.GIA_chkCountGIAWork = chkCountGIAWork.Checked;
            chparam.GIA_chkGIAKafFromPlan = chkGIAKafFromPlan.Checked;
            chparam.GIA_KafMoveMode = rbGIAKafFromTitle.Checked ? 0 : 1;
            chparam.KP_chkNoDataKP = chkNoDataKP.Checked;
            chparam.KP_chkContingentKP = chkContingentKP.Checked;
            chparam.KP_chkMaxStudKafKP = chkMaxStudKafKP.Checked;
            chparam.KP_numMaxStudKafKP = (int)numMaxStudKafKP.Value;
            chparam.KP_chkNotDistrKP = chkNotDistrKP.Checked;
            chparam.KP_chkEqualsKafKP = chkEqualsKafKP.Checked;
            chparam.KP_chkMoveKafAndCont = chkMoveKafAndCont.Checked;
            chparam.KP_ExistRowMode = rbKPDelIfExist.Checked ? 0 : 1;
            chparam.Spec_chkContingentSpec = chkContingentSpec.Checked;
        }
        /// <summary>
        /// Returns the department's Номер for a department Код in this plan. If there is no
        /// workspace, no plan row, or no matching department, the id comes back unchanged, so the
        /// caller cannot tell a number from an unresolved Код.
        /// </summary>
        private int GetNumKaf(clsWorkSpace ws, int id)
        {
            if (ws == null || ws.PRow == null) return id;
            dsSOLBEFEN.КафедрыRow r = ws.plds.Кафедры.FindByКод(id);
            if (r == null) return id;
            return r.Номер;
        }
    }

#if DUPLICATE_CHECKPARAM // a second, shorter CheckParam; the build uses the fuller CheckParam.cs
    /// <summary>
    /// Holds all dialog settings, with field names grouped by tab prefix: General, Practice, GIA,
    /// KP and Spec. It is passed into and returned from the dialog so the choices carry over
    /// between runs.
    /// </summary>
    public class CheckParam
    {
        public bool General_chkContingent_Plan, General_chkContingent_Dek, General_chkEqualsCtg_Plan_Dek, General_chkCountInGroup;
        public int General_numMaxStudInGr;
        public int General_ContEqualsMode;
        public bool Practice_chkShowDiffPract, Practice_chkOnlyWithCont, Practice_chkContingentPract, Practice_chkEqualsWeekPract, Practice_chkNorm, Practice_chkEqualsKafPract, Practice_chkNotDistrPract;
        public bool GIA_chkContingentGIA, GIA_chkNotDistrGIAComis, GIA_chkNotDistrComisVKR, GIA_chkNotDistrComisGos, GIA_chkNotDistrComisVEx;
        public bool GIA_chkNormGIAWork, GIA_chkGIAKafFromPlan, GIA_chkCountGIAWork;
        public int GIA_KafMoveMode;
        public bool KP_chkNoDataKP, KP_chkContingentKP, KP_chkNotDistrKP, KP_chkEqualsKafKP, KP_chkMaxStudKafKP, KP_chkMoveKafAndCont;
        public int KP_numMaxStudKafKP, KP_ExistRowMode;
        /// <summary>
        /// Practice_MaxDelta defaults to 2 and is not set by this dialog.
        /// </summary>
        public int Practice_MaxDelta = 2;
        /// <summary>
        /// Both norm tables are bound directly as grid data sources, so grid edits change these
        /// tables in place.
        /// </summary>
        public DataTable Practice_dtNorms;
        public DataTable GIA_dtNorms;
        public bool Spec_chkContingentSpec;
    }
#endif
}
