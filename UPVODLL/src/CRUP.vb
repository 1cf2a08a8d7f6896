' Builds the central curriculum-plan object. Each constructor obtains a workspace, either passed
' in, built from a plan ID or loaded from a file, and then calls ConstructRUP. ConstructRUP resets
' the update flags, creates the helper data tables, and creates the settings, parameter, title,
' schedule, plan, diploma, norms and module helpers, each given Me. For a new plan it also fills
' the plan and parameter rows with defaults chosen by level code, form code and standard value,
' seeds the norms, and fills the block tables before CreateDataSet. The remaining members are thin
' properties over fWS, PlanParamRow and the stored codes, so most of them depend on ConstructRUP
' having run.
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports UPVODLL.clPrintProtokolRUP
Imports System.IO
Imports UPVODLL.DataClassesProtokol
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports DRANOLOR
Imports UPVODLL.CRUP
Imports DevExpress.Export.Xl
Imports System.Xml.Serialization
Imports DevExpress.XtraRichEdit.Model
Partial Public Class CRUP
    'Константы для TypeViewGYPPivot
    '0 - матрица в двух уровнях
    '1 - матрица в двух уровнях + "Проектн./Преддип."
    '2 - матрица в двух уровнях + все

    Public Delegate Sub ProgressUpd(ByVal n As Integer, ByVal src As String)
    ''' <summary>
    ''' Optional progress callback that stays Nothing until a caller assigns one.
    ''' </summary>
    Public Progress As ProgressUpd = Nothing

    ''' <summary>
    ''' Holds the standard value passed as vOST. Later branches compare OST with 3, 3.5, 3.75, 4 and
    ''' 4.5, and each of these is exactly representable as a Single, so those equality tests hold.
    ''' </summary>
    Private fOST As Single = 0
    Private fWS As clsWorkSpace
    Private fMyPlanDS As DSPlanMod
    ''' <summary>
    ''' Shadows a base member of the same name. ConstructRUP sets it to 4 on every construction.
    ''' </summary>
    Public Shadows CountLevel As Integer    'количество уровней КД+Дефлт
    Public DTableChange As DataTable
    Public tlbLevelDisc As DataTable
    Public tlbSubjectDisc As DataTable
    Public tblOsnovIUP As DataTable
    Public tblOsnovaPriema As DataTable
    Public tblComisAnswer As DataTable
    Public tblNameDocPrevEdu As DataTable
    Public MyPlanRow As ПланыRow = Nothing
    Public PlanParamRow As ПараметрыПланаRow = Nothing
    Dim fSettings As CRupSettings
    Dim fTitle As CTitle
    Dim fGyp As CGYP
    Dim fPlan As CPlan
    Dim fDiplom As CDiplom
    Dim fNorms As CNormsManager
    Dim fParamMng As CParamMng
    Dim fModulePlan As CPlanModule
    Dim fClELNENO As clELNENO
    Dim fClZALVEREN As clZALVEREN
    Dim fClAlteDex As clAlteDex
    Dim fClFENNOTO As clFENNOTO
    Public MinVersionNum As Integer = 40001
    Dim fFileName As String
    Dim fKafList As String()
    Dim fFormType As Integer
    Dim fEduForm As Integer
    Dim fIsWisoutZE As Boolean
    Dim fIsOnlyAud As Boolean
    Private iCountS As Integer = 0     '1 курс базового, 2 курс заочного обучения (КП заочного обучения)

    Private fDetailGIA As Boolean

    Dim fTypeViewGYPPivot As Integer = 0
    ''' <summary>
    ''' Update flags. ConstructRUP sets the first group to False and the four Cmpt flags to True, so
    ''' the competence views start out marked for an update.
    ''' </summary>
    Public needToUpdatePlan_KafNames As Boolean
    Public needToUpdatePlan_Competence As Boolean
    Public needToUpdateCmpt_ListCmpt As Boolean
    Public needToUpdateCmpt_DistrCmpt As Boolean
    Public needToUpdateCmpt_CmptPS As Boolean
    Public needToUpdateCmpt_PSCmpt As Boolean
    Public needToFillCmpt As Boolean
    Public needToUpdateGIA As Boolean
    Public needToRebuildGIA As Boolean
    Public needToExpendRows As Boolean
    Public needToRedrawCourses As Boolean
    Public needToRedrawVisibleColumn As Boolean
    ''' <summary>
    ''' These four flags are set only by their initialisers, so calling ConstructRUP again on the
    ''' same instance keeps their current values.
    ''' </summary>
    Public needToUpdateTitleVD As Boolean = False
    Public needToUpdateGYP As Boolean = False
    Public needToUpdateDistPractice As Boolean = False
    Public needToUpdateDistKP As Boolean = False

    Public PS As FlexCell.PageSetup = Nothing

    ''' <summary>
    ''' flagLANRIVO, flagMELRADEX and flagJALNETIX are recomputed in ConstructRUP. flagForELNENO,
    ''' flagForZALVEREN and flagForAlteDex are set only by the individual-number Select, and
    ''' flagForMINOTIX only from the registry.
    ''' </summary>
    Public isChangeView As Boolean = False
    Public flagNewPlanWithMod As Boolean = True
    Public flagForMINOTIX As Boolean = False
    Public flagForELNENO As Boolean = False
    Public flagForZALVEREN As Boolean = False
    Public flagForAlteDex As Boolean = False
    Public FlagVisibleKaf As Boolean = True
    Public flagAddNewIndicator As Boolean = True
    Public TrustMode As Boolean = False
    Public needToUpdatePNumber As Boolean = False
    Public flagIXDEVO As Boolean = False
    Public flagJALNETIX As Boolean = False
    Public flagDorreVan As Boolean = False
    Public flagMELRADEX As Boolean = False
    Public flagLANRIVO As Boolean = False

    Private ParamProt As clParamProt = Nothing
    ''' <summary>
    ''' Filled by DeserializeFilePathTemplates. The entry whose type is 2 decides
    ''' flagGeneralProtokol.
    ''' </summary>
    Public pathTemplates As New List(Of PathTemplate)
    Public flagGeneralProtokol As Boolean = False

    Public dtPzOcenka As DataTable
    Private tpIGABase As System.Windows.Forms.TabPage
    Private tpIGAEnhanced As System.Windows.Forms.TabPage
    Private tpIGAcomments As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Passes the caller's codes and counts on to ConstructRUP. vCountIMestr becomes the per-course
    ''' term count, and vCountS becomes the session count kept in iCountS.
    ''' </summary>
    Public Sub New(ByVal vWS As clsWorkSpace, ByVal vEduForm As Integer, ByVal vformType As Integer, ByVal vOST As Single,
                   ByVal vCountC As Integer, ByVal vCountIMestr As Integer, ByVal vCountD As Integer, Optional ByVal vCountS As Integer = 0, Optional ByVal m3 As Boolean = False,
                   Optional ByVal isNewRUP As Boolean = False, Optional ByVal isNewDS As Boolean = False, Optional ByVal isMilitary As Boolean = False,
                   Optional ByVal vIsWithoutZE As Boolean = False, Optional ByVal vIsOnlyAud As Boolean = False,
                   Optional ByVal bHoursType As Integer = 0, Optional ByVal eduBase As Integer = 0)
        ConstructRUP(vWS, vEduForm, vformType, vOST, vCountC, vCountIMestr, vCountS,
            isNewRUP, isNewDS, isMilitary, vIsWithoutZE, vIsOnlyAud, bHoursType, eduBase)
    End Sub

    ''' <summary>
    ''' Takes the level, form, standard, course, term-per-course and session values from the
    ''' workspace's plan row. isNewRUP is False, so no new-plan defaults are written.
    ''' </summary>
    Public Sub New(ByVal ws As clsWorkSpace)
        ConstructRUP(ws, ws.PRow.КодУровняОбразования, ws.PRow.КодФормыОбучения, ws.PRow.ТипГОСа,
                     ws.PRow.ЧислоКурсов, ws.PRow.СеместровНаКурсе, ws.PRow.ЧислоСессий, False, False, ws.PRow.Военные,
                     False, False, 0)
    End Sub

    ''' <summary>
    ''' Builds the workspace from a plan ID, then maps its plan-row fields in the same way as the
    ''' workspace constructor.
    ''' </summary>
    Public Sub New(ByVal IDPlan As Integer)
        Dim ws As clsWorkSpace
        ws = New clsWorkSpace(IDPlan)
        ConstructRUP(ws, ws.PRow.КодУровняОбразования, ws.PRow.КодФормыОбучения, ws.PRow.ТипГОСа,
                     ws.PRow.ЧислоКурсов, ws.PRow.СеместровНаКурсе, ws.PRow.ЧислоСессий, False, False, ws.PRow.Военные,
                     False, False, 0)
    End Sub

    ''' <summary>
    ''' Loads the workspace from a file, passing the offline flag through. The plan-row mapping is
    ''' the same as in the other constructors.
    ''' </summary>
    Public Sub New(ByVal file As String, ByVal offline As Boolean)
        Dim ws As clsWorkSpace
        ws = New clsWorkSpace(file, True, "", "", "", offline, Nothing)
        ConstructRUP(ws, ws.PRow.КодУровняОбразования, ws.PRow.КодФормыОбучения, ws.PRow.ТипГОСа,
                     ws.PRow.ЧислоКурсов, ws.PRow.СеместровНаКурсе, ws.PRow.ЧислоСессий, False, False, ws.PRow.Военные,
                     False, False, 0)
    End Sub

    ''' <summary>
    ''' Shared initialisation for every constructor. The order matters: the codes and fWS must be
    ''' stored before anything reads PlanDS or the level properties, and PlanParamRow exists for a
    ''' new plan only after InitNewPlanParamRow.
    ''' </summary>
    Public Sub ConstructRUP(ByVal vWS As clsWorkSpace, ByVal vEduForm As Integer,
                            ByVal vformType As Integer, ByVal vOST As Single,
                            ByVal vCountC As Integer, ByVal vCountIMestr As Integer,
                            Optional ByVal vCountS As Integer = 0,
                            Optional ByVal isNewRUP As Boolean = False, Optional ByVal isNewDS As Boolean = False,
                            Optional ByVal isMilitary As Boolean = False,
                            Optional ByVal vIsWithoutZE As Boolean = False, Optional ByVal vIsOnlyAud As Boolean = False,
                            Optional ByVal bHoursType As Integer = 0, Optional ByVal eduBase As Integer = 0)
        ' EduForm, FormType and OST-based properties read these fields, and the new-plan branch
        ' tests them, so they are stored first.
        fOST = vOST
        fFormType = vformType
        fEduForm = vEduForm
        Dim vCountSS As Integer
        needToUpdatePlan_KafNames = False
        needToUpdatePlan_Competence = False
        needToUpdateCmpt_ListCmpt = True
        needToUpdateCmpt_DistrCmpt = True
        needToUpdateCmpt_CmptPS = True
        needToUpdateCmpt_PSCmpt = True
        needToFillCmpt = False     'список общих компетенций не построен для нового плана

        needToUpdateGIA = False     'ГИА не обновлялось
        needToRebuildGIA = False    'ГИА не строилось
        needToExpendRows = False    'строки разделов не разворачивались
        needToRedrawVisibleColumn = False

        ' vCountSS carries the terms-per-course count into InitNewPlanRow and CGYP. The session
        ' count goes separately into iCountS.
        vCountSS = vCountIMestr
        iCountS = 0
        iCountS = vCountS
        DetailGiA = False
        fFileName = ""
        ' PlanDS returns MyWS.plds, so fWS has to be assigned before the settings and parameter
        ' helpers and every table step below.
        fWS = vWS
        fSettings = New CRupSettings(Me)
        fParamMng = New CParamMng(Me)
        ' Applies a stored colour style to the global setting only when that parameter exists.
        If (ParamMng("sColorStyle") IsNot Nothing) Then
            Global.DRANOLOR.Global.UpVOColorStyle = CInt(ParamMng("sColorStyle").Value)
        End If

        ' flagGeneralProtokol is decided here, before the OsnovIUP and ComisAnswer tables are
        ' built, because it selects which column layout those tables get.
        DeserializeFilePathTemplates("PathTemplates.xml")
        If pathTemplates IsNot Nothing Then
            Dim t As PathTemplate = pathTemplates.Find(Function(p) p.type = 2)
            If t IsNot Nothing Then
                flagGeneralProtokol = t.isUsed
            End If
        End If

        ' True when the report template file is found.
        flagLANRIVO = isFileExistsProtokol("ProtokolReport_LANRIVO.frx")
        ' Can be True only when the database is not offline.
        flagMELRADEX = (Not Constants.OfflineDB AndAlso IsSFI())
        flagJALNETIX = (GetIndividualNumber() = "5216")

        ' Makes the Код column of СкрытьПериод auto-increment, so rows added without an explicit
        ' code still get unique keys.
        If Not PlanDS.СкрытьПериод.КодColumn.AutoIncrement Then PlanDS.СкрытьПериод.КодColumn.AutoIncrement = True
        fMyPlanDS = New DSPlanMod()

        CountLevel = 4

        ' Each helper table is created empty and its Create method adds the columns.
        ' AddNewColumnsInTables runs only after all of them exist.
        DTableChange = New DataTable
        CreateTableChange()

        tlbLevelDisc = New DataTable
        CreateTableLevelDisc()

        tlbSubjectDisc = New DataTable
        CreateTableSubjectDisc()

        tblOsnovIUP = New DataTable("OsnovIUP")
        If flagGeneralProtokol Then CreateTableOsnovIUPGeneral(False) Else CreateTableOsnovIUP()
        tblOsnovaPriema = New DataTable("OsnovaPriema")
        CreateTableOsnovaPriema()
        tblComisAnswer = New DataTable("ComisAnswer")
        CreateTableComisAnswer(flagGeneralProtokol)
        tblNameDocPrevEdu = New DataTable("NameDocPrevEdu")
        CreateTableNameDocPrevEdu()

        dtPzOcenka = New DataTable("PzOcenka")
        CreateTablePzOcenka()

        AddNewColumnsInTables()


        ' New-plan branch. Parameters are imported before the plan and parameter rows are
        ' initialised, and IsWithoutZE and TypeHours are written only after InitNewPlanParamRow
        ' has created PlanParamRow.
        If (isNewRUP) Then
            'сохраняем выбор пользователя для новогу плана
            fIsWisoutZE = vIsWithoutZE
            fIsOnlyAud = vIsOnlyAud
            fParamMng.ImportParamInDS()
            InitNewPlanRow(fEduForm, fFormType, fOST, vCountC, vCountSS, 0, False)
            InitNewPlanParamRow()
            PlanParamRow.IsWithoutZE = vIsWithoutZE

            ' This default is overridden to False further down when asAspFGT2022 holds.
            If EduSPO_NPO Then
                DetailGiA = True
            End If

            DinIGA(False) = True
            GinIGA(False) = True
            PlanParamRow.TypeHours = bHoursType

            ' Stamps the file with the creating and current application version and the creation
            ' time.
            FileAppInfo.CrAppVer = MyApplicationVersionNum
            FileAppInfo.CrWrite = Date.Now
            FileAppInfo.AppVer = MyApplicationVersionNum

            If Me.EduSPO_NPO Then
                PlanParamRow.TypeViewSvod = 1
                PlanParamRow.TypeViewIndex = 2
            End If

            ' EduOrd and EduInt plans under standard 3.75 get the same naming, index and summary
            ' defaults. Only EduOrd also gets FlagVisibleMaxGIA.
            If EduOrd AndAlso OST = 3.75F Then
                PlanParamRow.TypeNameVB = 1
                PlanParamRow.TypeIndexDV = 1
                PlanParamRow.TypeViewSvod = 1
                PlanParamRow.FlagVisibleMaxGIA = True
            End If

            If EduInt AndAlso OST = 3.75F Then
                PlanParamRow.TypeNameVB = 1
                PlanParamRow.TypeIndexDV = 1
                PlanParamRow.TypeViewSvod = 1
            End If

            ' Comes after the EduSPO_NPO check, so for these plans DetailGiA ends up False
            ' whatever was set earlier.
            If asAspFGT2022 Then
                DetailGiA = False
                PlanParamRow.OnlyGinGYP = True
                PlanParamRow.FlagNotAutoSortIndex = True
                PlanParamRow.TypeViewIndex = 1
                PlanParamRow.ElectDiscInBasePart = True
            End If

            If EduDPO OrElse EduOO Then
                PlanParamRow.ElectDiscInBasePart = True
            End If
        End If

        ' Applied to every plan, new or loaded.
        fSettings.Military = isMilitary

        fTitle = New CTitle(Me)
        ' Besides Me, CGYP receives the course and term counts and both new-plan flags.
        fGyp = New CGYP(Me, vCountC, vCountSS, isNewRUP, isNewDS)
        fNorms = New CNormsManager(Me)

        fPlan = New CPlan(Me)
        fDiplom = New CDiplom(Me)
        fModulePlan = New CPlanModule(Me)

        If isNewRUP Then
            ' Hours per credit are 36 when TypeHours is 0 and 27 otherwise. For weekly hours, with
            ' TypeHours 0 a bachelor plan gets 54 and an EduSPO_NPO plan with OST 4 gets 36. With
            ' any other TypeHours they get 40 and 27.
            Norms.HInZet = If(Me.Settings.TypeHours = 0, 36, 27)
            Dim hinWeek As Integer
            hinWeek = If(Settings.TypeHours = 0, If(Me.EduSPO_NPO AndAlso Me.OST >= 4, 36, 54), If(Me.EduSPO_NPO AndAlso Me.OST >= 4, 27, 40))
            Norms.HInWeek = hinWeek
            Norms.HInWeekEx = hinWeek
            ' Correspondence-style plans (form 2, or form 2 or 3 with sessions) get total caps.
            ' With TypeHours 0 these are 200 for contact and classroom hours, or 160 for
            ' EduSPO_NPO, and otherwise 150 or 120. Minimums are 0.
            If ZaochF OrElse asZaochF Then
                Dim aud As Integer
                aud = If(Me.Settings.TypeHours = 0, If(Me.EduSPO_NPO, 160, 200), If(Me.EduSPO_NPO, 120, 150))
                Norms.MinKontAll = 0
                Norms.MaxKontAll = aud
                Norms.MinAudAll = 0
                Norms.MaxAudAll = aud
            Else
                ' Other forms get weekly caps instead. With TypeHours 0 the cap is 36 for
                ' EduSPO_NPO and 27 otherwise. With other TypeHours it is 27 and 20.
                Dim maxInWeek As Integer
                maxInWeek = If(Settings.TypeHours = 0, If(Me.EduSPO_NPO, 36, 27), If(Me.EduSPO_NPO, 27, 20))
                Norms.MinKontInWeek = 0
                Norms.MaxKontInWeek = maxInWeek
                Norms.MinAudInWeek = 0
                Norms.MaxAudInWeek = maxInWeek
            End If
            If EduAsp AndAlso OST = 3.75F Then PlanParamRow.RUPHeader = "ИНДИВИДУАЛЬНЫЙ ПЛАН РАБОТЫ"
            ' For EduSPO_NPO the base code is written only when eduBase is positive. The SPO
            ' blocks are filled with eduBase either way.
            If EduSPO_NPO Then
                If eduBase > 0 Then MyPlanRow.КодБазы = eduBase
                vWS.FillTableBlocksSPO(MyPlanRow, True, eduBase)
            Else
                ' OST 3 fills FGOS3 blocks and OST 3.5 or more fills FGOS4 blocks. Any other value
                ' below 3.5 fills no blocks here.
                Select Case OST
                    Case 3
                        vWS.FillTableBlocksForFGOS3(MyPlanRow, isNewRUP, Settings.MagM3)
                    Case Is >= 3.5
                        vWS.FillTableBlocksForFGOS4(MyPlanRow, False)
                End Select
            End If

            ' Runs only for a new plan, after the block tables have been filled.
            CreateDataSet()
        End If

        ' Chooses an extra helper by the individual number. Any other number creates none of them.
        Select Case GetIndividualNumber()
            Case "3498"
                ' Even with this number, the flag stays False for EduSPO_NPO plans, although the
                ' helper is still created.
                flagForELNENO = Not EduSPO_NPO
                fClELNENO = New clELNENO(Me, PlanDS)
            Case "3003"
                flagForZALVEREN = True
                fClZALVEREN = New clZALVEREN(Me, PlanDS)
            Case "2681"
                flagForAlteDex = True
                fClAlteDex = New clAlteDex(Me, PlanDS)
            Case "5005"
                fClFENNOTO = New clFENNOTO(Me, PlanDS)
        End Select

        ' When the note is empty, it writes a default note listing non-working public holidays.
        If flagMELRADEX AndAlso NPDNote() = "" Then
            CheckInDBNPDNote("*Нерабочими праздничными днями в Российской Федерации являются: 1, 2, 3, 4, 5, 6, 7, 8 января; 23 февраля, 8 марта, 1 мая, 9 мая, 12 июня, 4 ноября. При составлении расписания на учебный год учитывать установленный Правительством РФ перенос выходных дней, совпадающих с нерабочими праздничными днями, в текущем году.")
        End If

        ' Any registry error is ignored. flagForMINOTIX is then left at its declared value, which
        ' is False on a first construction.
        CmptAuto = False
        ' Any registry error is ignored, and flagForMINOTIX keeps its False default.
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim subKey As Microsoft.Win32.RegistryKey
            ' A missing key or subkey skips the read. Both keys are closed after use.
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\\Sample Vendor\\Setup")
            If (Not regKey Is Nothing) Then

                subKey = regKey.OpenSubKey("Common")
                If (Not subKey Is Nothing) Then
                    'читаем профиль плана из реестра
                    flagForMINOTIX = CType(subKey.GetValue("IndividualMINOTIX", False), Boolean)
                    subKey.Close()
                End If
                regKey.Close()
            End If

        Catch err As Exception
        End Try

        ' Electronic signature details come from the current user's registry when offline and from
        ' the DRANOLOR sign parameters otherwise. Missing registry values default to empty
        ' strings.
        With fSettings
            If Constants.OfflineDB Then
                Try
                    Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\Sample Vendor\\Common")
                    If (Not regKey Is Nothing) Then

                        .Print.ElectSignFIO = CType(regKey.GetValue("ElectSignFIO", ""), String)
                        .Print.ElectSignDolg = CType(regKey.GetValue("ElectSignDolg", ""), String)
                        .Print.ElectSignKey = CType(regKey.GetValue("ElectSignKey", ""), String)

                        regKey.Close()
                    End If

                Catch err As Exception
                End Try
            Else
                Dim params As dsLogs.ПараметрыDataTable = DRANOLOR.Global.LoadSignParam()
                .Print.ElectSignFIO = DRANOLOR.Global.GetSignFIOParam(params)
                .Print.ElectSignDolg = DRANOLOR.Global.GetSignPostParam(params)
                .Print.ElectSignKey = DRANOLOR.Global.GetSignKeyParam(params)
            End If
            ' The signature date is always the construction time, whatever the source.
            .Print.ElectSignDate = Now()

            If asAspFGT2022 Then .Print.Title_HideKvalif = True
        End With

        ' Adds work type 90 only if it is absent, so repeated construction cannot insert a
        ' duplicate key. The row counts as neither classroom nor contact work and is hidden.
        If flagJALNETIX AndAlso PlanDS.СправочникВидыРабот.FindByКод(90) Is Nothing Then
            Dim r As dsSOLBEFEN.СправочникВидыРаботRow = PlanDS.СправочникВидыРабот.NewСправочникВидыРаботRow()
            r.Код = 90
            r.Название = "Единицы трудоемкости"
            r.Аббревиатура = "е.т."
            r.Caption = "е.т."
            r.Префикс = ""
            r.Назначение = 0
            r.Аудиторный = False
            r.Контактный = False
            r.Отображать = False
            r.HasInter = False
            r.HasDistr = False
            r.HasPrPreparing = False
            PlanDS.СправочникВидыРабот.AddСправочникВидыРаботRow(r)
        End If
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Returning Nothing from a Boolean getter yields False, and the setter does nothing without a
    ''' workspace.
    ''' </summary>
    Public Property ShowAllCmpt As Boolean
        Get
            If MyWS Is Nothing Then Return Nothing Else Return MyWS.ShowAllCmpt
        End Get
        Set(value As Boolean)
            If MyWS IsNot Nothing Then MyWS.ShowAllCmpt = value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 when PlanParamRow is missing. The setter writes PlanParamRow directly, so it needs
    ''' that row to exist.
    ''' </summary>
    Public Property TypeWorkIndicator As Integer
        Get
            If PlanParamRow Is Nothing Then Return Nothing Else Return PlanParamRow.ProfStdMode
        End Get
        Set(value As Integer)
            PlanParamRow.ProfStdMode = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule as TypeWorkIndicator: the getter tolerates a missing PlanParamRow but the setter
    ''' does not.
    ''' </summary>
    Public Property IndicatorMode As Integer
        Get
            If PlanParamRow Is Nothing Then Return Nothing Else Return PlanParamRow.IndicatorMode
        End Get
        Set(value As Integer)
            PlanParamRow.IndicatorMode = value
        End Set
    End Property

    ''' <summary>
    ''' The getter yields False without PlanParamRow, and the setter needs the row to exist.
    ''' </summary>
    Public Property ShowCmptNote As Boolean
        Get
            If PlanParamRow Is Nothing Then Return Nothing Else Return PlanParamRow.ShowCmptNote
        End Get
        Set(value As Boolean)
            PlanParamRow.ShowCmptNote = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the setters above, these skip the write when PlanParamRow is missing.
    ''' </summary>
    Public Property ShowAllPrPrep As Boolean
        Get
            If PlanParamRow Is Nothing Then Return Nothing Else Return PlanParamRow.FlagShowAllPrPrep
        End Get
        Set(value As Boolean)
            If PlanParamRow IsNot Nothing Then PlanParamRow.FlagShowAllPrPrep = value
        End Set
    End Property

    Public Property HideAllOrgRequirenments As Boolean
        Get
            If PlanParamRow Is Nothing Then Return Nothing Else Return PlanParamRow.HideOrgRequirenments
        End Get
        Set(value As Boolean)
            If PlanParamRow IsNot Nothing Then PlanParamRow.HideOrgRequirenments = value
        End Set
    End Property

    Public Property HideAllWishesOfGraduates As Boolean
        Get
            If PlanParamRow Is Nothing Then Return Nothing Else Return PlanParamRow.HideWishesOfGraduates
        End Get
        Set(value As Boolean)
            If PlanParamRow IsNot Nothing Then PlanParamRow.HideWishesOfGraduates = value
        End Set
    End Property

    ''' <summary>
    ''' Returns -1 when Main.IsLegal is False, 1 for EduDPO, and otherwise 1 or 0 depending on the
    ''' pack name. Non-letter runs are stripped and comparison ignores case, so "Plany VS 2" becomes
    ''' "PlanyVS", which passes for both the SPO and the other branch.
    ''' </summary>
    Function IsLegal() As Integer
        Dim t As Boolean = Main.IsLegal
        If Not t Then Return -1

        Dim PackName As String = Regex.Replace(Global.DRANOLOR.Main.PackType, "[^A-Za-z]+", String.Empty)

        If EduDPO Then
            Return 1

        ElseIf EduSPO_NPO Then
            If PackName.ToLower <> "PlanyVS".ToLower AndAlso
               PackName.ToLower <> "PlanySPO".ToLower AndAlso
               PackName.ToLower <> "PlanVSMINI".ToLower AndAlso
               PackName.ToLower <> "PlanySPOMini".ToLower Then
                Return 0
            Else
                Return 1
            End If

        Else
            If PackName.ToLower = "PlanyVS".ToLower OrElse PackName.ToLower = "Plany".ToLower OrElse PackName.ToLower = "PlanVSMINI".ToLower OrElse PackName.ToLower = "PlanMINI".ToLower Then
                Return 1
            Else
                Return 0
            End If
        End If
    End Function

    Public ReadOnly Property MyWS As clsWorkSpace
        Get
            Return fWS
        End Get
    End Property

    ''' <summary>
    ''' Nothing when there is no workspace, so callers that dereference it need MyWS set.
    ''' </summary>
    Public ReadOnly Property PlanDS As dsSOLBEFEN
        Get
            If MyWS Is Nothing Then Return Nothing
            Return MyWS.plds
        End Get
    End Property

    Public ReadOnly Property myPlanDS As DSPlanMod
        Get
            Return fMyPlanDS
        End Get
    End Property

    ''' <summary>
    ''' Nothing when there is no plan row or its ООП code is null.
    ''' </summary>
    Public ReadOnly Property OOPRow As ООПRow
        Get
            If MyPlanRow Is Nothing OrElse MyPlanRow.IsКодООПNull() Then
                Return Nothing
            End If
            Return PlanDS.ООП.FindByКод(MyPlanRow.КодООП)
        End Get
    End Property

    ''' <summary>
    ''' Always False.
    ''' </summary>
    Public ReadOnly Property AllowEditIndex As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The default caption depends on EduForm: 2, 3, 1 or 11, and anything else. A non-null,
    ''' non-empty ProfilHeader overrides it. The untyped IsDBNull check runs first because reading a
    ''' null column through the typed accessor throws.
    ''' </summary>
    Public ReadOnly Property NameProfil As String
        Get
            Dim specType As String = ""
            Select Case EduForm
                Case 2 : specType = "Профиль"
                Case 3 : specType = "Программа магистратуры"
                Case 1, 11 : specType = "Специализация"
                Case Else : specType = "Направленность программы"
            End Select

            If PlanParamRow Is Nothing OrElse IsDBNull(PlanParamRow("ProfilHeader")) Then
                Return specType
            Else
                If PlanParamRow.ProfilHeader = "" Then
                    Return specType
                Else
                    Return PlanParamRow.ProfilHeader
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' register -1 gives lower case, 1 gives upper case, and any other value leaves the text as
    ''' written.
    ''' </summary>
    Public Function LabelContactR(Optional is_abbr As Boolean = False, Optional register As Integer = 0) As String
        Dim v As String = If(is_abbr, "Конт. раб.", "Контактная работа")

        If register = -1 Then
            Return v.ToLower()
        ElseIf register = 1 Then
            Return v.ToUpper()
        Else : Return v
        End If
    End Function

    ''' <summary>
    ''' EduSPO3p and EduSPO3pp plans use the "obligatory load" wording instead of "classroom". The
    ''' register works as in LabelContactR.
    ''' </summary>
    Public Function LabelAudR(Optional is_abbr As Boolean = False, Optional register As Integer = 0) As String
        Dim v As String = If(is_abbr, If(EduSPO3p OrElse EduSPO3pp, "Обяз. нагр.", "Ауд."), If(EduSPO3p OrElse EduSPO3pp, "Обязательная нагрузка", "Аудиторная нагрузка"))

        If register = -1 Then
            Return v.ToLower()
        ElseIf register = 1 Then
            Return v.ToUpper()
        Else : Return v
        End If
    End Function

    Public ReadOnly Property Settings As CRupSettings
        Get
            Return fSettings
        End Get
    End Property

    ''' <summary>
    ''' Reads through MyWS with no null check, so the workspace must exist.
    ''' </summary>
    Public ReadOnly Property FileAppInfo() As PlAppInfo
        Get
            Return MyWS.AppInfo()
        End Get
    End Property

    Public ReadOnly Property FileAppVersion() As Integer
        Get
            Return MyWS.AppInfo.AppVer
        End Get
    End Property

    Public Property FormType() As Integer
        Get
            Return fFormType
        End Get
        Set(ByVal Value As Integer)
            fFormType = Value
        End Set
    End Property

    Public ReadOnly Property ZaochF() As Boolean
        Get
            Return (FormType = 2)
        End Get
    End Property

    ''' <summary>
    ''' True for forms 2 or 3 only when sessions exist. For example, FormType 3 with CountS 2
    ''' counts, while FormType 3 with CountS 0 does not.
    ''' </summary>
    ReadOnly Property asZaochF() As Boolean
        Get
            Return (FormType = 2 OrElse FormType = 3) AndAlso CountS > 0
        End Get
    End Property

    Public ReadOnly Property OchF() As Boolean
        Get
            Return (FormType = 1)
        End Get
    End Property

    Public ReadOnly Property OZF() As Boolean
        Get
            Return (FormType = 3)
        End Get
    End Property

    Public Property EduForm As Integer
        Get
            Return fEduForm
        End Get
        Set(ByVal Value As Integer)
            fEduForm = Value
        End Set
    End Property

    ''' <summary>
    ''' True for level codes 1, 2 and 3.
    ''' </summary>
    Public ReadOnly Property EduVPO As Boolean
        Get
            Return EduSpec() OrElse EduBak() OrElse EduMag()
        End Get
    End Property

    Public ReadOnly Property EduDPO As Boolean
        Get
            Return (EduForm() = 13 Or EduForm() = 105)
        End Get
    End Property

    Public ReadOnly Property EduOO As Boolean
        Get
            Return (EduForm() = 103 Or EduForm() = 102 Or EduForm() = 104)
        End Get
    End Property

    Public ReadOnly Property EduSpec As Boolean
        Get
            Return (EduForm() = 1)
        End Get
    End Property

    Public ReadOnly Property EduBak As Boolean
        Get
            Return (EduForm() = 2)
        End Get
    End Property

    Public ReadOnly Property EduMag As Boolean
        Get
            Return (EduForm() = 3)
        End Get
    End Property

    Public ReadOnly Property EduAsp As Boolean
        Get
            Return (EduForm() = 7)
        End Get
    End Property

    ReadOnly Property EduAssist As Boolean
        Get
            Return (EduForm() = 12)
        End Get
    End Property

    Public ReadOnly Property EduInt As Boolean
        Get
            Return EduForm = 11
        End Get
    End Property

    ReadOnly Property EduOrd As Boolean
        Get
            Return EduForm = 10
        End Get
    End Property

    ReadOnly Property EduOrd_Int As Boolean
        Get
            Return EduOrd OrElse EduInt
        End Get
    End Property

    Public ReadOnly Property EduNPO As Boolean
        Get
            Return (EduForm() = 6)
        End Get
    End Property

    Public ReadOnly Property EduSPO As Boolean
        Get
            Return (EduForm() = 4)
        End Get
    End Property

    ''' <summary>
    ''' EduSPO_NPO plans with OST up to 3.5 count here, for example 3 or 3.5. Exactly 3.75 falls
    ''' under EduSPO3pp instead.
    ''' </summary>
    Public ReadOnly Property EduSPO3p As Boolean
        Get
            Return EduSPO_NPO() AndAlso OST <= 3.5
        End Get
    End Property

    Public ReadOnly Property EduSPO3pp As Boolean
        Get
            Return EduSPO_NPO AndAlso OST = 3.75
        End Get
    End Property

    Public ReadOnly Property EduSPO3p3pp As Boolean
        Get
            Return EduSPO3p OrElse EduSPO3pp
        End Get
    End Property

    ReadOnly Property EduSPO4 As Boolean
        Get
            Return EduSPO_NPO AndAlso OST = 4
        End Get
    End Property

    ReadOnly Property EduSPO4p As Boolean
        Get
            Return EduSPO_NPO AndAlso OST = 4.5
        End Get
    End Property

    ''' <summary>
    ''' Looks for this plan's cycle whose СтарыйКод is 60 and uses the first match. It is True only
    ''' when that block has positive total hours, and it needs MyPlanRow and ModulPlan to exist.
    ''' </summary>
    ReadOnly Property isOOP_SPO() As Boolean
        Get
            Dim acyc As ПланыЦиклыRow() = CType(PlanDS.ПланыЦиклы.Select("КодПлана = " + MyPlanRow.Код.ToString() + " And СтарыйКод = 60"), ПланыЦиклыRow())
            If (acyc.Length = 0) Then Return False
            Dim hours = ModulPlan.HoursBlockItog(acyc(0).Код, 0, 0, 0)
            Return hours > 0
        End Get
    End Property

    ''' <summary>
    ''' The base code is read through GetValueIsDBNull, so a null КодБазы is compared through that
    ''' helper's result rather than throwing.
    ''' </summary>
    ReadOnly Property isBase_OO() As Boolean
        Get
            Return (GetValueIsDBNull(MyPlanRow("КодБазы")) = EduBase.ОО) OrElse
                (GetValueIsDBNull(MyPlanRow("КодБазы")) = EduBase.База11)
        End Get
    End Property

#End Region

End Class
