/*
 * Administration panel: a navigation bar on the left and a set of editor controls stacked in the
 * right panel, only one of which is shown at a time. On load every editor is docked to fill and
 * hidden, a shared workspace object is built over the current connection, and navigation items are
 * shown or hidden by the current user's roles and connection state. Each link handler hides all
 * editors with DockAndHideUC, then fills and shows one editor or opens a dialog. The workspace in
 * ws is passed to several editors and rebuilt whenever the connection changes, after which role
 * visibility is recomputed. Two view flags of child editors are kept in the current user's
 * registry hive.
 */
using System;
using System.Data;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using ELTARIOLab.SetupTools.netcf;

namespace DRANOLOR
{
    public partial class ucAdm : UserControl
    {
        /// <summary>
        /// Workspace shared by the tree, work-type, unit, prof-standard and special-settings
        /// editors; InitUC replaces it, so editors initialised before a reconnect keep the old
        /// instance until InitUC runs again.
        /// </summary>
        private SOLBEFEN.clsWorkSpace ws;

        /// <summary>
        /// Parameterless callback type for a listener that wants to know the database connection
        /// was changed here.
        /// </summary>
        public delegate void CInfo();
        /// <summary>
        /// Invoked from iConnect_LinkClicked after a successful reconnect; left null, nothing is
        /// notified.
        /// </summary>
        public CInfo ConnectInfo;

        public ucAdm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The order matters: editors are hidden before anything is shown, ws exists before
        /// GetParam pushes saved flags into the editors, and RolesChanged runs with the current
        /// user's id so its early-return guard passes.
        /// </summary>
        private void ucAdm_Load(object sender, EventArgs e)
        {
            DockAndHideUC();
            InitUC();
            RolesChanged(SOLBEFEN.Global.UserId);
            GetParam();
            SetTextOnline();
            // The registration link is offered only while validation has not succeeded.
            iRegistration.Visible = !CheckActivate();
        }

        /// <summary>
        /// Tries two fixed validation inputs in turn, skipping the second if the first already
        /// succeeded; the result is whatever ValidatePro.IsValid reports afterwards.
        /// </summary>
        private bool CheckActivate()
        {
            if (!ValidatePro.IsValid) ValidatePro.Validate(ItemBegin() + ItemMid());
            if (!ValidatePro.IsValid) ValidatePro.Validate(ItemBeginVS() + ItemMidVS() +  ItemEndVS());
            return ValidatePro.IsValid;
        }

        private string ItemBegin()
        {
            return "SPSCHOOL";
        }
        private string ItemMid()
        {
            return " / lТИТУЛПЛАНКОМПЛЕКСНЫЕПРАКТИКААТТЕСТАЦИЯКАБИНЕТЫПОЯСНЕНИЯНОРМЫСПЕЦПРАКТСПЕЦРАБРАБОЧИЙ";
        }
        private string ItemBeginVS()
        {
            return "MAINPLS";
        }
        private string ItemMidVS()
        {
            return "/lТИТУЛПЛАНСПЕЦ.";
        }
        private string ItemEndVS()
        {
            return "НОРМЫРАБОЧИЙ"; 
        }


        /// <summary>
        /// Wraps DRANOLOR.Global.CheckDBTable; a wait cursor is shown only when show_mess is
        /// non-zero, and the previous cursor is put back afterwards, so a silent call with 0 leaves
        /// the cursor untouched.
        /// </summary>
        private bool CheckDBTable(int show_mess, bool kill_err)
        {
            Cursor c = null;
            if (show_mess != 0)
            {
                c = Cursor;
                Cursor = Cursors.WaitCursor;
            }
            bool res = DRANOLOR.Global.CheckDBTable(show_mess, kill_err);
            if (show_mess != 0)
            {
                Cursor = c;
            }
            return res;
        }

