namespace DRANOLOR
{
    partial class ucAdm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            DevExpress.Utils.SuperToolTip superToolTip1 = new DevExpress.Utils.SuperToolTip();
            DevExpress.Utils.ToolTipItem toolTipItem1 = new DevExpress.Utils.ToolTipItem();
            this.splitAdm = new DevExpress.XtraEditors.SplitContainerControl();
            this.navBarControl = new DevExpress.XtraNavBar.NavBarControl();
            this.grConnect = new DevExpress.XtraNavBar.NavBarGroup();
            this.iRegistration = new DevExpress.XtraNavBar.NavBarItem();
            this.iCreateDefLogins = new DevExpress.XtraNavBar.NavBarItem();
            this.iCreateSQLUser = new DevExpress.XtraNavBar.NavBarItem();
            this.iConnect = new DevExpress.XtraNavBar.NavBarItem();
            this.iCheckDBTable = new DevExpress.XtraNavBar.NavBarItem();
            this.iGetSchema = new DevExpress.XtraNavBar.NavBarItem();
            this.iNetPath = new DevExpress.XtraNavBar.NavBarItem();
            this.iSpecSettings = new DevExpress.XtraNavBar.NavBarItem();
            this.iParameters = new DevExpress.XtraNavBar.NavBarItem();
            this.iWebPlanyRepMaster = new DevExpress.XtraNavBar.NavBarItem();
            this.grHandbooks = new DevExpress.XtraNavBar.NavBarGroup();
            this.hOOP = new DevExpress.XtraNavBar.NavBarItem();
            this.hSUnits = new DevExpress.XtraNavBar.NavBarItem();
            this.hPerson = new DevExpress.XtraNavBar.NavBarItem();
            this.hExternalOfficials = new DevExpress.XtraNavBar.NavBarItem();
            this.hVWork = new DevExpress.XtraNavBar.NavBarItem();
            this.hDiscs = new DevExpress.XtraNavBar.NavBarItem();
            this.hNPD = new DevExpress.XtraNavBar.NavBarItem();
            this.hProfStd = new DevExpress.XtraNavBar.NavBarItem();
            this.hTracks = new DevExpress.XtraNavBar.NavBarItem();
            this.hRequirenments = new DevExpress.XtraNavBar.NavBarItem();
            this.hStudentsDesires = new DevExpress.XtraNavBar.NavBarItem();
            this.grRole = new DevExpress.XtraNavBar.NavBarGroup();
            this.iRole = new DevExpress.XtraNavBar.NavBarItem();
            this.iRPDRole = new DevExpress.XtraNavBar.NavBarItem();
            this.iLogs = new DevExpress.XtraNavBar.NavBarItem();
            this.grPlany = new DevExpress.XtraNavBar.NavBarGroup();
            this.iPlBase = new DevExpress.XtraNavBar.NavBarItem();
            this.iImportPl = new DevExpress.XtraNavBar.NavBarItem();
            this.iMovePl = new DevExpress.XtraNavBar.NavBarItem();
            this.iPlMoveRPD = new DevExpress.XtraNavBar.NavBarItem();
            this.iReplaceObject = new DevExpress.XtraNavBar.NavBarItem();
            this.iPlContingent = new DevExpress.XtraNavBar.NavBarItem();
            this.iOnline = new DevExpress.XtraNavBar.NavBarItem();
            this.iPlPreem = new DevExpress.XtraNavBar.NavBarItem();
            this.iPlPreemNew = new DevExpress.XtraNavBar.NavBarItem();
            this.iPlSoglas = new DevExpress.XtraNavBar.NavBarItem();
            this.iPlansBase = new DevExpress.XtraNavBar.NavBarItem();
            this.ucStudentsDesires1 = new DRANOLOR.ucontrols._Spec.ucStudentsDesires();
            this.ucRequirenments1 = new DRANOLOR.ucontrols._Spec.ucRequirenments();
            this.ucParam1 = new DRANOLOR.ucontrols.ucParam();
            this.ucTracks1 = new DRANOLOR.ucontrols.Spec.ucTracks();
            this.ucNPD1 = new DRANOLOR.ucontrols.GYP.ucNPD();
            this.ucSpecSettings1 = new DRANOLOR.ucontrols.SpecSettings.ucSpecSettings();
            this.ucMoveRPD1 = new DRANOLOR.ucMoveRPD();
            this.ucCont1 = new DRANOLOR.ucontrols.ucContingent();
            this.ucLogs1 = new DRANOLOR.ucontrols.ucLogs();
            this.ucSoglas1 = new DRANOLOR.ucSoglas();
            this.ucPreem1 = new DRANOLOR.ucontrols.Preem.ucPreem();
            this.ucProfStd1 = new DRANOLOR.ucProfStd();
            this.ucHBDiscs1 = new DRANOLOR.ucHBDiscs();
            this.ucRPDRole = new DRANOLOR.ucRPDRole();
            this.RoleEditor = new DRANOLOR.Login.ucRoleEditor();
            this.ucImport = new DRANOLOR.ucImport();
            this.ucSUnit = new DRANOLOR.ucPodr();
            this.ucWork = new DRANOLOR.ucWorkWiz();
            this.ucHBTree = new DRANOLOR.ucOOPTree();
            this.ucHBWiz = new DRANOLOR.ucHBWizard();
            this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
            this.bar1 = new DevExpress.XtraBars.Bar();
            this.bFck = new DevExpress.XtraBars.BarButtonItem();
            this.bar3 = new DevExpress.XtraBars.Bar();
            this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
            this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
            ((System.ComponentModel.ISupportInitialize)(this.splitAdm)).BeginInit();
            this.splitAdm.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.navBarControl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).BeginInit();
            this.SuspendLayout();
            // 
            // splitAdm
            // 
            this.splitAdm.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitAdm.Location = new System.Drawing.Point(0, 29);
            this.splitAdm.Name = "splitAdm";
            this.splitAdm.Padding = new System.Windows.Forms.Padding(6);
            this.splitAdm.Panel1.Controls.Add(this.navBarControl);
            this.splitAdm.Panel1.Text = "Panel1";
            this.splitAdm.Panel2.Controls.Add(this.ucStudentsDesires1);
            this.splitAdm.Panel2.Controls.Add(this.ucRequirenments1);
            this.splitAdm.Panel2.Controls.Add(this.ucParam1);
            this.splitAdm.Panel2.Controls.Add(this.ucTracks1);
            this.splitAdm.Panel2.Controls.Add(this.ucNPD1);
            this.splitAdm.Panel2.Controls.Add(this.ucSpecSettings1);
            this.splitAdm.Panel2.Controls.Add(this.ucMoveRPD1);
            this.splitAdm.Panel2.Controls.Add(this.ucCont1);
            this.splitAdm.Panel2.Controls.Add(this.ucLogs1);
            this.splitAdm.Panel2.Controls.Add(this.ucSoglas1);
            this.splitAdm.Panel2.Controls.Add(this.ucPreem1);
            this.splitAdm.Panel2.Controls.Add(this.ucProfStd1);
            this.splitAdm.Panel2.Controls.Add(this.ucHBDiscs1);
            this.splitAdm.Panel2.Controls.Add(this.ucRPDRole);
            this.splitAdm.Panel2.Controls.Add(this.RoleEditor);
            this.splitAdm.Panel2.Controls.Add(this.ucImport);
            this.splitAdm.Panel2.Controls.Add(this.ucSUnit);
            this.splitAdm.Panel2.Controls.Add(this.ucWork);
            this.splitAdm.Panel2.Controls.Add(this.ucHBTree);
            this.splitAdm.Panel2.Controls.Add(this.ucHBWiz);
            this.splitAdm.Panel2.Text = "Panel2";
            this.splitAdm.Size = new System.Drawing.Size(722, 578);
            this.splitAdm.SplitterPosition = 254;
            this.splitAdm.TabIndex = 1;
            // 
            // navBarControl
            // 
            this.navBarControl.ActiveGroup = this.grConnect;
            this.navBarControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navBarControl.Groups.AddRange(new DevExpress.XtraNavBar.NavBarGroup[] {
            this.grConnect,
            this.grHandbooks,
            this.grRole,
            this.grPlany});
            this.navBarControl.Items.AddRange(new DevExpress.XtraNavBar.NavBarItem[] {
            this.hOOP,
            this.hPerson,
            this.hSUnits,
            this.hVWork,
            this.iRole,
            this.iConnect,
            this.iCreateDefLogins,
            this.iImportPl,
            this.iNetPath,
            this.iRPDRole,
            this.iCheckDBTable,
            this.iRegistration,
            this.iGetSchema,
            this.iOnline,
            this.iPlPreem,
            this.iPlSoglas,
            this.iMovePl,
            this.iPlansBase,
            this.hDiscs,
            this.hProfStd,
            this.iPlPreemNew,
            this.iLogs,
            this.iPlContingent,
            this.iPlBase,
            this.iPlMoveRPD,
            this.iReplaceObject,
            this.iSpecSettings,
            this.hNPD,
            this.iCreateSQLUser,
            this.hTracks,
            this.iParameters,
            this.hExternalOfficials,
            this.iWebPlanyRepMaster,
            this.hRequirenments,
            this.hStudentsDesires});
            this.navBarControl.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInGroup;
            this.navBarControl.Location = new System.Drawing.Point(0, 0);
            this.navBarControl.Name = "navBarControl";
            this.navBarControl.OptionsNavPane.ExpandedWidth = 254;
            this.navBarControl.PaintStyleKind = DevExpress.XtraNavBar.NavBarViewKind.ExplorerBar;
            this.navBarControl.Size = new System.Drawing.Size(254, 566);
            this.navBarControl.StoreDefaultPaintStyleName = true;
            this.navBarControl.TabIndex = 1;
            this.navBarControl.Text = "navBarControl1";
            // 
            // grConnect
            // 
            this.grConnect.Caption = "Конфигурирование";
            this.grConnect.Expanded = true;
            this.grConnect.ImageOptions.LargeImage = global::DRANOLOR.Properties.Resources.setting;
            this.grConnect.ItemLinks.AddRange(new DevExpress.XtraNavBar.NavBarItemLink[] {
            new DevExpress.XtraNavBar.NavBarItemLink(this.iRegistration),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iCreateDefLogins),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iCreateSQLUser),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iConnect),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iCheckDBTable),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iGetSchema),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iNetPath),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iSpecSettings),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iParameters),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iWebPlanyRepMaster)});
            this.grConnect.Name = "grConnect";
            // 
            // iRegistration
            // 
            this.iRegistration.Caption = "Регистрация пакета";
            this.iRegistration.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.keys;
            this.iRegistration.Name = "iRegistration";
            this.iRegistration.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iRegistration_LinkClicked);
            // 
            // iCreateDefLogins
            // 
            this.iCreateDefLogins.Caption = "Создать учетную запись программы";
            this.iCreateDefLogins.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.user_unact;
            this.iCreateDefLogins.Name = "iCreateDefLogins";
            toolTipItem1.Text = "Позволяет создать стандартные учетные записи, которые используются программами для подключения к базе, если выбрана SQL-аутентификация ";
            superToolTip1.Items.Add(toolTipItem1);
            this.iCreateDefLogins.SuperTip = superToolTip1;
            this.iCreateDefLogins.Visible = false;
            this.iCreateDefLogins.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iCreateDefLogins_LinkClicked);
            // 
            // iCreateSQLUser
            // 
            this.iCreateSQLUser.Caption = "Создать SQL-пользователя";
            this.iCreateSQLUser.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.user_add;
            this.iCreateSQLUser.Name = "iCreateSQLUser";
            this.iCreateSQLUser.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iCreateSQLUser_LinkClicked);
            // 
            // iConnect
            // 
            this.iConnect.Caption = "Настройка подключения";
            this.iConnect.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.connect;
            this.iConnect.Name = "iConnect";
            this.iConnect.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iConnect_LinkClicked);
            // 
            // iCheckDBTable
            // 
            this.iCheckDBTable.Caption = "Проверить структуру базы данных";
            this.iCheckDBTable.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.dbcheck;
            this.iCheckDBTable.Name = "iCheckDBTable";
            this.iCheckDBTable.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iCheckDBTable_LinkClicked);
            // 
            // iGetSchema
            // 
            this.iGetSchema.Caption = "Получить схему plx-формата";
            this.iGetSchema.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.tree;
            this.iGetSchema.Name = "iGetSchema";
            this.iGetSchema.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iGetSchema_LinkClicked);
            // 
            // iNetPath
            // 
            this.iNetPath.Caption = "Сетевые пути";
            this.iNetPath.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.net;
            this.iNetPath.Name = "iNetPath";
            this.iNetPath.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iNetPath_LinkClicked);
            // 
            // iSpecSettings
            // 
            this.iSpecSettings.Caption = "Особые условия проверки";
            this.iSpecSettings.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources._71;
            this.iSpecSettings.Name = "iSpecSettings";
            this.iSpecSettings.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iSpecSettings_LinkClicked);
            // 
            // iParameters
            // 
            this.iParameters.Caption = "Параметры электронной подписи";
            this.iParameters.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.key16;
            this.iParameters.Name = "iParameters";
            this.iParameters.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iParameters_LinkClicked);
            // 
            // iWebPlanyRepMaster
            // 
            this.iWebPlanyRepMaster.Caption = "Менеджер отчетов Планы-Онлайн";
            this.iWebPlanyRepMaster.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.report;
            this.iWebPlanyRepMaster.Name = "iWebPlanyRepMaster";
            this.iWebPlanyRepMaster.Visible = false;
            this.iWebPlanyRepMaster.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iWebPlanyRepMaster_LinkClicked);
            // 
            // grHandbooks
            // 
            this.grHandbooks.Caption = "Справочники";
            this.grHandbooks.Expanded = true;
            this.grHandbooks.ImageOptions.LargeImage = global::DRANOLOR.Properties.Resources.hb;
            this.grHandbooks.ItemLinks.AddRange(new DevExpress.XtraNavBar.NavBarItemLink[] {
            new DevExpress.XtraNavBar.NavBarItemLink(this.hOOP),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hSUnits),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hPerson),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hExternalOfficials),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hVWork),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hDiscs),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hNPD),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hProfStd),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hTracks),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hRequirenments),
            new DevExpress.XtraNavBar.NavBarItemLink(this.hStudentsDesires)});
            this.grHandbooks.Name = "grHandbooks";
            // 
            // hOOP
            // 
            this.hOOP.Caption = "ОП и профили";
            this.hOOP.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.edu;
            this.hOOP.Name = "hOOP";
            this.hOOP.Tag = "ООП";
            this.hOOP.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hSUnits
            // 
            this.hSUnits.Caption = "Подразделения";
            this.hSUnits.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.childs;
            this.hSUnits.Name = "hSUnits";
            this.hSUnits.Tag = "Подразделения";
            this.hSUnits.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hPerson
            // 
            this.hPerson.Caption = "Должностные лица";
            this.hPerson.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.user;
            this.hPerson.Name = "hPerson";
            this.hPerson.Tag = "ДолжностныеЛица";
            this.hPerson.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hExternalOfficials
            // 
            this.hExternalOfficials.Caption = "Сотрудники других организаций";
            this.hExternalOfficials.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.boss;
            this.hExternalOfficials.Name = "hExternalOfficials";
            this.hExternalOfficials.Tag = "ExternalOfficials";
            this.hExternalOfficials.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hVWork
            // 
            this.hVWork.Caption = "Виды работ";
            this.hVWork.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.job;
            this.hVWork.Name = "hVWork";
            this.hVWork.Tag = "СправочникВидыРабот";
            this.hVWork.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hDiscs
            // 
            this.hDiscs.Caption = "Дисциплины";
            this.hDiscs.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.book_open;
            this.hDiscs.Name = "hDiscs";
            this.hDiscs.Tag = "ПланыДисциплины";
            this.hDiscs.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hNPD
            // 
            this.hNPD.Caption = "Нерабочие праздничные дни";
            this.hNPD.Hint = "Редактор нерабочих праздничных дней";
            this.hNPD.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.calendarblue;
            this.hNPD.Name = "hNPD";
            this.hNPD.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.hNPD_LinkClicked);
            // 
            // hProfStd
            // 
            this.hProfStd.Caption = "Проф.стандарты";
            this.hProfStd.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.engineering;
            this.hProfStd.Name = "hProfStd";
            this.hProfStd.Tag = "псСтандарты";
            this.hProfStd.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.HBLinkClicked);
            // 
            // hTracks
            // 
            this.hTracks.Caption = "Треки";
            this.hTracks.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.tracks;
            this.hTracks.Name = "hTracks";
            this.hTracks.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.hTracks_LinkClicked);
            // 
            // hRequirenments
            // 
            this.hRequirenments.Caption = "Требования организаций";
            this.hRequirenments.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.building;
            this.hRequirenments.Name = "hRequirenments";
            this.hRequirenments.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.hRequirenments_LinkClicked);
            // 
            // hStudentsDesires
            // 
            this.hStudentsDesires.Caption = "Пожелания выпускников";
            this.hStudentsDesires.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.preem_indiv;
            this.hStudentsDesires.Name = "hStudentsDesires";
            this.hStudentsDesires.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.hStudentsDesires_LinkClicked);
            // 
            // grRole
            // 
            this.grRole.Caption = "Пользователи и роли";
            this.grRole.Expanded = true;
            this.grRole.ImageOptions.LargeImage = global::DRANOLOR.Properties.Resources.role;
            this.grRole.ItemLinks.AddRange(new DevExpress.XtraNavBar.NavBarItemLink[] {
            new DevExpress.XtraNavBar.NavBarItemLink(this.iRole),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iRPDRole),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iLogs)});
            this.grRole.Name = "grRole";
            // 
            // iRole
            // 
            this.iRole.Caption = "Распределение ролей";
            this.iRole.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.vcard_add;
            this.iRole.Name = "iRole";
            this.iRole.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iRole_LinkClicked);
            // 
            // iRPDRole
            // 
            this.iRPDRole.Caption = "Распределение ролей для РПД";
            this.iRPDRole.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.vcard_add_rpd;
            this.iRPDRole.Name = "iRPDRole";
            this.iRPDRole.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iRPDRole_LinkClicked);
            // 
            // iLogs
            // 
            this.iLogs.Caption = "Просмотр событий";
            this.iLogs.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.eye;
            this.iLogs.Name = "iLogs";
            this.iLogs.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iLogs_LinkClicked);
            // 
            // grPlany
            // 
            this.grPlany.Caption = "Планы";
            this.grPlany.Expanded = true;
            this.grPlany.ImageOptions.LargeImage = global::DRANOLOR.Properties.Resources.plany;
            this.grPlany.ItemLinks.AddRange(new DevExpress.XtraNavBar.NavBarItemLink[] {
            new DevExpress.XtraNavBar.NavBarItemLink(this.iPlBase),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iImportPl),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iMovePl),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iPlMoveRPD),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iReplaceObject),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iPlContingent),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iOnline),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iPlPreem),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iPlPreemNew),
            new DevExpress.XtraNavBar.NavBarItemLink(this.iPlSoglas)});
            this.grPlany.Name = "grPlany";
            // 
            // iPlBase
            // 
            this.iPlBase.Caption = "База планов";
            this.iPlBase.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.page_white_stack;
            this.iPlBase.Name = "iPlBase";
            this.iPlBase.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iPlBase_LinkClicked);
            // 
            // iImportPl
            // 
            this.iImportPl.Caption = "Импорт планов в БД";
            this.iImportPl.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.document_letter_download;
            this.iImportPl.Name = "iImportPl";
            this.iImportPl.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iImportPl_LinkClicked);
            // 
            // iMovePl
            // 
            this.iMovePl.Caption = "Перенос планов в другой учебный год";
            this.iMovePl.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources._in;
            this.iMovePl.Name = "iMovePl";
            this.iMovePl.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iMovePl_LinkClicked);
            // 
            // iPlMoveRPD
            // 
            this.iPlMoveRPD.Caption = "Перенос рабочих программ";
            this.iPlMoveRPD.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.rpd_move;
            this.iPlMoveRPD.Name = "iPlMoveRPD";
            this.iPlMoveRPD.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iPlMoveRPD_LinkClicked);
            // 
            // iReplaceObject
            // 
            this.iReplaceObject.Caption = "Мастер замены объектов";
            this.iReplaceObject.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.replace;
            this.iReplaceObject.Name = "iReplaceObject";
            this.iReplaceObject.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iReplaceObject_LinkClicked);
            // 
            // iPlContingent
            // 
            this.iPlContingent.Caption = "Редактор контингента и норм времени";
            this.iPlContingent.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.preem_indiv;
            this.iPlContingent.Name = "iPlContingent";
            this.iPlContingent.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iPlContingent_LinkClicked);
            // 
            // iOnline
            // 
            this.iOnline.Caption = "Активировать режим работы с БД";
            this.iOnline.Hint = "Активация/деактивация режима работы с базой данных для АС \"Учебные планы\"";
            this.iOnline.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.pl_online;
            this.iOnline.Name = "iOnline";
            this.iOnline.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iOnline_LinkClicked);
            // 
            // iPlPreem
            // 
            this.iPlPreem.Caption = "Преемственность планов";
            this.iPlPreem.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.pl_preem;
            this.iPlPreem.Name = "iPlPreem";
            this.iPlPreem.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iPlPreem_LinkClicked);
            // 
            // iPlPreemNew
            // 
            this.iPlPreemNew.Caption = "Преемственность планов (БД)";
            this.iPlPreemNew.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.pl_preem;
            this.iPlPreemNew.Name = "iPlPreemNew";
            this.iPlPreemNew.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iPlPreemNew_LinkClicked);
            // 
            // iPlSoglas
            // 
            this.iPlSoglas.Caption = "Согласованность дисциплин";
            this.iPlSoglas.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.unison;
            this.iPlSoglas.Name = "iPlSoglas";
            this.iPlSoglas.LinkClicked += new DevExpress.XtraNavBar.NavBarLinkEventHandler(this.iPlSoglas_LinkClicked);
            // 
            // iPlansBase
            // 
            this.iPlansBase.Caption = "База планов";
            this.iPlansBase.ImageOptions.SmallImage = global::DRANOLOR.Properties.Resources.tabcontrol;
            this.iPlansBase.Name = "iPlansBase";
            // 
            // ucStudentsDesires1
            // 
            this.ucStudentsDesires1.Location = new System.Drawing.Point(330, 426);
            this.ucStudentsDesires1.Name = "ucStudentsDesires1";
            this.ucStudentsDesires1.Size = new System.Drawing.Size(100, 100);
            this.ucStudentsDesires1.TabIndex = 20;
            // 
            // ucRequirenments1
            // 
            this.ucRequirenments1.Location = new System.Drawing.Point(216, 426);
            this.ucRequirenments1.Name = "ucRequirenments1";
            this.ucRequirenments1.Size = new System.Drawing.Size(104, 89);
            this.ucRequirenments1.TabIndex = 18;
            // 
            // ucParam1
            // 
            this.ucParam1.Location = new System.Drawing.Point(110, 426);
            this.ucParam1.Name = "ucParam1";
            this.ucParam1.Size = new System.Drawing.Size(100, 89);
            this.ucParam1.TabIndex = 17;
            // 
            // ucTracks1
            // 
            this.ucTracks1.Location = new System.Drawing.Point(2, 426);
            this.ucTracks1.Name = "ucTracks1";
            this.ucTracks1.Size = new System.Drawing.Size(100, 89);
            this.ucTracks1.TabIndex = 16;
            // 
            // ucNPD1
            // 
            this.ucNPD1.Location = new System.Drawing.Point(330, 321);
            this.ucNPD1.Name = "ucNPD1";
            this.ucNPD1.Size = new System.Drawing.Size(100, 99);
            this.ucNPD1.TabIndex = 15;
            // 
            // ucSpecSettings1
            // 
            this.ucSpecSettings1.Location = new System.Drawing.Point(216, 321);
            this.ucSpecSettings1.Name = "ucSpecSettings1";
            this.ucSpecSettings1.Size = new System.Drawing.Size(104, 99);
            this.ucSpecSettings1.TabIndex = 14;
            // 
            // ucMoveRPD1
            // 
            this.ucMoveRPD1.Location = new System.Drawing.Point(110, 320);
            this.ucMoveRPD1.Name = "ucMoveRPD1";
            this.ucMoveRPD1.Size = new System.Drawing.Size(100, 100);
            this.ucMoveRPD1.TabIndex = 13;
            // 
            // ucCont1
            // 
            this.ucCont1.AutoScroll = true;
            this.ucCont1.Location = new System.Drawing.Point(2, 320);
            this.ucCont1.Name = "ucCont1";
            this.ucCont1.Size = new System.Drawing.Size(100, 100);
            this.ucCont1.TabIndex = 12;
            // 
            // ucLogs1
            // 
            this.ucLogs1.Location = new System.Drawing.Point(330, 215);
            this.ucLogs1.Name = "ucLogs1";
            this.ucLogs1.Size = new System.Drawing.Size(100, 100);
            this.ucLogs1.TabIndex = 11;
            // 
            // ucSoglas1
            // 
            this.ucSoglas1.Location = new System.Drawing.Point(220, 215);
            this.ucSoglas1.Name = "ucSoglas1";
            this.ucSoglas1.Size = new System.Drawing.Size(100, 99);
            this.ucSoglas1.TabIndex = 10;
            // 
            // ucPreem1
            // 
            this.ucPreem1.Location = new System.Drawing.Point(110, 215);
            this.ucPreem1.Name = "ucPreem1";
            this.ucPreem1.Size = new System.Drawing.Size(100, 99);
            this.ucPreem1.TabIndex = 9;
            // 
            // ucProfStd1
            // 
            this.ucProfStd1.Location = new System.Drawing.Point(2, 214);
            this.ucProfStd1.Name = "ucProfStd1";
            this.ucProfStd1.Size = new System.Drawing.Size(100, 100);
            this.ucProfStd1.TabIndex = 8;
            // 
            // ucHBDiscs1
            // 
            this.ucHBDiscs1.Location = new System.Drawing.Point(330, 109);
            this.ucHBDiscs1.Name = "ucHBDiscs1";
            this.ucHBDiscs1.Size = new System.Drawing.Size(100, 100);
            this.ucHBDiscs1.TabIndex = 7;
            // 
            // ucRPDRole
            // 
            this.ucRPDRole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ucRPDRole.Cursor = System.Windows.Forms.Cursors.Default;
            this.ucRPDRole.Location = new System.Drawing.Point(220, 109);
            this.ucRPDRole.Name = "ucRPDRole";
            this.ucRPDRole.Size = new System.Drawing.Size(100, 100);
            this.ucRPDRole.TabIndex = 6;
            // 
            // RoleEditor
            // 
            this.RoleEditor.BackColor = System.Drawing.SystemColors.Window;
            this.RoleEditor.Location = new System.Drawing.Point(110, 108);
            this.RoleEditor.Name = "RoleEditor";
            this.RoleEditor.Size = new System.Drawing.Size(100, 100);
            this.RoleEditor.TabIndex = 5;
            // 
            // ucImport
            // 
            this.ucImport.Location = new System.Drawing.Point(2, 108);
            this.ucImport.MoveTo = false;
            this.ucImport.Name = "ucImport";
            this.ucImport.Size = new System.Drawing.Size(100, 100);
            this.ucImport.TabIndex = 4;
            // 
            // ucSUnit
            // 
            this.ucSUnit.Location = new System.Drawing.Point(330, 2);
            this.ucSUnit.MinimumSize = new System.Drawing.Size(782, 200);
            this.ucSUnit.Name = "ucSUnit";
            this.ucSUnit.Size = new System.Drawing.Size(782, 200);
            this.ucSUnit.TabIndex = 3;
            this.ucSUnit.ViewActualPodr = false;
            // 
            // ucWork
            // 
            this.ucWork.Location = new System.Drawing.Point(2, 2);
            this.ucWork.Name = "ucWork";
            this.ucWork.Size = new System.Drawing.Size(100, 100);
            this.ucWork.TabIndex = 2;
            // 
            // ucHBTree
            // 
            this.ucHBTree.Location = new System.Drawing.Point(110, 2);
            this.ucHBTree.Name = "ucHBTree";
            this.ucHBTree.Size = new System.Drawing.Size(100, 100);
            this.ucHBTree.TabIndex = 1;
            this.ucHBTree.ViewSelected = false;
            // 
            // ucHBWiz
            // 
            this.ucHBWiz.Location = new System.Drawing.Point(220, 2);
            this.ucHBWiz.Name = "ucHBWiz";
            this.ucHBWiz.Size = new System.Drawing.Size(100, 100);
            this.ucHBWiz.TabIndex = 0;
            // 
            // barManager1
            // 
            this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
            this.bar1,
            this.bar3});
            this.barManager1.DockControls.Add(this.barDockControlTop);
            this.barManager1.DockControls.Add(this.barDockControlBottom);
            this.barManager1.DockControls.Add(this.barDockControlLeft);
            this.barManager1.DockControls.Add(this.barDockControlRight);
            this.barManager1.Form = this;
            this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.bFck});
            this.barManager1.MaxItemId = 1;
            this.barManager1.StatusBar = this.bar3;
            // 
            // bar1
            // 
            this.bar1.BarName = "Tools";
            this.bar1.DockCol = 0;
            this.bar1.DockRow = 0;
            this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
            this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
            new DevExpress.XtraBars.LinkPersistInfo(this.bFck)});
            this.bar1.Text = "Tools";
            this.bar1.Visible = false;
            // 
            // bFck
            // 
            this.bFck.Caption = "Пострадай хренью";
            this.bFck.Id = 0;
            this.bFck.ItemShortcut = new DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.Shift | System.Windows.Forms.Keys.Oemtilde));
            this.bFck.Name = "bFck";
            this.bFck.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.bFck_ItemClick);
            // 
            // bar3
            // 
            this.bar3.BarName = "Status bar";
            this.bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom;
            this.bar3.DockCol = 0;
            this.bar3.DockRow = 0;
            this.bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom;
            this.bar3.OptionsBar.AllowQuickCustomization = false;
            this.bar3.OptionsBar.DrawDragBorder = false;
            this.bar3.OptionsBar.UseWholeRow = true;
            this.bar3.Text = "Status bar";
            // 
            // barDockControlTop
            // 
            this.barDockControlTop.CausesValidation = false;
            this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
            this.barDockControlTop.Manager = this.barManager1;
            this.barDockControlTop.Size = new System.Drawing.Size(722, 29);
            // 
            // barDockControlBottom
            // 
            this.barDockControlBottom.CausesValidation = false;
            this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.barDockControlBottom.Location = new System.Drawing.Point(0, 607);
            this.barDockControlBottom.Manager = this.barManager1;
            this.barDockControlBottom.Size = new System.Drawing.Size(722, 23);
            // 
            // barDockControlLeft
            // 
            this.barDockControlLeft.CausesValidation = false;
            this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.barDockControlLeft.Location = new System.Drawing.Point(0, 29);
            this.barDockControlLeft.Manager = this.barManager1;
            this.barDockControlLeft.Size = new System.Drawing.Size(0, 578);
            // 
            // barDockControlRight
            // 
            this.barDockControlRight.CausesValidation = false;
            this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
            this.barDockControlRight.Location = new System.Drawing.Point(722, 29);
            this.barDockControlRight.Manager = this.barManager1;
            this.barDockControlRight.Size = new System.Drawing.Size(0, 578);
            // 
            // ucAdm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.splitAdm);
            this.Controls.Add(this.barDockControlLeft);
            this.Controls.Add(this.barDockControlRight);
            this.Controls.Add(this.barDockControlBottom);
            this.Controls.Add(this.barDockControlTop);
            this.Name = "ucAdm";
            this.Size = new System.Drawing.Size(722, 630);
            this.Load += new System.EventHandler(this.ucAdm_Load);
            ((System.ComponentModel.ISupportInitialize)(this.splitAdm)).EndInit();
            this.splitAdm.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.navBarControl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.barManager1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private DevExpress.XtraEditors.SplitContainerControl splitAdm;
        private DevExpress.XtraNavBar.NavBarControl navBarControl;
        private DevExpress.XtraNavBar.NavBarGroup grHandbooks;
        private DevExpress.XtraNavBar.NavBarItem hOOP;
        private DevExpress.XtraNavBar.NavBarItem hPerson;
        private DevExpress.XtraNavBar.NavBarItem hSUnits;
        private DevExpress.XtraNavBar.NavBarItem hVWork;
        private DevExpress.XtraNavBar.NavBarGroup grRole;
        private ucHBWizard ucHBWiz;
        private ucOOPTree ucHBTree;
        private ucWorkWiz ucWork;
        private ucPodr ucSUnit;
        private DevExpress.XtraNavBar.NavBarItem iRole;
        private DevExpress.XtraNavBar.NavBarGroup grConnect;
        private DevExpress.XtraNavBar.NavBarItem iConnect;
        private DevExpress.XtraNavBar.NavBarItem iCreateDefLogins;
        private DevExpress.XtraNavBar.NavBarGroup grPlany;
        private DevExpress.XtraNavBar.NavBarItem iImportPl;
        private ucImport ucImport;
        private DRANOLOR.Login.ucRoleEditor RoleEditor;
        private DevExpress.XtraNavBar.NavBarItem iNetPath;
        private ucRPDRole ucRPDRole;
        private DevExpress.XtraNavBar.NavBarItem iRPDRole;
        private DevExpress.XtraNavBar.NavBarItem iCheckDBTable;
        private DevExpress.XtraNavBar.NavBarItem iRegistration;
        private DevExpress.XtraNavBar.NavBarItem iGetSchema;
        private DevExpress.XtraNavBar.NavBarItem iOnline;
        private DevExpress.XtraNavBar.NavBarItem iPlPreem;
        private DevExpress.XtraNavBar.NavBarItem iPlSoglas;
        private DevExpress.XtraNavBar.NavBarItem iMovePl;
        private DevExpress.XtraNavBar.NavBarItem iPlansBase;
        private DevExpress.XtraNavBar.NavBarItem hDiscs;
        private ucHBDiscs ucHBDiscs1;
        private DevExpress.XtraNavBar.NavBarItem hProfStd;
        private ucProfStd ucProfStd1;
        private DevExpress.XtraNavBar.NavBarItem iPlPreemNew;
        private DRANOLOR.ucontrols.Preem.ucPreem ucPreem1;
        private ucSoglas ucSoglas1;
        private DevExpress.XtraNavBar.NavBarItem iLogs;
        private DRANOLOR.ucontrols.ucLogs ucLogs1;
        private DevExpress.XtraNavBar.NavBarItem iPlContingent;
        private DRANOLOR.ucontrols.ucContingent ucCont1;
        private DevExpress.XtraNavBar.NavBarItem iPlBase;
        private DevExpress.XtraNavBar.NavBarItem iPlMoveRPD;
        private ucMoveRPD ucMoveRPD1;
        private DevExpress.XtraBars.BarManager barManager1;
        private DevExpress.XtraBars.Bar bar1;
        private DevExpress.XtraBars.BarButtonItem bFck;
        private DevExpress.XtraBars.Bar bar3;
        private DevExpress.XtraBars.BarDockControl barDockControlTop;
        private DevExpress.XtraBars.BarDockControl barDockControlBottom;
        private DevExpress.XtraBars.BarDockControl barDockControlLeft;
        private DevExpress.XtraBars.BarDockControl barDockControlRight;
        private DevExpress.XtraNavBar.NavBarItem iReplaceObject;
        private DevExpress.XtraNavBar.NavBarItem iSpecSettings;
        private DRANOLOR.ucontrols.SpecSettings.ucSpecSettings ucSpecSettings1;
        private DevExpress.XtraNavBar.NavBarItem hNPD;
        private DRANOLOR.ucontrols.GYP.ucNPD ucNPD1;
        private DevExpress.XtraNavBar.NavBarItem iCreateSQLUser;
        private DevExpress.XtraNavBar.NavBarItem hTracks;
        private DRANOLOR.ucontrols.Spec.ucTracks ucTracks1;
        private DevExpress.XtraNavBar.NavBarItem iParameters;
        private DRANOLOR.ucontrols.ucParam ucParam1;
        private DevExpress.XtraNavBar.NavBarItem hExternalOfficials;
        private DevExpress.XtraNavBar.NavBarItem iWebPlanyRepMaster;
        private DevExpress.XtraNavBar.NavBarItem hRequirenments;
        private DRANOLOR.ucontrols._Spec.ucRequirenments ucRequirenments1;
        private DevExpress.XtraNavBar.NavBarItem hStudentsDesires;
        private DRANOLOR.ucontrols._Spec.ucStudentsDesires ucStudentsDesires1;
    }
}
