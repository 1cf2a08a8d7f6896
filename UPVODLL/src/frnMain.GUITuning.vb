' Configures the main form's controls to match the plan held in myRUP. It sets visibility,
' captions, hints and positions on toolbar and bar items, labels and group boxes, and calls Init
' on the embedded user controls with DesRUP, Designer or myRUP. The method returns at once when
' myRUP is Nothing. Later blocks for specific programme types (EduSPO_NPO, EduAsp, EduInt, EduDPO,
' EduOO) reassign items that earlier rules already set, so the order of the blocks decides the
' final state. Besides the UI, it writes FlagHideSessionInReduceTbl into the plan parameter row
' and copies Main._AOC into Constants.AOC.
Imports System.Data.SqlClient
Imports UPVODLL.MainFormFunctions
Imports SOLBEFEN.DB
Imports UPVODLL.CounterTableDS
Imports SOLBEFEN
Imports System.IO
Imports DRANOLOR.RtfExpert

Imports DevExpress
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel

Imports DevExpress.XtraTreeList.Menu
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns

Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ViewInfo

Imports DevExpress.XtraRichEdit.Forms

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Control
Imports DevExpress.XtraPrinting.Localization
Imports System.Drawing.Printing
Imports DRANOLOR.Forms

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    '--- Настраивает GUI в зависимости от состояния
    Private Sub GUI_Tuning()
        ' Продолжаем настраиваться на GUI в зависимости от состояния объекта
        If myRUP Is Nothing Then Return
        ' The status panel is shown only when OfflineDB is False. Several later steps also branch
        ' on OfflineDB to choose between offline-only and connected-only controls.
        pStatus.Visible = Not OfflineDB
        flpNews.Width = 459
        ' Appends to the form's existing caption rather than replacing it. A file name equal to
        ' "&new" adds the fixed word "Новый" instead of myRUP.FileName.
        Me.Text += If(Main.file_name = "&new", "Новый", myRUP.FileName)

        ' Если существует файл шаблона - то делаем видимой кнопку AA
        Dim tmp As Boolean = System.IO.File.Exists(AppPath & "\Dat\ProtokolReport.frx")
        ' Both report buttons depend on one existence check of Dat\ProtokolReport.frx under
        ' AppPath, so they always appear or disappear together.
        tsbAttComis.Visible = tmp
        tsbPereattReport.Visible = tmp

        ' The hide-sessions button needs both TypeReduce = 2 and at least one session. With CountS
        ' = 0 it stays hidden even when TypeReduce is 2.
        tsbtHideSession.Visible = (myRUP.TypeReduce = 2) AndAlso (myRUP.CountS > 0)

        ' Условие скрытия сессий
        Dim flag As Boolean = (myRUP.TypeReduce = 2) AndAlso (myRUP.CountS > 0) AndAlso Not GetValueIsDBNull(myRUP.PlanParamRow!FlagHideSessionInReduceTbl) AndAlso _
            (
            (myRUP.PlanDS.ПереаттестацияДетали.Rows.Count = 0) OrElse _
            ((myRUP.PlanDS.ПереаттестацияДетали.Select("КодВидаРабот>0 and КодВидаРабот<" & 50 & " and IsNull(Сессия,0)=0").Length = 0))
            )

        ' flag is True only when TypeReduce is 2, CountS > 0, the negated GetValueIsDBNull of
        ' FlagHideSessionInReduceTbl is True, and ПереаттестацияДетали is either empty or has no
        ' row with КодВидаРабот from 1 to 49 whose Сессия is null or 0. Whenever flag is False,
        ' the parameter row is set to True, so this step changes plan data and not only the
        ' display.
        If Not flag Then myRUP.PlanParamRow.FlagHideSessionInReduceTbl = True

        ' Text and image both follow flag. False gives "Показать сессии" with col_show, and True
        ' gives "Скрыть сессии" with col_hide.
        tsbtHideSession.Text = If(Not flag, "Показать сессии", "Скрыть сессии")
        tsbtHideSession.Image = If(Not flag, My.Resources.col_show, My.Resources.col_hide)

        ' Пункт преобразования ФГОС-3+ в ФГОС-4+
        ' Пункт преобразования стандарта 3 в стандарт 3++
        If Not myRUP.EduSPO3p AndAlso Not myRUP.EduSPO3pp Then Me.bbiConvFGOS4plus.Visibility = BarItemVisibility.Never
        ' This method only ever sets these two conversion items to Never. When the conditions do
        ' not hold, they keep whatever visibility they already had.
        If Not myRUP.EduSPO3p Then Me.bbiConvSPO3pp.Visibility = BarItemVisibility.Never

        ' В самостоятельной версии кнопка для изменения ФИО и Должности подписанта
        Me.bEditPerson.Visible = OfflineDB

        ' Exporting signer positions and replacing departments are offered only when OfflineDB is
        ' True.
        Me.bbiExportDolgSign.Visibility = If(OfflineDB, BarItemVisibility.Always, BarItemVisibility.Never)

        Me.bbiReplaceKaf.Visibility = If(OfflineDB, BarItemVisibility.Always, BarItemVisibility.Never)

        ' The calendar item is hidden for plans where IsNewGYP is True.
        Me.bbiCalendarGYP.Visibility = If(myRUP.IsNewGYP, BarItemVisibility.Never, BarItemVisibility.Always)

        ' Выключение ПУНКТОВ магистерских программ если у специальности нет магистерских программ
        Me.BarEditItemProfil.Visibility = If((myRUP.PlanDS.ООП.Select("КодРодительскогоООП=" & GetValueIsDBNull(myRUP.MyPlanRow!КодООП)).Length > 0) AndAlso Not (myRUP.asAspFGT2022 AndAlso myRUP.HasTracks), BarItemVisibility.Always, BarItemVisibility.Never)
        ' All three profile check items copy BarEditItemProfil's visibility. That visibility is
        ' Always only when ООП has at least one row whose КодРодительскогоООП equals the plan's
        ' КодООП, and the plan is not both asAspFGT2022 and HasTracks. For example, КодООП 10 with
        ' one child row whose parent is 10 gives Always. Later SPO, EduInt, DPO and OO blocks can
        ' still hide these items.
        Me.bbiOptionsProfil.Visibility = Me.BarEditItemProfil.Visibility
        Me.bbPlanCheckProf.Visibility = Me.BarEditItemProfil.Visibility
        Me.bbiPlanCheckProf.Visibility = Me.BarEditItemProfil.Visibility

        ' Session name and count items exist only for plans with sessions. A CountS of 0 hides
        ' both.
        Me.bbiSessionName.Visibility = If(myRUP.CountS > 0, BarItemVisibility.Always, BarItemVisibility.Never)
        Me.bbiSessionCount.Visibility = If(myRUP.CountS > 0, BarItemVisibility.Always, BarItemVisibility.Never)

        If myRUP.asAspFGT2022 Then Me.tpIGA.Text = "ИА"

        ' The three attestation tab captions come from myRUP.Diplom, so they change with the
        ' loaded plan rather than staying fixed in the designer.
        Me.tpIGA_GAK.Text = myRUP.Diplom.GAK_Name
        Me.tpIGA_GEK.Text = myRUP.Diplom.GEK_Name
        Me.tpIGA_VEx.Text = myRUP.Diplom.Vex_Name

        ' 2. Инициализация UserControl-ов
        Me.UcOOPStruct1.Init(Me.DesRUP)
        ' These controls all receive the same DesRUP instance. The calendar graph, note and
        ' preparation-hours controls are initialised further down with Designer, myRUP and DesRUP.
        Me.UcPlan1.Init(Me.DesRUP)
        Me.UcAuds1.Init(Me.DesRUP)
        Me.UcNIRAsp1.Init(Me.DesRUP)
        Me.UcKaf1.Init(Me.DesRUP)
        Me.UcOrgRequirenments1.Init(Me.DesRUP)
        Me.UcWishesOfGraduates1.Init(Me.DesRUP)

        ' The wording differs only by the added "научная" when EduOrd_Int is True.
        Me.lblInstituteName.Text = If(myRUP.EduOrd_Int, _
                                      "Образовательное учреждение (научная организация)", _
                                      "Образовательное учреждение (организация)")

        Me.lblSO.Text = myRUP.Title.StrSrok

        If myRUP.asAspFGT2022 Then
            Me.Label1.Text = "Год начала освоения"
            ' The label is moved horizontally to x = 125, keeping its current Y.
            Me.Label1.Location = New System.Drawing.Point(125, Me.Label1.Location.Y)
        End If

        ' Задаем текст для NullText
        BarEditItemProfil.Caption = myRUP.NameProfil
        ' The empty-value prompt is built from NameProfil in lower case. For example, "Профиль"
        ' gives "[Не выбран(а) профиль]".
        BarEditItemProfil.Edit.NullText = "[Не выбран(а) " & LCase(myRUP.NameProfil) & "]"
        ' Устанавливаем текст подсказки (в зависимости от программы)
        Select Case myRUP.EduForm
            ' The hint is chosen from EduForm. Values 1 and 11 share the specialisation hint, and
            ' any other value, including 0, falls to the generic wording.
            Case 2                              ' Программа бакалавриата
                Me.bbiAddNewProfil.Hint = "Добавить профиль"

            Case 3                              ' Программа магистратуры
                Me.bbiAddNewProfil.Hint = "Добавить программу магистратуры"

            Case 1, 11                             ' Программа подготовки специалистов
                Me.bbiAddNewProfil.Hint = "Добавить специализацию"

            Case Else                           ' Остальные направленность программы
                Me.bbiAddNewProfil.Hint = "Добавить направленность программы"
        End Select

        ' Copies into txtProfile the text the profile editor shows for its current EditValue,
        ' computed after Caption and NullText were assigned above.
        txtProfile.Text = BarEditItemProfil.Edit.GetDisplayText(BarEditItemProfil.EditValue)

        ' --- Устанавливаем текст для отметки ПЕРЕАТТЕСТОВАНО --- '
        Me.RepositoryItemCheckEditVD.ExportMode = Repository.ExportMode.DisplayText
        ' Because ExportMode is DisplayText, exported check cells carry "+" or "-" instead of the
        ' underlying boolean.
        Me.RepositoryItemCheckEditVD.DisplayValueChecked = "+"
        Me.RepositoryItemCheckEditVD.DisplayValueUnchecked = "-"

        ' Установка значков на кнопках обновления в зависимости от наличия обновлений
        SetUpdatesIcon()

        ' SetGYPControls and the other Set* helpers here take no arguments and adjust further
        ' controls according to the form's current state.
        SetGYPControls()

        ' --- Выводим указатель для отображения текущего номера сессии --- '
        SetHeaderText()

        ' Устанавливаем отметку для сокращенного ОП
        Me.CheckBoxReducedSO.Checked = myRUP.Settings.Sokr

        ' --- Инициализируем кнопку создания ИСХОДНОГО плана в зависимости от типа программы --- '
        Dim nFlag As Boolean = Not (myRUP.EduInt Or myRUP.EduOrd Or myRUP.EduAssist)
        ' nFlag is True when none of EduInt, EduOrd or EduAssist is set. The OZ items also need
        ' EduAsp to be False, but the Z items do not. For example, EduAsp True with all else False
        ' and ZaochF False gives OZ Never and Z Always. The SPO, DPO and OO blocks below can
        ' override both.
        Me.bbiPlanOZ.Visibility = If((nFlag And Not myRUP.EduAsp) And Not myRUP.ZaochF, BarItemVisibility.Always, BarItemVisibility.Never)
        Me.bbPlanOZ.Visibility = If((nFlag And Not myRUP.EduAsp) And Not myRUP.ZaochF, BarItemVisibility.Always, BarItemVisibility.Never)

        Me.bbiPlanZ.Visibility = If(nFlag And Not myRUP.ZaochF, BarItemVisibility.Always, BarItemVisibility.Never)
        Me.bbPlanZ.Visibility = If(nFlag And Not myRUP.ZaochF, BarItemVisibility.Always, BarItemVisibility.Never)

        ' Visible only when the plan is neither EduInt nor EduAssist, and at least one of these
        ' holds: OST = 3 without EduOrd, OST = 3.5, or any of the three SPO flags. For example,
        ' OST 3 with EduOrd and no SPO flag gives Never. Non-short-circuit And/Or evaluates every
        ' operand.
        Me.bbConvFGOS3plus.Visibility = If((Not myRUP.EduInt) And
                              (Not myRUP.EduAssist) And
                              (((myRUP.OST = 3) And Not myRUP.EduOrd) Or
                               (myRUP.OST = 3.5) Or
                               myRUP.EduSPO3p Or
                               myRUP.EduSPO3pp Or
                               myRUP.EduSPO4), BarItemVisibility.Always, BarItemVisibility.Never)

        ' The same condition as the hint item above is repeated so that the menu item and the
        ' toolbar button always agree.
        Me.bbiConvFGOS3plus.Visibility = If((Not myRUP.EduInt) And
                             (Not myRUP.EduAssist) And
                             (((myRUP.OST = 3) And Not myRUP.EduOrd) Or
                              (myRUP.OST = 3.5) Or
                              myRUP.EduSPO3p Or
                              myRUP.EduSPO3pp Or
                              myRUP.EduSPO4), BarItemVisibility.Always, BarItemVisibility.Never)

        ' For OST 3.5 a "+" is appended to the existing hint and caption text. For EduAsp, that
        ' appended text is then replaced outright.
        If myRUP.OST = 3.5 Then
            bbConvFGOS3plus.Hint += "+"
            bbiConvFGOS3plus.Caption += "+"

            If myRUP.EduAsp Then
                bbConvFGOS3plus.Hint = "Преобразовать согласно ФГТ (2022)"
                bbiConvFGOS3plus.Caption = "Преобразовать согласно ФГТ (2022)"
            End If
        End If

        ' This check runs after the OST 3.5 branch, so for an SPO plan its wording wins over
        ' anything set there.
        If myRUP.EduSPO3p OrElse myRUP.EduSPO3pp Then
            bbConvFGOS3plus.Hint = "Преобразовать согласно ФГОС-4"
            bbiConvFGOS3plus.Caption = "Преобразовать согласно ФГОС-4"
        ElseIf myRUP.EduSPO4 Then
            bbConvFGOS3plus.Hint = "Преобразовать согласно ФГОС-5"
            bbiConvFGOS3plus.Caption = "Преобразовать согласно ФГОС-5"
        End If

        ' Определение наличия ОП 11 класса
        If myRUP.EduSPO_NPO Then
            ' Asks MyWS whether an SPO OOP block exists. Exactly one of the two rebuild items is
            ' shown: 11To9 when the block is absent, and 9To11 when it is present.
            Dim bHasSPO_BlockOOP As Boolean = Me.myRUP.MyWS.HasSPO_BlockOOP()
            Me.bbiRebuildPlan_11To9.Visibility = If(bHasSPO_BlockOOP = False, BarItemVisibility.Always, BarItemVisibility.Never)
            Me.bbiRebuildPlan_9To11.Visibility = If(bHasSPO_BlockOOP = True, BarItemVisibility.Always, BarItemVisibility.Never)
        Else
            Me.bbiRebuildPlan_11To9.Visibility = BarItemVisibility.Never
            Me.bbiRebuildPlan_9To11.Visibility = BarItemVisibility.Never
        End If

        ' Пункт 'Создать шаблон по форме сведений о реализации ОП (приказ №667) ' -- ПОВЫШЕННЫЙ УРОВЕНЬ  
        Me.bbiReportInfoOP.Visibility = If((myRUP.EduBak Or myRUP.EduMag Or myRUP.EduSpec Or myRUP.EduAsp Or
                                            myRUP.EduOrd_Int), _
                                           BarItemVisibility.Always, BarItemVisibility.Never)

        ' Any OST other than 3.5 replaces the caption with the "примерный" wording. The DPO and OO
        ' blocks later hide this item regardless.
        If myRUP.OST <> 3.5 Then
            Me.bbiReportInfoOP.Caption = "Создать примерный (!!!) шаблон по форме сведений о реализации ОП (приказ №667)"
        End If

        ' With no sessions, the second panel of the split container is collapsed.
        SplitContainerGYP3.Panel2Collapsed = (myRUP.CountS = 0)

        ' Корректируем вкладки (при необходимости)
        FillListTabPages()

        ' Делаем изменение цвета (при необходимости)
        bchkBlueStyle.Checked = (DRANOLOR.Global.UpVOColorStyle = 1)

        ' The form type cannot be edited for EduOrd_Int plans.
        Me.FormTypeEdit.Enabled = Not myRUP.EduOrd_Int

        ' --- Прячем код для ординатуры --- ' 
        Me.lblSpecCode.Visible = Not myRUP.EduOrd_Int Or myRUP.OST >= 3.5
        ' Not binds tighter than Or, so these are visible when the plan is not EduOrd_Int or OST
        ' >= 3.5. For example, EduOrd_Int with OST 3 hides them, but OST 3.75 shows them.
        ' btnSpecEdit is hidden again below when OfflineDB is False.
        Me.btnSpecEdit.Visible = Not myRUP.EduOrd_Int Or myRUP.OST >= 3.5
        Me.SpecCodeEdit.Visible = Not myRUP.EduOrd_Int Or myRUP.OST >= 3.5

        ' Прячем для ординатуры вспомогательный код
        Me.txtSpecCode2.Visible = Not myRUP.EduOrd_Int And Not myRUP.flagNewPlanWithMod

        ' The PS list always starts hidden, and only its menu panel depends on OST >= 3.5.
        Me.tListPS.Visible = False
        Me.panelPSmenu.Visible = (myRUP.OST >= 3.5)

        If (myRUP.OST < 3.5) OrElse myRUP.EduSPO3p OrElse myRUP.EduSPO3pp OrElse myRUP.asAspFGT2022 Then
            ' Hides the activity-type grid and menu. The next block can show them again only when
            ' OST < 3.5.
            Me.gcVD.Visible = False
            Me.panelVDmenu.Visible = False
        End If

        ' AndAlso binds tighter than OrElse, so this reads as (PlanParamRow exists and TypeOST =
        ' 1) or КодООП < 0. Re-showing also needs OST < 3.5, so SPO 3+/3++ and asAspFGT2022 plans
        ' with OST >= 3.5 stay hidden.
        If Me.myRUP.PlanParamRow IsNot Nothing AndAlso Me.myRUP.PlanParamRow.TypeOST = 1 _
            OrElse GetValueIsDBNull(Me.myRUP.MyPlanRow!КодООП) < 0 Then
            ' Переключение (отображение) видов деятельности
            If myRUP.OST < 3.5 Then
                Me.gcVD.Visible = True
                Me.panelVDmenu.Visible = True
            End If
        End If

        ' Устанавливаем текст для БЕЙСИКОВОГО индикатора состояния
        SetStatusInfo()

        ' Выводим текст для базового плана (стрелка ВЛЕВО)
        SetSokrBaseText()

        ' Programme data is filled after the status and base-plan texts. The AOC constant is set
        ' immediately afterwards.
        SetEduProgramData()

        ' Copies Main._AOC into the shared Constants.AOC so that code reading Constants sees the
        ' current value.
        Constants.AOC = Main._AOC

        ' Делаем текстовую подсказку для проверки подчеркиваний
        SetOrphoCheckText()

        ' включаем, выключаем пункт объединения недель.
        SetEnableMergeWeekItem()

        ' Определяем текст для режима просмотра сессий
        SetTextViewDate()

        ' The session view option is offered only for asZaochF plans.
        Me.tsmiSesViewOption.Visible = Me.myRUP.asZaochF

        ' Shown for ZaochF or OZF. The caption offers semesters when sessions exist and sessions
        ' otherwise, with "ЗФ" for ZaochF and "ОЗФ" for other plans. For example, OZF with CountS
        ' 0 gives "Перестроить план ОЗФ на планирование по сессиям".
        Me.bbPlanZforIm.Visibility = If((myRUP.ZaochF Or myRUP.OZF), _
                                        BarItemVisibility.Always, BarItemVisibility.Never)

        Me.bbPlanZforIm.Caption = If((myRUP.ZaochF Or myRUP.OZF) And myRUP.CountS > 0, _
                                     "Перестроить план " & If(myRUP.ZaochF, "ЗФ", "ОЗФ") & " на планирование по семестрам", _
                                     "Перестроить план " & If(myRUP.ZaochF, "ЗФ", "ОЗФ") & " на планирование по сессиям")

        ' The session view text is set after the option's visibility has been decided above.
        SetTextSesViewOption()

        SetVisibleAudNText()

        SetVisibleKafText()

        ' инициализация календарного учебного графика.
        Me.UcPlanCourse1.Init(Me.Designer)

        ' Инициализация пояснительной записки.
        Me.UcNote1.Init(Me.myRUP)

        ' The military item requires EduVPO. The EduOO block hides it again.
        Me.bbiMilitary.Visibility = If(myRUP.EduVPO, BarItemVisibility.Always, BarItemVisibility.Never)

        Me.ViewMilitaryOption()

        Me.SetTextMilitaryOption()

        SetTextVisibleCmpt()
        SetTextShowCmptNote()

        ' Initialised after the military options, with the same DesRUP used by the other user
        ' controls above.
        Me.UcPrPrepHours1.Init(Me.DesRUP)

        ' 23.12.2019
        Me.bchiKafVisible.Visibility = If(Me.myRUP.flagForMINOTIX, BarItemVisibility.Always, BarItemVisibility.Never)

        ' Several items here are shown only when GetIndividualNumber returns one fixed string, and
        ' each item is tied to its own value. GetIndividualNumber is called again for every
        ' comparison.
        Me.bbiCreateMatrixCmpt.Visibility = If(GetIndividualNumber() = "3577", _
                                               BarItemVisibility.Always, BarItemVisibility.Never)

        Me.bbiCreateCmptMINOTIX.Visibility = If(Me.myRUP.flagForMINOTIX, BarItemVisibility.Always, BarItemVisibility.Never)

        ' Показывать пункт Перечень формируемых карточек и карточки компетенций
        Me.bbiCreateCardCmpt.Visibility = If(GetIndividualNumber() = "2339", _
                                               BarItemVisibility.Always, BarItemVisibility.Never)

        ' Показывать пункт Создать ОПОП (Формирование видов проф. деят. и соотнесение компетенций)
        Me.bbiCreateOPOP_RENTENOR.Visibility = If(GetIndividualNumber() = "2339", _
                                               BarItemVisibility.Always, BarItemVisibility.Never)
        ' Показывать пункт Создать ОПОП (Формирование видов проф. деят. и соотнесение компетенций)
        Me.bbiCreateOPOP_JALRORIO.Visibility = If(GetIndividualNumber() = "2976", _
                                               BarItemVisibility.Always, BarItemVisibility.Never)

        ' Показывать пункт Создать ОПОП (Формирование видов проф. деят. и соотнесение компетенций)
        Me.bbiCreateOPOP_CALROMEX.Visibility = If(GetIndividualNumber() = "2605", _
                                               BarItemVisibility.Always, BarItemVisibility.Never)
        ' Показывать пункт Создать ОПОП (Формирование видов проф. деят. и соотнесение компетенций)
        Me.bbiCreateOPOP_TORLATIA.Visibility = If(GetIndividualNumber() = "3404", _
                                               BarItemVisibility.Always, BarItemVisibility.Never)

        ' The CALVOVIO variant depends on myRUP.IsCALVOVIO rather than on an individual number.
        Me.bbiCreateOPOP_CALVOVIO.Visibility = If(myRUP.IsCALVOVIO = True, _
                                               BarItemVisibility.Always, BarItemVisibility.Never)
        ' The general OPOP item is the complement of the five specific ones. It is Never exactly
        ' when IsCALVOVIO is True or the individual number matches one of the four strings used
        ' for the other OPOP items.
        Me.bbiCreateOPOP.Visibility = If(myRUP.IsCALVOVIO = True OrElse GetIndividualNumber() = "2339" _
                                         OrElse GetIndividualNumber() = "2976" OrElse GetIndividualNumber() = "2605" _
                                         OrElse GetIndividualNumber() = "3404", _
                                               BarItemVisibility.Never, BarItemVisibility.Always)

        ' When Main.NotOrpho is set, the spelling-check toggle is forced off and disabled, so it
        ' cannot be switched back on from here.
        If Main.NotOrpho Then
            'Заглушка! Проверка подчеркнутых слов не существует
            Me.bchiOrphoCheck.Checked = False
            Me.bchiOrphoCheck.Enabled = False
        End If

        ' The handler is detached while Checked is assigned, so loading the stored state does not
        ' run bchiDisableUpdURL_ItemClick. It is then attached again. Checked is the inverse of
        ' Main.DisableUpdateURL. Any exception in this block is swallowed.
        Try
            RemoveHandler bchiDisableUpdURL.CheckedChanged, AddressOf bchiDisableUpdURL_ItemClick
            Me.bchiDisableUpdURL.Checked = Not Main.DisableUpdateURL
            AddHandler bchiDisableUpdURL.CheckedChanged, AddressOf bchiDisableUpdURL_ItemClick
        Catch : End Try

        ' This visibility condition is the same one used to reposition the group box below.
        Me.GroupBoxELNENO.Visible = myRUP.flagForELNENO Or myRUP.flagForZALVEREN Or myRUP.flagForAlteDex Or GetIndividualNumber() = "5005"
        Me.GroupBoxELNENO.Text = "Нормы контактных часов"
        If Not myRUP.flagForELNENO Then tsbtAddColumnELNENO.Text = "Добавить столбцы и нормы"
        ' The control-norms group shows for ZaochF or asZaochF, but the hours group only for
        ' asZaochF.
        Me.gbNorms_Ctrl.Visible = myRUP.ZaochF OrElse myRUP.asZaochF
        Me.gbNorms_Hours.Visible = myRUP.asZaochF

        If myRUP.flagForELNENO Or myRUP.flagForZALVEREN Or myRUP.flagForAlteDex Or GetIndividualNumber() = "5005" Then
            ' GroupBoxELNENO takes gbNorms_Ctrl's position before gbNorms_Ctrl is moved below, so
            ' this line must come first.
            Me.GroupBoxELNENO.Location = Me.gbNorms_Ctrl.Location
            If myRUP.ZaochF OrElse myRUP.asZaochF Then
                ' Both groups move to x = 580. Ctrl aligns with gbNorms_ZET's Y, and Hours sits 5
                ' pixels below Ctrl's bottom. For example, Ctrl at y 100 with height 80 puts Hours
                ' at y 185.
                Me.gbNorms_Ctrl.Location = New System.Drawing.Point(580, Me.gbNorms_ZET.Location.Y)
                Me.gbNorms_Hours.Location = New System.Drawing.Point(580, Me.gbNorms_Ctrl.Location.Y + Me.gbNorms_Ctrl.Height + 5)
            End If
        End If

        ' MaxCountD 6 shows the 2-, 3- and 6-cell items, and 7 shows only the 7-cell item. Any
        ' other value hides all four.
        tsmi2Cell.Visible = (myRUP.GYP.MaxCountD = 6)
        tsmi3Cell.Visible = (myRUP.GYP.MaxCountD = 6)
        tsmi6Cell.Visible = (myRUP.GYP.MaxCountD = 6)
        tsmi7Cell.Visible = (myRUP.GYP.MaxCountD = 7)

        ' Asks the main grid footer of the plan module to build its view info.
        Designer.DPlanModule.MainGridFooter.GetViewInfo()

        ' In connected mode the edit buttons are hidden, and neighbouring editors widen into their
        ' space. lookMainInstitute is stretched to the hidden button's right edge: for example, x
        ' 100 with a button at x 400 and width 25 gives width 325. mKafedraEdit grows by a fixed
        ' 31, and SpecCodeEdit takes FormTypeEdit's X and width.
        If Not Constants.OfflineDB Then
            bsiFile.Caption = "Планы"
            Me.btnInstituteEdit.Visible = False
            Me.lookMainInstitute.Width = Me.btnInstituteEdit.Location.X + Me.btnInstituteEdit.Width - Me.lookMainInstitute.Location.X
            Me.InstituteNameEdit.Width = Me.lookMainInstitute.Width
            Me.btnKafEdit.Visible = False
            Me.mKafedraEdit.Width = mKafedraEdit.Width + 31
            Me.btnFacultyEdit.Visible = False
            Me.FacultyEdit.Width = Me.lookMainInstitute.Width
            Me.btnSpecEdit.Visible = False
            Me.SpecCodeEdit.Location = New System.Drawing.Point(Me.FormTypeEdit.Location.X, Me.SpecCodeEdit.Location.Y)
            Me.SpecCodeEdit.Width = Me.FormTypeEdit.Width
            Me.bbiMainKafEdit.Visibility = BarItemVisibility.Never
            Me.btnVDedit.Visible = False
        Else
            ' Offline, the database load and connect items are hidden instead.
            Me.bbiLoadFromDB.Visibility = BarItemVisibility.Never
            Me.bbiConnect.Visibility = BarItemVisibility.Never
        End If

        ' Для СПО но НЕ 4-ить
        If myRUP.EduSPO_NPO Then
            ' Запрещаем использование профилей
            If Not myRUP.EduSPO4p Then
                ' Unless the plan is EduSPO4p, every route to adding a profile is hidden for SPO
                ' plans.
                txtProfile.Visible = False
                bAddProfile.Visible = False
                Me.bbiAddNewProfil.Visibility = BarItemVisibility.Never
            End If

            ' Overrides the OZ/Z visibility computed from nFlag above for every SPO plan.
            Me.bbiPlanOZ.Visibility = BarItemVisibility.Never
            Me.bbPlanOZ.Visibility = BarItemVisibility.Never
            Me.bbPlanZ.Visibility = BarItemVisibility.Never

            ' Спрятать пункты
            Me.bbiRemoveHours.Visibility = BarItemVisibility.Never
            ' Overrides the profile-check visibility copied from BarEditItemProfil.
            Me.bbiPlanCheckProf.Visibility = BarItemVisibility.Never
            Me.bbPlanCheckProf.Visibility = BarItemVisibility.Never

            ' Для 3+, 3++
            If myRUP.EduSPO3p OrElse myRUP.EduSPO3pp Then
                Me.bbiCalendarGYP.Visibility = BarItemVisibility.Never
            End If

            ' The indicator combo is hidden for SPO plans, but its SelectedIndex is still set from
            ' TypeWorkIndicator further down.
            ToolStripLabel3.Visible = False
            tscmbTypeWorkIndicator.Visible = False
        End If

        ' For postgraduate plans with OST 3.75, the label is moved to x = 37 and the header-change
        ' button is shown. Plan checking is hidden only when IsWithoutZE is also True.
        If myRUP.EduAsp AndAlso myRUP.OST = 3.75 Then
            bbiUpdateVD.Visibility = BarItemVisibility.Never
            LabelUPNameAsDoc.Location = New System.Drawing.Point(37, LabelUPNameAsDoc.Location.Y)
            btnChangeRupHeader.Visible = True

            If myRUP.IsWithoutZE Then bbiPlanCheck.Visibility = BarItemVisibility.Never
        End If
        ' 3 PLUS PLUS
        If myRUP.EduInt AndAlso myRUP.OST = 3.75 Then
            ' Скрываем пункты
            Me.bbiPlanCheck.Visibility = BarItemVisibility.Never
            ' Both check items are hidden for EduInt with OST 3.75, overriding any earlier
            ' setting.
            Me.bbPlanCheck.Visibility = BarItemVisibility.Never
            Me.bbiPlanCheckProf.Visibility = BarItemVisibility.Never
            Me.bbPlanCheckProf.Visibility = BarItemVisibility.Never
        End If

        ' --- Эти прекрасные действия сделаны, чтобы временно работать на двух конфигураций --- '
        ' ---- базовой, 15 года и новой -----'
        ' *******************************************************************************
        '  Скрываем ПУНКТЫ МЕНЮ для ДО
        If myRUP.EduDPO Then
            ' For DPO plans, this fixed set of items is hidden regardless of the visibility the
            ' earlier rules gave them.
            Me.bchiAudItogVisible.Visibility = BarItemVisibility.Never

            Me.bbiUpdateVD.Visibility = BarItemVisibility.Never
            Me.bbiPlanCheck.Visibility = BarItemVisibility.Never
            Me.bbPlanCheck.Visibility = BarItemVisibility.Never
            Me.bbiPlanCheckProf.Visibility = BarItemVisibility.Never
            Me.bbPlanCheckProf.Visibility = BarItemVisibility.Never
            Me.bbiPlanOZ.Visibility = BarItemVisibility.Never
            Me.bbPlanOZ.Visibility = BarItemVisibility.Never
            Me.bbiPlanZ.Visibility = BarItemVisibility.Never
            Me.bbPlanZ.Visibility = BarItemVisibility.Never
            Me.bbiConvFGOS3plus.Visibility = BarItemVisibility.Never
            Me.bbConvFGOS3plus.Visibility = BarItemVisibility.Never
            Me.bbiReportInfoOP.Visibility = BarItemVisibility.Never
            ' Не показываются программы
            Me.txtEduType.Visible = False
            Me.lblProgram.Visible = False
            Me.ProgramEdit.Visible = False
            Me.lblSpec.Text = "Реквизиты программы"
            Me.GroupBoxOST.Visible = False
        End If

        ' The OO block hides the same items as DPO, plus the 2020 report and military items, and
        ' then rearranges the title layout.
        If myRUP.EduOO Then
            ' Скрываем пункты
            Me.bchiAudItogVisible.Visibility = BarItemVisibility.Never
            Me.bbiUpdateVD.Visibility = BarItemVisibility.Never
            Me.bbiPlanCheck.Visibility = BarItemVisibility.Never
            Me.bbPlanCheck.Visibility = BarItemVisibility.Never
            Me.bbiPlanCheckProf.Visibility = BarItemVisibility.Never
            Me.bbPlanCheckProf.Visibility = BarItemVisibility.Never
            Me.bbiPlanOZ.Visibility = BarItemVisibility.Never
            Me.bbPlanOZ.Visibility = BarItemVisibility.Never
            Me.bbiPlanZ.Visibility = BarItemVisibility.Never
            Me.bbPlanZ.Visibility = BarItemVisibility.Never
            Me.bbiConvFGOS3plus.Visibility = BarItemVisibility.Never
            Me.bbConvFGOS3plus.Visibility = BarItemVisibility.Never
            Me.bbiReportInfoOP.Visibility = BarItemVisibility.Never
            Me.bbiReportInfoOP2020.Visibility = BarItemVisibility.Never
            Me.bbiMilitary.Visibility = BarItemVisibility.Never
            ' Не показываются программы
            Me.chkIndividPlan.Visible = False
            ' Both title rows switch to absolute heights of 225 and 70 pixels in place of their
            ' previous size type.
            Me.tlpTitle.RowStyles(0).SizeType = SizeType.Absolute
            Me.tlpTitle.RowStyles(0).Height = 225
            Me.tlpTitle.RowStyles(1).SizeType = SizeType.Absolute
            Me.tlpTitle.RowStyles(1).Height = 70
            Me.lblSpec.Text = "Реквизиты программы"
            Me.Label12.Visible = False
            Me.FormTypeEdit.Visible = False
            ' These moves read btnSpecEdit's and SpecCodeEdit's Y before those controls are moved
            ' a few steps later. The profile button and text therefore take the old
            ' specification-code row, and reordering the steps would change where they land.
            Me.bAddProfile.Location = New System.Drawing.Point(Me.bAddProfile.Location.X, Me.btnSpecEdit.Location.Y)
            Me.txtProfile.Location = New System.Drawing.Point(Me.txtProfile.Location.X, Me.SpecCodeEdit.Location.Y)
            Me.lblSpecCode.Text = "Код программы"
            Me.lblSpecCode.Location = Me.Label12.Location
            Me.btnSpecEdit.Location = New System.Drawing.Point(Me.btnSpecEdit.Location.X, Me.PanelYears.Location.Y)
            Me.SpecCodeEdit.Location = Me.FormTypeEdit.Location
            Me.txtSpecCode2.Visible = False
            Me.lblQualifName.Visible = False
            Me.QualifEdit.Visible = False
            Me.GroupBoxQualifSO.Width = 230
            Me.gcVD.Visible = False
            Me.panelVDmenu.Visible = False
            Me.panelPSmenu.Visible = False
            Me.tListPS.Visible = False
            Me.GroupBoxOST.Visible = False
            ' The approval group moves up by 54 pixels, keeping its X.
            Me.GroupBoxOdobreno.Location = New System.Drawing.Point(GroupBoxOdobreno.Location.X, Me.GroupBoxOdobreno.Location.Y - 54)
            Me.tsbPerezachteno.Visible = False
            ' CountI = 2 gives half-year wording, and any other value gives quarters. For example,
            ' CountI 4 gives "Начала четвертей" and "Четверть".
            Me.GroupBoxIMestersBegins.Text = "Начала " & If(myRUP.CountI = 2, "полугодий", "четвертей")
            Me.lblCourse.Text = ""
            Me.lblNMestr.Text = If(myRUP.CountI = 2, "Полугодие", "Четверть")

        End If

        ' The RPD item is only ever set to Always here. For other plans it keeps its current
        ' visibility.
        If myRUP.flagForMINOTIX Then
            bbiRPD.Visibility = BarItemVisibility.Always
        End If

        ' The load-info button and the re-attestation items below are mutually exclusive on
        ' TypeReduce = 2.
        Me.tsbtLoadInfoReduse.Visible = Not (myRUP.TypeReduce = 2)

        ' TypeWorkIndicator selects the combo entry directly as an index. A value of 0 shows the
        ' grid list, and any other value shows the competence tree filling its parent.
        Me.tscmbTypeWorkIndicator.SelectedIndex = myRUP.TypeWorkIndicator

        If myRUP.TypeWorkIndicator = 0 Then
            Me.DesRUP.DCmpt.TlCmpt.Visible = False
            Me.DesRUP.DCmpt.GridList.GridControl.Visible = True
        Else
            Me.DesRUP.DCmpt.TlCmpt.Visible = True
            Me.DesRUP.DCmpt.TlCmpt.Dock = DockStyle.Fill
            Me.DesRUP.DCmpt.GridList.GridControl.Visible = False
        End If

        ' Mode 0 uses the single add button and menu item. Nonzero modes use the drop-downs
        ' instead.
        Me.tsbAddCmpt.Visible = (myRUP.TypeWorkIndicator = 0)
        Me.tsmiAddCmpt.Visible = (myRUP.TypeWorkIndicator = 0)

        Me.tsddAddCmpt.Visible = (myRUP.TypeWorkIndicator <> 0)
        Me.tsddIndicatorMode.Visible = (myRUP.TypeWorkIndicator <> 0)

        Me.tsmiIndicatorMode5.Visible = True
        ' The mode-5 menu item is always made visible, and the drop-down's image comes from
        ' IndicatorImage for the current IndicatorMode.
        Me.tsddIndicatorMode.Image = IndicatorImage(myRUP.IndicatorMode)

        ' In IndicatorMode 1, the code column of both competence lists is edited with the rich
        ' text editor.
        If myRUP.IndicatorMode = 1 Then
            Me.tlCmptList.Columns("ШифрКомпетенции").ColumnEdit = Me.RepositoryItemRichTextEdit2
            Me.UcPSCmpt1.tlPSCmpt.Columns("ШифрКомпетенции").ColumnEdit = Me.RepositoryItemRichTextEdit2
        End If

        Me.tsbPereattNew.Visible = (myRUP.TypeReduce = 2)
        Me.tsddbTypeReport.Visible = (myRUP.TypeReduce = 2)
        ' The two template items are checked in opposite states, and the chosen one gets the green
        ' image.
        Me.tsmiNewTemplate.Checked = myRUP.flagGeneralProtokol
        Me.tsmiOldTemplate.Checked = Not myRUP.flagGeneralProtokol

        Me.tsmiNewTemplate.Image = If(myRUP.flagGeneralProtokol, My.Resources.green_r, My.Resources.grayR)
        Me.tsmiOldTemplate.Image = If(Not myRUP.flagGeneralProtokol, My.Resources.green_r, My.Resources.grayR)

        ' PreviousEdu and AddCaseForm share the same condition: individual number 3556, any of
        ' several protocol templates found through Main.CorPath or Main's helpers, or
        ' flagGeneralProtokol. OrElse stops at the first True.
        tsbPreviousEdu.Visible = (GetIndividualNumber() = "3556") OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) _
                                      OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) _
                                      OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_GALRARO.frx")) OrElse Main.isFileExistsProtokol("ProtokolReport_LANRIVO.frx") OrElse Main.isFileExistsNORROVAN() _
                                      OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_DorreVan.frx")) OrElse myRUP.flagGeneralProtokol

        Me.tsbAddCaseForm.Visible = (GetIndividualNumber() = "3556") OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SOLMEVIO.frx")) _
                                      OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_SYBELIX.frx")) _
                                      OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_GALRARO.frx")) OrElse Main.isFileExistsProtokol("ProtokolReport_LANRIVO.frx") OrElse Main.isFileExistsNORROVAN() _
                                      OrElse System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_DorreVan.frx")) OrElse myRUP.flagGeneralProtokol

        ' The individual-plan and study-period items need individual number 3556 or the GALRARO
        ' template file.
        Me.tsbtNewIndivPlan.Visible = (GetIndividualNumber() = "3556") OrElse (System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_GALRARO.frx")))
        Me.tsmiCalcSrokObuch.Visible = (GetIndividualNumber() = "3556") OrElse (System.IO.File.Exists(Main.CorPath("Dat\ProtokolReport_GALRARO.frx")))

        ' Делаем сводную таблицу в дефолтном состоянии (но только одну)
        Me.UcPivotTbl1.GUI_Tuning()

        ' Меняем наименование пункта перевода количества часов (учитывая (определяя) по типу прграммы (ФГОС-3+ или нет)
        Me.bbiRemoveHours.Caption = If(GetValueIsDBNull(myRUP.PlanParamRow.TypeHours) = 1, _
                                       "Перевести в академические часы", "Перевести в астрономические часы")

        ' --- выводим НАИМЕНОВАНИЕ КНОПКИ ВИД ДЕЯТЕЛЬНОСТИ --- '
        Me.linkVD.Text = "            " + myRUP.NameVD

        ' The date column follows FlagShowDateUtv for every plan. The order-number and change
        ' columns additionally require flagMELRADEX.
        Me.GridSigns.Columns("Дата").Visible = myRUP.PlanParamRow.FlagShowDateUtv

        ' Учитываем состояние подменю: "Показывать дату утверждения документа"
        Me.bbiShowDateUtv.Caption = If((myRUP.PlanParamRow.FlagShowDateUtv),
                                       "Скрыть дату утверждения документа",
                                       "Показать дату утверждения документа")

        ' Both date-and-change items depend only on flagMELRADEX, not on FlagShowDateUtv.
        Me.bbiShowDataUtvChange.Visibility = If(myRUP.flagMELRADEX, BarItemVisibility.Always, BarItemVisibility.Never)
        Me.bbiDateUtvAndChangeGYP.Visibility = If(myRUP.flagMELRADEX, BarItemVisibility.Always, BarItemVisibility.Never)

        ' Показывать номер приказа
        Me.GridSigns.Columns("НомерПриказа").Visible = myRUP.flagMELRADEX AndAlso myRUP.PlanParamRow.FlagShowDateUtv

        ' Показывать номера 
        Me.GridSigns.Columns("ДатаИзм").Visible = myRUP.flagMELRADEX AndAlso myRUP.PlanParamRow.FlagShowDateUtv
        Me.GridSigns.Columns("НомерПриказаИзм").Visible = myRUP.flagMELRADEX AndAlso myRUP.PlanParamRow.FlagShowDateUtv

        Me.bbiDateUtvAndChangeGYP.Visibility = If(myRUP.flagMELRADEX, BarItemVisibility.Always, BarItemVisibility.Never)
        ' A MaximumSize of (0, 0) means no size limit in WinForms, letting the signs group grow
        ' when the extra MELRADEX columns are shown.
        If myRUP.flagMELRADEX AndAlso myRUP.PlanParamRow.FlagShowDateUtv Then
            Me.GroupBoxTitleSigns.MaximumSize = New Size(0, 0)
        End If

        ' In MELRADEX mode, the caption set above is replaced with wording that also mentions the
        ' order number. SetVisibleInfoChangeProt runs only in this mode.
        If myRUP.flagMELRADEX Then

            ' Учитываем состояние подменю: "Показывать дату утверждения документа"
            Me.bbiShowDateUtv.Caption = If(myRUP.PlanParamRow.FlagShowDateUtv,
                                           "Скрыть дату и номер приказа",
                                           "Показать дату и номер приказа")

            Me.bbiShowDataUtvChange.Caption = If(myRUP.PlanParamRow.FlagShowDataUtvChange,
                                                 "Скрыть данные протокола и приказа об изменениях",
                                                 "Показать данные протокола и приказа об изменениях")

            Me.SetVisibleInfoChangeProt()

        End If

        '  24.12.2020
        tsmiNPDisKanik.Visible = False

        ' The PS competence correction item is always hidden here.
        Me.bbiCorrectCmptPS.Visibility = BarItemVisibility.Never

        ' These texts are refreshed after both controls received DesRUP through Init earlier in
        ' this method.
        Me.UcOrgRequirenments1.SetTextSelectRequirenments()
        Me.UcWishesOfGraduates1.SetTextSelectWishes()

        Me.bbiCheckIUP.Visibility = If(myRUP.flagForMINOTIX, BarItemVisibility.Always, BarItemVisibility.Never)

        ' The button is placed 5 pixels to the right of linkVD's right edge. For example, Right
        ' 300 gives Left 305. It is shown only for SPO plans with OST >= 4.
        Me.btnAddModulesForVD.Left = Me.linkVD.Right + 5
        Me.btnAddModulesForVD.Visible = myRUP.EduSPO_NPO AndAlso myRUP.OST >= 4

    End Sub


End Class