        /// <summary>
        /// Recomputes which navigation items are visible; calls for any user other than the
        /// logged-in one are ignored, which lets the role editor report changes for arbitrary users
        /// through this callback.
        /// </summary>
        internal void RolesChanged(int UsID)
        {
            if (UsID != SOLBEFEN.Global.UserId)
                return;
            SOLBEFEN.dsRole rl = new SOLBEFEN.dsRole();
            SOLBEFEN.Global.GetRoles(rl, 0, "");
            Boolean hasSecAdm = false;
            Boolean hasLoadAdm = false;
            Boolean hasPlsAdm = false;
            Boolean hasPlsRPDAdm = false;
            Boolean hasPlsDev = false;
            Boolean hasRPDAdm = false;
            Boolean hasOtherRoles = SOLBEFEN.Global.HasSecurityAdminInDB();
             
            // True when there is no connection object or it is closed; several items below depend
            // on it, e.g. plan base and RPD transfer appear only when it is false.
            Boolean hasNoConnectToDB= SOLBEFEN.Global.cnn == null ||  SOLBEFEN.Global.cnn !=null && SOLBEFEN.Global.cnn.State ==  ConnectionState.Closed;
                

            // The else-if chain sets at most one flag per role row; a row whose role is an exact
            // admin name never reaches the Contains check further down.
            foreach (SOLBEFEN.dsRole._Пользователи_РолиRow rr in rl._Пользователи_Роли)
            {
                if (rr.Роль == "Администратор-Безопасность") hasSecAdm = true;
                else
                if (rr.Роль == "Администратор-Планы") hasPlsAdm = true;
                else
                if (rr.Роль == "Администратор-Нагрузка") hasLoadAdm = true;
                else
                if (rr.Роль == "Администратор-РПД") hasPlsRPDAdm = true;
                else
                if (!hasRPDAdm && rr.Роль == "Заведующий кафедрой") hasRPDAdm = true;
                else
                if (!hasPlsDev && rr.Роль.Contains("Разработчик-Планы")) hasPlsDev = true;
            }


            // Account creation is offered to the security admin, or to anyone when the database
            // has no security admin yet, so a fresh database can be bootstrapped.
            iCreateDefLogins.Visible = hasSecAdm || !hasOtherRoles;
            iCreateSQLUser.Visible = false;
            iParameters.Visible = hasSecAdm || hasPlsAdm;
            grHandbooks.Visible = hasSecAdm || hasPlsAdm;
            // Role distribution and the event log share one rule; the role group stays visible if
            // either of its role links is.
            iRole.Visible = hasSecAdm || hasPlsAdm || hasLoadAdm || hasPlsRPDAdm || !hasOtherRoles;
            iLogs.Visible = iRole.Visible;

            iRPDRole.Visible = hasPlsRPDAdm || hasRPDAdm;
            grRole.Visible = iRole.Visible || iRPDRole.Visible;
            iPlBase.Visible = !hasNoConnectToDB;
            iImportPl.Visible = hasPlsAdm ;
            iMovePl.Visible = hasPlsAdm;
            iReplaceObject.Visible = hasPlsAdm;

            iPlMoveRPD.Visible = !hasNoConnectToDB;

            // Continuity and consistency tools stay available without a database connection,
            // unlike the database-based continuity item on the next line, which needs a role.
            iPlPreem.Visible = hasNoConnectToDB || hasSecAdm || hasPlsAdm || hasLoadAdm || hasPlsRPDAdm || hasPlsDev;
            iPlPreemNew.Visible = hasSecAdm || hasPlsAdm || hasLoadAdm || hasPlsRPDAdm || hasPlsDev;
            iPlSoglas.Visible = hasNoConnectToDB || hasSecAdm || hasPlsAdm || hasLoadAdm || hasPlsRPDAdm || hasPlsDev;
            iPlContingent.Visible = hasPlsAdm || hasLoadAdm || hasPlsDev;

            // Track-related handbooks need both the plans-admin role and a non-empty result from
            // HasTracks; their click handlers apply a stricter check of their own.
            Boolean tracksVisible = hasPlsAdm && SOLBEFEN.Global.HasTracks() != "";
            hTracks.Visible = tracksVisible;
            hRequirenments.Visible = tracksVisible;
            hStudentsDesires.Visible = tracksVisible;
        }

        /// <summary>
        /// Hides every control in the right panel whose direct base type is UserControl and docks
        /// it to fill; a control deriving from another custom control is skipped by this test.
        /// </summary>
        public void DockAndHideUC()
        {
            foreach (Control control in splitAdm.Panel2.Controls)
            {
                if (control.GetType().BaseType == typeof(UserControl))
                {
                    control.Dock = DockStyle.Fill;
                    control.Visible = false;
                }
            }
        }

        /// <summary>
        /// Builds a new workspace over Global.cnn and hands it to the editors that keep it, then
        /// wires the role editor back to RolesChanged so role edits refresh visibility here.
        /// </summary>
        private void InitUC()
        {
            ws = new SOLBEFEN.clsWorkSpace(true, 0, 0, "", "", "", false, Global.cnn);
            ucHBTree.Init(ws);
            ucWork.Init(ws, "");
            ucSUnit.Init(ws);
            ucProfStd1.Init(ws);
            RoleEditor.RolesChanged = RolesChanged;
        }

        /// <summary>
        /// Single-object overload wrapping its argument into the array form; null stays null rather
        /// than becoming a one-element array.
        /// </summary>
        public void _SyncDataOOP(object o = null) { _SyncDataOOP(o != null ? new object[] { o} : null); }
        /// <summary>
        /// Shows the OP tree, imports handbook data and saves it. param[1], when a bool, selects
        /// automatic mode; param[0], when a ucAdvice, is disposed at the end. Example: new object[]
        /// { advice, true } imports in auto mode and then disposes advice.
        /// </summary>
        public void _SyncDataOOP(object[] param = null)
        {
            this.Cursor = Cursors.WaitCursor;
            DockAndHideUC();
            ucHBTree.Fill();
            ucHBTree.Visible = true;
            bool autoMode = false;
            if (param != null && param.Length>1 && param[1].GetType() == typeof(bool)) autoMode = (bool)param[1];
            ucHBTree.ImportHB(true,autoMode);
            ucHBTree.Save();
            this.Cursor = Cursors.Default;
            if (param != null && param.Length > 0 && param[0].GetType() == typeof(ucontrols.ucAdvice)) (param[0] as ucontrols.ucAdvice).Dispose();
        }
        /// <summary>
        /// Single-object overload, same wrapping as for _SyncDataOOP.
        /// </summary>
        public void _SyncDataPrfStd(object o = null) { _SyncDataPrfStd(o != null ? new object[] { o} : null); }
        /// <summary>
        /// Same sequence as _SyncDataOOP for the professional standards editor: fill without the
        /// flag, import, save, then dispose an advice control passed as param[0].
        /// </summary>
        public void _SyncDataPrfStd(object[] param = null)
        {
            this.Cursor = Cursors.WaitCursor;
            DockAndHideUC();
            ucProfStd1.Visible = true;
            ucProfStd1.Refresh();
            ucProfStd1.Fill(false);
            ucProfStd1.ImportHB(true);
            ucProfStd1.Save();
            this.Cursor = Cursors.Default;
            if (param != null && param.Length > 0 && param[0].GetType() == typeof(ucontrols.ucAdvice)) (param[0] as ucontrols.ucAdvice).Dispose();
        }

        /// <summary>
        /// Single-object overload forwarding to the array form.
        /// </summary>
        public void _GoToPlansBase(object o = null) {
            _GoToPlansBase(o != null ? new object[] { o} : null); }
        /// <summary>
        /// Opens the import control in plan-base mode (op 0); param[1], if present, is forwarded as
        /// the title.
        /// </summary>
        public void _GoToPlansBase(object[] param = null)
        {
            ImportMovePl(0, param);
        }

        /// <summary>
        /// Shared handler for tagged handbook links. The Tag names a table in ws.plds; known tables
        /// get their dedicated editor and any other table goes to the generic wizard. The unit tag
        /// has no such table and falls to the else branch. A tag matching neither leaves the panel
        /// empty.
        /// </summary>
        private void HBLinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            if (e.Link.Item.Tag != null)
            {
                Cursor cur = Cursor;
                Cursor = Cursors.WaitCursor;
                DataTable t = ws.plds.Tables[e.Link.Item.Tag.ToString()];
                if (t != null)
                {
                    switch (t.TableName)
                    {
                        case "ООП":
                            ucHBTree.Fill();
                            ucHBTree.Visible = true;
                            break;
                        case "СправочникВидыРабот":
                            ucWork.FillTable(t);
                            ucWork.Visible = true;
                            break;
                        case "ПланыДисциплины":
                            ucHBDiscs1.Visible = true;
                            ucHBDiscs1.FillData("");
                            break;
                        case "псСтандарты":
                            ucProfStd1.Visible = true;
                            ucProfStd1.Refresh();
                            ucProfStd1.Fill(false);
                            break;
                        default:
                            ucHBWiz.FillTable(t, ws.plds);
                            ucHBWiz.Visible = true;
                            break;
                    }

                }
                else
                    if (e.Link.Item.Tag.ToString()== "Подразделения")
                {
                    ucSUnit.FillData();
                    ucSUnit.Visible = true;
                }
               
                // Restores the cursor saved before the lookup; untagged links never change it.
                Cursor = cur;
            }
        }
        /// <summary>
        /// Holiday editor link has no Tag, so it uses its own handler instead of HBLinkClicked.
        /// </summary>
        private void hNPD_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            ucNPD1.FillData(false, false);
            ucNPD1.Visible = true;
        }



        private void iConnect_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            Login.ConString frmConStr = new Login.ConString();
            // Everything below runs only when the connection dialog returns OK; cancelling leaves
            // the current connection and workspace as they were.
            if (frmConStr.ShowDialog() == DialogResult.OK)
            {
                SOLBEFEN.Global.noDBFound = false;
                DRANOLOR.classes.Login.DeterminUser(0);
                // The workspace is rebuilt before roles are recomputed and listeners notified, so
                // editors and visibility both reflect the new database.
                InitUC();
                SOLBEFEN.Global.need_update_plbase = true;
                RolesChanged(SOLBEFEN.Global.UserId);
                if (ConnectInfo != null) ConnectInfo();
                if (XtraMessageBox.Show("Подключение к базе данных было изменено.\r\n" +
                                        "База может содержать какие-либо критические ошибки, хотите выполнить проверку структуры?\r\n",
                                        "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    // Mode 2 makes CheckDBTable show its messages and a wait cursor.
                    CheckDBTable(2, false);
                }
            }

        }

        private void iNetPath_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            frmPath frmpath = new frmPath();
            frmpath.ShowDialog();
        }

        private void iPlBase_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            ImportMovePl(0);
        }
        private void iImportPl_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            ImportMovePl(1);
        }
        private void iMovePl_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            ImportMovePl(2);
        }
        private void iReplaceObject_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            ImportMovePl(3);
        }

        /// <summary>
        /// op selects the mode: 0 plan base, 1 import, 2 transfer to another year, 3 object
        /// replacement. Example: op 3 gives MoveTo false and calls Show(2, titul, true); op 1 gives
        /// Show(1, titul, false). The title comes from param[1] when at least two items are passed.
        /// </summary>
        private void ImportMovePl(int op, object[] param = null)
        {
            DockAndHideUC();
            this.ucImport.MoveTo = op == 2;
            String titul = "";
            if (param != null && param.Length > 1) titul = param[1].ToString();
            this.ucImport.Show(op == 0 || op == 3 ? 2 : 1, titul, op == 3);
            // Recursively makes every UserControl-derived descendant of the import control visible
            // after DockAndHideUC hid the panel.
            VisibleAllModule(this.ucImport, true);
        }
        private void iRole_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            // Any failure of the role check is swallowed so the editor still opens.
            try
            {
                SOLBEFEN.Global.CheckNeededRoleInDB();
            }
            catch { }
            DockAndHideUC();
            RoleEditor.Loading();
            RoleEditor.Visible = true;
        }

        /// <summary>
        /// Same pattern as iRole_LinkClicked, for the RPD role editor.
        /// </summary>
        private void iRPDRole_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            try
            {
                SOLBEFEN.Global.CheckNeededRoleInDB();
            }
            catch { }
            DockAndHideUC();
            ucRPDRole.Loading();
            ucRPDRole.Visible = true;
        }

        private void iCheckDBTable_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (XtraMessageBox.Show("Подключение к базе данных было изменено.\r\n" +
                                    "База может содержать какие-либо критические ошибки, хотите выполнить проверку структуры?\r\n",
                                    "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                CheckDBTable(2, false);
            }
        }
        /// <summary>
        /// Reflects the tree editor's ViewSelected flag; reads false and ignores writes while the
        /// editor is null.
        /// </summary>
        public bool _ViewSelectedOP
        {
            get
            {
                return (ucHBTree != null && ucHBTree.ViewSelected);
            }
            set
            {
                if (ucHBTree != null) ucHBTree.ViewSelected = value;
            }
        }

        /// <summary>
        /// Same pattern over the units editor's ViewActualPodr flag.
        /// </summary>
        public bool _ViewActualPodr
        {
            get
            {
                return ucSUnit != null && ucSUnit.ViewActualPodr;
            }
            set
            {
                if (ucSUnit != null) ucSUnit.ViewActualPodr = value;
            }
        }
        /// <summary>
        /// Stores both flags as the strings "1" or "0"; a missing key, or any exception, leaves the
        /// registry unchanged without a message.
        /// </summary>
        public void SaveParam()
        {
            try
            {
                Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup", true);
                if (key != null)
                {
                    key.SetValue("ViewSelectedOP", _ViewSelectedOP ? 1 : 0, Microsoft.Win32.RegistryValueKind.String);
                    key.SetValue("ViewActualPodr", _ViewActualPodr ? 1 : 0, Microsoft.Win32.RegistryValueKind.String);
                    key.Close();
                }
            }
            catch { }
        }
        /// <summary>
        /// Reads the flags back; any stored value other than "0" counts as true, and a missing
        /// value defaults to "0". Failures are swallowed, keeping the designer defaults.
        /// </summary>
        private void GetParam()
        {
            String S = "";
            try
            {
                Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\MM&IS Laboratory\\Setup");
                if (key != null)
                {
                    S = key.GetValue("ViewSelectedOP", "0").ToString();
                    _ViewSelectedOP = S == "0" ? false : true;
                    S = key.GetValue("ViewActualPodr", "0").ToString();
                    _ViewActualPodr = S == "0" ? false : true;
                    key.Close();
                }
            }
            catch { }
        }

        /// <summary>
        /// Runs only after explicit confirmation, since the message warns this can disturb an
        /// existing activation.
        /// </summary>
        private void iRegistration_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (MessageBox.Show("Вы действительно хотите запустить процедуру создания регистрационных данных?\r\n" +
                                "Внимание! Это не активация, а просто создание рег.данных - файла UsНомер.rar, который требуется для получения ключа активации.\r\n" +
                                "Если пакет уже активирован, то данная процедура может нарушить активацию.",
                                "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
            {
                Global.RegistrationPacket();
            }
        }

        /// <summary>
        /// Writes the XML schema of a new, empty dataset to the chosen file, then optionally opens
        /// Explorer with that file selected.
        /// </summary>
        private void iGetSchema_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            SOLBEFEN.dsSOLBEFEN ms = new SOLBEFEN.dsSOLBEFEN();
            SaveFileDialog dlg = new SaveFileDialog();
            dlg.Filter = "XML-схема (*.xsd)|*.xsd";
            dlg.AddExtension = true;
            if (dlg.ShowDialog()== DialogResult.OK)
            {
                ms.WriteXmlSchema(dlg.FileName);
                if (XtraMessageBox.Show("Сохранение схемы успешно выполнено.\r\n"+
                                        "Файл: " + dlg.FileName + "\r\n" +
                                        "Открыть папку с файлом?",
                                        "Лаборатория ММИС",MessageBoxButtons.YesNo,MessageBoxIcon.Question)==DialogResult.Yes)
                {
                    System.Diagnostics.Process process = new System.Diagnostics.Process();
                    //Configure the process using the StartInfo properties.
                    System.Diagnostics.ProcessStartInfo startinfo = new System.Diagnostics.ProcessStartInfo();
                    startinfo.CreateNoWindow = true;
                    startinfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal;
                    startinfo.FileName = "explorer";
                    startinfo.Arguments = "/n, /select, " + dlg.FileName;
                    process.StartInfo = startinfo;
                    process.Start();
                }
            }
        } 

        /// <summary>
        /// Toggles Global.Online between 0 and 1; any non-zero value becomes 0, then the caption
        /// and icon are refreshed.
        /// </summary>
        private void iOnline_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            SOLBEFEN.Global.Online = SOLBEFEN.Global.Online == 0 ? 1 : 0;
            SetTextOnline();
        }
        /// <summary>
        /// Caption and icon describe the action a click performs: while offline (0) the item offers
        /// activation.
        /// </summary>
        private void SetTextOnline()
        {
            if (SOLBEFEN.Global.Online == 0)
            {
                iOnline.Caption = "Активировать режим работы с БД";
                iOnline.SmallImage = Properties.Resources.pl_offline;
            }
            else
            {
                iOnline.Caption = "Деактивировать режим работы с БД";
                iOnline.SmallImage = Properties.Resources.pl_online;
            }
        }


        private void iPlPreem_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            Preem.PreemstvennostRUP f = new Preem.PreemstvennostRUP("", false);
            f.ShowDialog();
        }


        private void iPlSoglas_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            // A second click while the view is already shown does nothing, so its state is not
            // reloaded.
            if (ucSoglas1.Visible) return;

            DockAndHideUC();
            ucSoglas1.Show();
        }

        /// <summary>
        /// Walks the whole control tree below control, setting visibility on each direct
        /// UserControl subclass at every depth.
        /// </summary>
        private void VisibleAllModule(Control control, Boolean visibility)
        {
            foreach (Control subControl in control.Controls)
            {
                if (subControl.GetType().BaseType == typeof(UserControl))
                {
                    subControl.Visible = visibility;
                }
                VisibleAllModule(subControl, visibility);
            }
        }

        /// <summary>
        /// Same early return as the consistency view: no reload when already visible.
        /// </summary>
        private void iPlPreemNew_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (ucPreem1.Visible) return;

            DockAndHideUC();
            ucPreem1.Show();
        }

        private void iCreateDefLogins_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            CreateDefaultUsers();
        }

        private void iCreateSQLUser_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
        }


        /// <summary>
        /// Requires the security-admin role and a Yes answer; then tries to create six fixed
        /// logins, each with its own permission set (Kaf read-only, Plany and test also owner, the
        /// rest reader plus writer). Names that fail the check are joined into s, e.g. "Dek, Kaf",
        /// and reported; an empty s means all succeeded.
        /// </summary>
        public void CreateDefaultUsers()
        {
            if (!SOLBEFEN.Global.ContainsRole("Администратор-Безопасность") || MessageBox.Show("Вы действительно хотите запустить процедуру создания учетных записей программы?\r\n" +
                             "Это необходимо только в случае проблем подключения пользователей к БД с использованием SQL-аутентификации!",
                              "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
            String s = "";
            String login = "VedKaf";
            if (!CheckSqlUser(login, SOLBEFEN.Global.DefP(login), true, false)) s += (s == "" ? "" : ", ") + login;
            login = "Dek";
            if (!CheckSqlUser(login, SOLBEFEN.Global.DefP(login), true, false)) s += (s == "" ? "" : ", ") + login;
            login = "Plany";
            if (!CheckSqlUser(login, SOLBEFEN.Global.DefP(login), true, true)) s += (s == "" ? "" : ", ") + login;
            login = "Kaf";
            if (!CheckSqlUser(login, SOLBEFEN.Global.DefP(login), false, false)) s += (s == "" ? "" : ", ") + login;
            login = "GraphGroups";
            if (!CheckSqlUser(login, SOLBEFEN.Global.DefP(login), true, false)) s += (s == "" ? "" : ", ") + login;
            login = "test";
            if (!CheckSqlUser(login, SOLBEFEN.Global.DefP(login), true, true)) s += (s == "" ? "" : ", ") + login;

            
            if (s == "")
                XtraMessageBox.Show("Учетные записи на сервере успешно созданы", "Результат",
                        MessageBoxButtons.OK, MessageBoxIcon.Information);
            else
                XtraMessageBox.Show("Не удалось создать пользователей: " + s, "Результат",
                        MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        // Создание SQL-пользователей базы данных
        private bool CheckSqlUser(string NameUser, string Pass, bool Writer, bool Owner = false)
        {
            // Every statement is prefixed with a USE of the program's database so users are
            // created there.
            string Sql = "USE " + SOLBEFEN.Global.dbName + "\r\n";
            // Quotes are doubled for use inside string literals and closing brackets doubled for
            // bracketed identifiers; null inputs become empty strings.
            string sqlName = (NameUser ?? "").Replace("'", "''");
            string sqlPass = (Pass ?? "").Replace("'", "''");
            string idName = (NameUser ?? "").Replace("]", "]]");
            //Удаление схемы пользователя с таким же именем
            SOLBEFEN.Global.ExecuteNonQuery("IF EXISTS (SELECT * FROM sys.schemas WHERE name = N'" + sqlName + "') DROP SCHEMA [" + idName + "]");

            //Уничтожение старых пользователей
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_dropuser  '" + sqlName + "' ");
            // Existing user and login of the same name are dropped before creation; return values
            // of these calls are not inspected.
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_dropuser  '" + sqlName + "' ");
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_droplogin '" + sqlName + "' ");
            // Если нет польз-ля такого в БД SQL-SERVER то надо создать
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " CREATE LOGIN [" + idName + "] WITH PASSWORD = '" + sqlPass + "', CHECK_POLICY = OFF");
            // Login creation is attempted through both CREATE LOGIN and sp_addlogin; the later
            // grants apply whichever one succeeded.
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_addlogin '" + sqlName + "','" + sqlPass + "','" + SOLBEFEN.Global.dbName + "' ");
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_grantdbaccess '" + sqlName + "','" + sqlName + "' ");
            // Every account gets read access; Writer and Owner add the write and owner roles on
            // top.
            SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_addrolemember 'db_datareader', '" + sqlName + "' ");
            if (Writer)
            {
                SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_addrolemember 'db_datawriter', '" + sqlName + "' ");
            }
            if (Owner)
            {
                SOLBEFEN.Global.ExecuteNonQuery(Sql + " EXEC sp_addrolemember 'db_owner', '" + sqlName + "' ");
            }

            //Проверка положительного результата
            using (var Conn = new System.Data.SqlClient.SqlConnection("Data Source=" + SOLBEFEN.Global.servName + ";Initial Catalog=" + SOLBEFEN.Global.dbName + ";User ID=" + NameUser + ";password=" + Pass + ";App=ELTARIOConnect;Connection Timeout=15"))
            {
                try
                {
                    Conn.Open();
                    if (Conn.State == ConnectionState.Open)
                    {
                        return true;
                    }
                }
                catch
                { return false; }
            }
            return false;
        }


        private void iLogs_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            ucLogs1.Visible = true;
        }

        private void iPlContingent_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            this.ucCont1.Show();
        }
        /// <summary>
        /// Visibility of this link depends only on the connection, so the role is checked here at
        /// click time.
        /// </summary>
        private void iPlMoveRPD_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (!SOLBEFEN.Global.ContainsRole("Администратор-РПД"))
            {
                XtraMessageBox.Show("Функция недоступна, Вы не обладаете ролью Администратор-РПД! \r\nПо вопросам выделения прав обращайтесь к администратору системы", "",
               MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DockAndHideUC();
            this.ucMoveRPD1.Show();
        }

        private void bFck_ItemClick(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
        {
            forms.frmStupid frm = new forms.frmStupid();
            frm.ShowDialog();
        }
        /// <summary>
        /// Requires a non-empty code from SpecCheckCode and the plans-admin role, checked in that
        /// order; the code is passed to the editor's Init together with ws.
        /// </summary>
        private void iSpecSettings_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            string code = SOLBEFEN.Global.SpecCheckCode();
            if (code == "")
            {
                XtraMessageBox.Show("Особые условия проверки отсутствуют. \r\nПо вопросам разработки особых условий проверки обращайтесь в Лабораторию ММИС", "",
               MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }

            if (!SOLBEFEN.Global.ContainsRole("Администратор-Планы"))
            {
                XtraMessageBox.Show("Функция недоступна, Вы не обладаете ролью Администратор-Планы! \r\nПо вопросам выделения прав обращайтесь к администратору системы", "",
               MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            DockAndHideUC();
            this.ucSpecSettings1.Init(ws, code);
            this.ucSpecSettings1.Show();
        }

        /// <summary>
        /// Starts an external report program with the default parameter string appended to its
        /// path.
        /// </summary>
        private void iNagrRepMaster_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            Global.RunProcess(new string[] { @"Dat\Bin\WebReports\NagrReport.exe" + SOLBEFEN.Global.GetDefUpVOParam() });
            return;
        }

        private void iParameters_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            DockAndHideUC();
            this.ucParam1.Show();
            this.ucParam1.Fill();
        }
        /// <summary>
        /// Starts the plans report program the same way; the link is hidden in the designer.
        /// </summary>
        private void iWebPlanyRepMaster_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            Global.RunProcess(new string[] { @"Dat\Bin\RupReports\RupReport.exe" + SOLBEFEN.Global.GetDefUpVOParam() });
            return;
        }

        /// <summary>
        /// Visibility only needs a non-empty HasTracks result, but opening requires it to equal
        /// exactly "2950"; any other value shows a warning instead.
        /// </summary>
        private void hTracks_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (SOLBEFEN.Global.HasTracks() == "2950")
            {
                DockAndHideUC();
                this.ucTracks1.Show();
                ucTracks1.FillData("");
            }
            else XtraMessageBox.Show(
              "Функционал для работы с треками не доступен для вашей организации! \r\n" +
              "Для выяснения обстоятельств обратитесь в Лабораторию ММИС", "Что-то пошло не так!",
              MessageBoxButtons.OK,
              MessageBoxIcon.Warning);
        }
        /// <summary>
        /// Same check against "2950" as the tracks link.
        /// </summary>
        private void hRequirenments_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (SOLBEFEN.Global.HasTracks() == "2950")
            {
                DockAndHideUC();
                this.ucRequirenments1.Show();
                this.ucRequirenments1.FillData("");
            }
            else XtraMessageBox.Show(
              "Указанный функционал не доступен для вашей организации! \r\n" +
              "Для выяснения обстоятельств обратитесь в Лабораторию ММИС", "Что-то пошло не так!",
              MessageBoxButtons.OK,
              MessageBoxIcon.Warning);
        }
        /// <summary>
        /// Same check against "2950" as the tracks link.
        /// </summary>
        private void hStudentsDesires_LinkClicked(object sender, DevExpress.XtraNavBar.NavBarLinkEventArgs e)
        {
            if (SOLBEFEN.Global.HasTracks() == "2950")
            {
                DockAndHideUC();
                this.ucStudentsDesires1.Show();
                this.ucStudentsDesires1.FillData("");
            }
            else XtraMessageBox.Show(
              "Указанный функционал не доступен для вашей организации! \r\n" +
              "Для выяснения обстоятельств обратитесь в Лабораторию ММИС", "Что-то пошло не так!",
              MessageBoxButtons.OK,
              MessageBoxIcon.Warning);
        }
    }
}
