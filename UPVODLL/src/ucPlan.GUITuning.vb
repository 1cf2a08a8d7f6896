' Sets up the plan-editing user control's toolbars, split panels and filter lists from the flags
' of the plan reached through DesRUP, and handles several of its toolbar commands. Init must run
' first: it stores the CGD_RUP holder and calls GUI_Tuning, and most members read the plan through
' the myRUP and Form properties that depend on that holder. GUI_Tuning sets visibility and
' captions, then calls SetInputTypeIcon and SetFilterParam to fill the course, period and
' department check-lists. The hour-moving and export handlers first check row locks in
' ПланыСтрокиЗапрет, then pass the work to DesRUP.DPlanModule. Two recursive helpers spread a
' check state through a TreeView.
Imports SOLBEFEN.[Global]

Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

#Region "Subs и Functions для работы с Деревом структуры УП"

    ''' <summary>
    ''' DesRUP is assigned before GUI_Tuning because every property GUI_Tuning reads goes through
    ''' it.
    ''' </summary>
    Public Sub Init(ByVal DesRUP As CGD_RUP)
        Me.DesRUP = DesRUP
        GUI_Tuning()
    End Sub

#End Region

#Region "GUI_Tuning"

    ''' <summary>
    ''' Reads through DesRUP on each access, so using it before Init has set DesRUP raises a
    ''' NullReferenceException.
    ''' </summary>
    Private ReadOnly Property myRUP() As CRUP
        Get
            Return DesRUP.RUP
        End Get
    End Property

    Private ReadOnly Property Form() As frnMain
        Get
            Return (DesRUP.Form)
        End Get
    End Property

    ' Настраиваем интерфейс
    Private Sub GUI_Tuning()

        ' True only when EduInt, EduOrd and EduAssist are all false. The non-short-circuit And
        ' evaluates all three. Its only use is the physical-culture separator further down.
        Dim bKurs45 As Boolean = (Not myRUP.EduInt) And (Not myRUP.EduOrd) And (Not myRUP.EduAssist)   ' Можно ли вводить курс 4 и 5 для Аспирантов

        btnFooModeSPO.Visible = myRUP.EduSPO_NPO

        '*******Настраиваем кнопку детализации блока ГИА
        'Дублированная кнопка для вкладки ПРОЕКТ
        If myRUP.EduMag And (myRUP.OST < 3.5) Then tsmiPlanIGA.Visible = True Else tsmiPlanIGA.Visible = False
        ' Shown for OST 3.5 and above, except for EduOrd_Int, EduAssist or EduOO plans. For EduAsp
        ' it is hidden only when OST is exactly 3.75: an EduAsp plan with OST 3.5 shows it, one
        ' with 3.75 does not. The menu item set above covers magistracy plans below 3.5.
        tsbDetailGIA.Visible = Not myRUP.EduOrd_Int AndAlso Not myRUP.EduAssist AndAlso Not myRUP.EduOO AndAlso myRUP.OST >= 3.5 AndAlso (Not myRUP.EduAsp OrElse Not myRUP.OST = 3.75)

        ' Image and caption name the opposite of the current DetailGiA state: while detailing is
        ' on, the button offers to switch it off.
        tsbDetailGIA.Image = If(myRUP.DetailGiA, My.Resources.NotDeatailGIA, My.Resources.DetailGIA)
        tsbDetailGIA.Text = If(myRUP.DetailGiA, "Отключить", "Включить") + " детализацию блока ГИА"

        ' Uses the visibility of both GIA controls as it stands at this point in the method.
        ToolStripSeparator8.Visible = tsbDetailGIA.Visible OrElse tsmiPlanIGA.Visible

        '*******Скрываем кнопку "Испорт.з.е. из Физкультуры"
        tsbtIzPhizkult.Visible = False
        '*******Скрываем кнопку "Испорт.з.е. из Физкультуры" на вкладке ПРОЕКТ
        tsbIzPhizkult.Visible = False
        ''*******Настраиваем кнопку "Контролировать размещение учебных часов 'ВАК-30ти процентов'"
        tsbAutoZapKontrol.Visible = myRUP.ZaochF AndAlso (Not myRUP.EduSPO_NPO OrElse Not myRUP.EduSPO3p)
        ' tsbAutoZapKontrol is hidden for exactly these SPO plans with EduSPO3p, so the setting is
        ' cleared here rather than left on with no button to change it.
        If myRUP.EduSPO_NPO AndAlso myRUP.EduSPO3p AndAlso myRUP.Settings.AutoRaspControlHours Then
            myRUP.Settings.AutoRaspControlHours = False
        End If

        ToolStripSeparator3.Visible = myRUP.ZaochF
        tsbtPlanIncludeDiscKontakt.Visible = myRUP.ZaochF

        ' Hours-in-week mode alone decides whether the ZET parameter button and its two separators
        ' appear.
        tsbtPjZETParam.Visible = DesRUP.DPlanModule.IsHoursInW
        tsbtPjExport.Visible = Not myRUP.ZaochF

        ToolStripSeparator13.Visible = DesRUP.DPlanModule.IsHoursInW
        ToolStripSeparator17.Visible = DesRUP.DPlanModule.IsHoursInW
        ' Offline databases get the menu item, online ones the drop-down button, so exactly one of
        ' the two is visible.
        tsmiImportLinkOfKaf.Visible = Constants.OfflineDB
        tsddbImportLinkOfKaf.Visible = Not Constants.OfflineDB

        ToolStripSeparatorPhysCult.Visible = bKurs45 AndAlso Not myRUP.EduAsp
        ''****Настраиваем кнопки "Кафедра-->Перенести часы в следующий семестр"
        Dim text1 As String
        Dim text2 As String

        ' Sessions take precedence. A plan with CountS > 0 gets session wording even if CountI is
        ' 1. One period per course gives course wording, and anything else gives semester wording.
        If (myRUP.CountS > 0) Then
            text1 = "Перенести часы, з.е. и формы контроля в следующую сессию"
            text2 = "Перенести часы, з.е. и формы контроля на предыдущую сессию"
        ElseIf myRUP.CountI = 1 Then
            text1 = "Перенести часы, з.е. и формы контроля на следующий курс"
            text2 = "Перенести часы, з.е. и формы контроля на предыдущий курс"
        Else
            text1 = "Перенести часы, з.е. и формы контроля на следующий семестр"
            text2 = "Перенести часы, з.е. и формы контроля на предыдущий семестр"
        End If
        ' Part-time plans rename the period toggle to sessions, whatever wording was picked above.
        If myRUP.asZaochF Then tsbtOnImestr.Text = "По сессиям"

        ' Both button pairs share captions, and MoveHForward and MoveHBack handle clicks from both
        ' pairs.
        tsbPlanHForward.Text = text1
        tsbtPlanHForward.ToolTipText = text1
        tsbPlanHBack.Text = text2
        tsbtPlanHBack.ToolTipText = text2

        SetInputTypeIcon()

        ' The handler is detached while Checked is set from code, so tsbtOnCourse_Click does not
        ' fire during setup. Any exception is swallowed and tuning carries on.
        Try
            RemoveHandler tsbtOnCourse.CheckedChanged, AddressOf tsbtOnCourse_Click
            tsbtOnCourse.Checked = GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagInfoOnCourses"))
            AddHandler tsbtOnCourse.CheckedChanged, AddressOf tsbtOnCourse_Click

        Catch
        End Try

        Try
            RemoveHandler tsbtOnImestr.CheckedChanged, AddressOf tsbtOnImestr_Click
            ' Gets the opposite value of the same flag, so the course and period toggles act as a
            ' pair with one active.
            tsbtOnImestr.Checked = Not GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagInfoOnCourses"))
            AddHandler tsbtOnImestr.CheckedChanged, AddressOf tsbtOnImestr_Click
        Catch
        End Try

        ' Hours per week can only be switched on in the per-period mode that tsbtOnImestr
        ' represents.
        tsbtHoursInW.Enabled = Not GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagInfoOnCourses"))

        ' The active mode shows the green icon and the inactive one the gray icon.
        tsbtOnCourse.Image = If(GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagInfoOnCourses")), My.Resources.green_r, My.Resources.grayR)
        tsbtOnImestr.Image = If(Not GetValueIsDBNull(myRUP.PlanParamRow.Item("FlagInfoOnCourses")), My.Resources.green_r, My.Resources.grayR)

        ' Part-time forms, real or treated as such, hide both hour-display toggles.
        If myRUP.ZaochF OrElse myRUP.asZaochF Then
            tsbtHours.Visible = False
            tsbtHoursInW.Visible = False
        End If
        ' Panel1 is fixed, so resizing the control goes to Panel2 and the top strip stays 103 or
        ' 83 pixels.
        SplitContainer1.SplitterDistance = If(myRUP.flagForELNENO, 103, 83)
        SplitContainer1.SplitterWidth = 1
        SplitContainer1.FixedPanel = FixedPanel.Panel1
        ' The distance is measured from the bottom. With height 600, SPO_NPO and EduSPO3pp give
        ' 600 - 160 - 45 = 395, and a plain plan gives 600 - 114 = 486. Fixing Panel2 keeps that
        ' bottom height when the control resizes.
        SplitContainer2.SplitterDistance = SplitContainer2.Height - If(myRUP.EduSPO_NPO, 160, 114) - If(myRUP.EduSPO3pp, 45, 0)
        SplitContainer2.SplitterWidth = 1
        SplitContainer2.FixedPanel = FixedPanel.Panel2

        ' SPO plans drop the credit-unit (з.е.) tools and project export. This overrides the
        ' visibility set for tsbtPjZETParam and tsbtPjExport earlier.
        If myRUP.EduSPO_NPO Then
            tsbtWithoutZET.Visible = False
            tsbWithoutZET.Visible = False
            tsbtDistributeHoursCtrl.Visible = False
            tsbtPjZETParam.Visible = False
            tsbtPjExport.Visible = False
        End If
        ' DPO plans start with totals hidden, and the caption offers to show them. With one period
        ' per course the whole second plan toolstrip is hidden; otherwise only the hour toggles
        ' and export are.
        If myRUP.EduDPO Then
            DesRUP.DPlanModule.VisHideItogi = True
            tsiHideShowItogi.Text = "Показать итоги"
            tsiHideShowItogi.Image = My.Resources.itogi_show

            ToolStripSeparator46.Visible = False
            tsbtWithoutZET.Visible = False
            tsbWithoutZET.Visible = False
            ToolStripSeparator18.Visible = False
            tsbtPlanIncludeDiscControls.Visible = False
            ToolStripSeparator59.Visible = False
            If myRUP.CountI = 1 Then
                tsPlan2.Visible = False
            Else
                tsbtHours.Visible = False
                tsbtHoursInW.Visible = False
                tsbtPjExport.Visible = False
            End If
        End If
        ' EduOO plans hide even more. This includes tsbDetailGIA, overriding its earlier setting.
        ' The period toggles are renamed at the end of the block.
        If myRUP.EduOO Then
            DesRUP.DPlanModule.VisHideItogi = True
            tsiHideShowItogi.Text = "Показать итоги"
            tsiHideShowItogi.Image = My.Resources.itogi_show

            ToolStripSeparator46.Visible = False
            tsbtWithoutZET.Visible = False
            tsbWithoutZET.Visible = False
            tsiHideShowItogi.Visible = False
            ToolStripSeparator18.Visible = False
            tsbDetailGIA.Visible = False
            tsbtPlanIncludeDiscControls.Visible = False
            ToolStripSeparator59.Visible = False
            tsbModuleBaseControls.Visible = False
            tsbModuleAllControls.Visible = False
            ToolStripSeparator67.Visible = False
            ToolStripSeparator68.Visible = False
            tsbHoursPercent.Visible = False
            tsbtPractDiff.Visible = False
            tsbtPlanInterHours.Visible = False
            tsbtPlanDistHours.Visible = False
            tsbtInterElectHours.Visible = False
            ToolStripSeparator23.Visible = False
            If myRUP.CountI = 1 Then
                tsPlan2.Visible = False
            Else
                tsbtPjExport.Visible = False
            End If
            tsbtOnImestr.Text = If(myRUP.EduOO, "По полугодиям", "По четвертям")
            tsbtOnCourse.Text = "По классам"
        End If
        ' Runs after the visibility rules because it rebuilds the filter lists from CountC, CountS
        ' and CountI.
        SetFilterParam()


        ' Several buttons appear only when Main.GetIndividualNumber returns a specific string. The
        ' comparison is plain text equality.
        tsbRalmetecRPD.Visible = Main.GetIndividualNumber = "3063"

        '*********Кнопка очистки контактной работы
        tsbClearKontactH.Visible = (Main.GetIndividualNumber = "2711") Or (Main.GetIndividualNumber = "4419") Or (Main.GetIndividualNumber = "2498") Or (Main.GetIndividualNumber = "5005") Or (Main.GetIndividualNumber = "3471") Or (Main.GetIndividualNumber = "2681") Or myRUP.flagForELNENO Or myRUP.flagForZALVEREN


        'Кнопка импорта
        tsbImportInfoForBeltaRen.Visible = Main.GetIndividualNumber = "2960"

        'В панели "Главная" вкладки ПЛАН доб.функция "Добавить новый блок/дисциплину"
        tsbAddNewBlockForCALTANIX.Visible = Main.GetIndividualNumber = "3577"


        ' Both track buttons follow HasTracks together.
        tsbTracks.Visible = myRUP.HasTracks
        tsbCheckTracks.Visible = myRUP.HasTracks

        tsbtPlanPrPreparingHours.Visible = True

        tsbtElectiveDisc.Visible = myRUP.asAspFGT2022

        ' Needs the plan option, an online database and the named role for UserId, all three at
        ' once.
        tsbtNotCalcInNagr.Visible = myRUP.UseOptionNotCalcInNagr AndAlso Not Constants.OfflineDB AndAlso ContainsRole("Администратор-Планы", UserId, 0)

        tsbtUseOnlineCourse.Visible = True

        '# показать если только это ручная перенумерация
        tsmiUpdateIndexOfChilds.Visible = (GetValueIsDBNull(myRUP.PlanParamRow("TypeViewIndex")) = UPVODLL.Constants.TypeViewIndex.Redact)
    End Sub

#End Region

#Region "Фильтр по курсу, периоду и кафедре"
    ''' <summary>
    ''' Rebuilds all three filter lists from scratch, so it can be called again after the plan's
    ''' counts change.
    ''' </summary>
    Private Sub SetFilterParam()
        Dim view As DataView
        Dim i As Integer

        chkCmbCourse.Properties.Items.Clear()
        For i = 1 To myRUP.CountC
            chkCmbCourse.Properties.Items.Add(i.ToString, CheckState.Unchecked, True)
        Next

        chkCmbPeriod.Properties.Items.Clear()
        If myRUP.CountS > 0 Then
            rbtFilterPeriod.Text = "Сессии"
            rbtFilterPeriod.Enabled = True

            'Сначала сессии потом семестры с номерами курса
            chkCmbPeriod.Properties.Items.Clear()
            Dim name As String = ""
            Dim it As DevExpress.XtraEditors.Controls.CheckedListBoxItem = Nothing
            ' Both loops run backwards and each item is inserted at index 0, so the list ends up
            ' in ascending order. Each item's value is (c-1)*CountS+ses. With CountC 2 and CountS
            ' 3, course 2 session 3 gets 6, and the list reads values 1 to 6.
            For c As Integer = myRUP.CountC To 1 Step -1
                For ses As Integer = myRUP.CountS To 1 Step -1
                    name = myRUP.NameSession(c, ses, False) + " - " + CStr(c) + " курс"
                    it = New DevExpress.XtraEditors.Controls.CheckedListBoxItem((c - 1) * myRUP.CountS + ses, name)
                    chkCmbPeriod.Properties.Items.Insert(0, it)
                    it.CheckState = CheckState.Unchecked
                Next
            Next

        Else
            ' Without sessions, items are plain numbers from 1 to CountC*CountI. For example, 4
            ' courses with 2 periods each give 1 to 8.
            For j = 1 To myRUP.CountC * myRUP.CountI
                chkCmbPeriod.Properties.Items.Add(j.ToString, CheckState.Unchecked, True)
            Next
        End If

        ChkCmbKafedra.Properties.Items.Clear()
        ChkCmbKafedra.Properties.DataSource = Nothing
        ' The computed CurName column is added only if absent, so repeated calls do not fail on a
        ' duplicate column. Hidden mapping keeps it out of the table's XML output.
        view = New DataView(myRUP.PlanDS.Кафедры)
        If view.Table.Columns("CurName") Is Nothing Then
            view.Table.Columns.Add("CurName", Type.GetType("System.String"))
            view.Table.Columns("CurName").DefaultValue = ""
            view.Table.Columns("CurName").Expression = "ISNULL([Номер], 0) + '. ' + ISNULL([Название], '')"
            view.Table.Columns("CurName").ColumnMapping = MappingType.Hidden
        End If

        view.Sort = "Номер ASC"
        ' Deleted departments are filtered out. A null Удалена counts as not deleted.
        view.RowFilter = "([Удалена]=false or IsNull([Удалена],0)=0)"
        ChkCmbKafedra.Properties.DataSource = view
        ChkCmbKafedra.Properties.DisplayMember = "CurName"
        ChkCmbKafedra.Properties.ValueMember = "Код"
    End Sub
#End Region

    ''' <summary>
    ''' Switches the hour toggle captions and the three grid band captions to astronomical-hour
    ''' wording.
    ''' </summary>
    Public Sub UpdateHeadersHType()

        tsbtHours.Text = "Астр. часы в объемных показателях"
        tsbtHoursInW.Text = "Астр. часы в неделю"
        gridHoursBandH.Caption = "Итого астр.часов"
        gridHoursBand.Caption = "Итого астр.часов"
        gridHoursBandF.Caption = "Итого астр.часов"

    End Sub
#Region "Панель План-->Строка-->Перенести часы, з.е. на следующий/предыдущий семестр"
    ''' <summary>
    ''' Works on the focused row of whichever grid view has focus. Without a focused row nothing
    ''' happens. A ЗЕТЧасы lock on the row stops the move with a message. Otherwise the shift is +1:
    ''' by session for part-time-like plans, by period for the rest.
    ''' </summary>
    Private Sub MoveHForward(ByVal sender As System.Object,
                           ByVal e As System.EventArgs) Handles tsbPlanHForward.Click, tsbtPlanHForward.Click
        Dim row As DataRow = CType(DesRUP.DPlanModule.MainGridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow
        If row IsNot Nothing Then
            ' The filter is built by concatenating the row ID and the lock code into a
            ' DataTable.Select expression. Any match blocks the operation.
            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & row.Item("ID") & " and КодЗапрета=" & LockType.ЗЕТЧасы).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            If myRUP.asZaochF Then
                DesRUP.DPlanModule.MoveHSes(1)
            Else
                DesRUP.DPlanModule.MoveH(1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors MoveHForward with a shift of -1, using the same lock check and the same choice
    ''' between MoveHSes and MoveH.
    ''' </summary>
    Private Sub MoveHBack(ByVal sender As System.Object,
                                  ByVal e As System.EventArgs) Handles tsbPlanHBack.Click, tsbtPlanHBack.Click
        Dim row As DataRow = CType(DesRUP.DPlanModule.MainGridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow
        If row IsNot Nothing Then

            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & row.Item("ID") & " and КодЗапрета=" & LockType.ЗЕТЧасы).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            If myRUP.asZaochF Then
                DesRUP.DPlanModule.MoveHSes(-1)
            Else
                DesRUP.DPlanModule.MoveH(-1)
            End If

        End If

    End Sub
#End Region

#Region "Панель Проект-->Методы для установки значений в Tree"

    ''' <summary>
    ''' Mode 1 checks each node, mode 2 flips each node on its own, and any other value unchecks.
    ''' Recursion goes depth-first through all descendants. In mode 2 a checked child becomes
    ''' unchecked while its unchecked sibling becomes checked.
    ''' </summary>
    Private Sub CheckChildNode(ByVal tree_node_coll As TreeNodeCollection, ByVal check As Integer)
        Dim checked As Boolean
        If tree_node_coll.Count > 0 Then
            checked = False
            For Each tree_node As TreeNode In tree_node_coll
                If check = 1 Then
                    checked = True
                ElseIf check = 2 Then
                    checked = Not (tree_node.Checked)
                Else
                    checked = False
                End If
                tree_node.Checked = checked
                If tree_node.Nodes.Count > 0 Then
                    CheckChildNode(tree_node.Nodes, check)
                End If
            Next tree_node
        End If
    End Sub

    ''' <summary>
    ''' Applies the same mode rule to the given node, then to each ancestor up to the root.
    ''' </summary>
    Private Sub CheckParentNode(ByVal parent_node As TreeNode, ByVal check As Integer)
        If parent_node IsNot Nothing Then
            Dim checked As Boolean = False
            If check = 1 Then
                checked = True
            ElseIf check = 2 Then
                checked = Not (parent_node.Checked)
            Else
                checked = False
            End If
            parent_node.Checked = checked
            If parent_node.Parent IsNot Nothing Then
                CheckParentNode(parent_node.Parent, check)
            End If
        End If
    End Sub

#End Region

#Region "Панель Проект-->Тип ввода форм контроля"

    ''' <summary>
    ''' Switches ManuallyControls only after the user confirms. Answering No leaves the mode and
    ''' icon as they were.
    ''' </summary>
    Private Sub tsmiInputType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not myRUP.Plan.ManuallyControls Then 'на мышь
            If MessageBox.Show("Вы действительно хотите переключиться на ручной ввод форм контроля?" + ControlChars.CrLf + "Таблица Плана и Проекта будет перерисована.", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                myRUP.Plan.ManuallyControls = True
                SetInputTypeIcon()
            End If
        Else
            If MessageBox.Show("Вы действительно хотите переключиться обратно на ввод форм контроля с помощью мыши?" + ControlChars.CrLf + "Таблица Плана и Проекта будет перерисована.", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                myRUP.Plan.ManuallyControls = False
                SetInputTypeIcon()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the mouse image in manual mode and the keyboard image otherwise.
    ''' </summary>
    Private Sub SetInputTypeIcon()
        If myRUP.Plan.ManuallyControls Then
            Dim vImage As Image = My.Resources.mouse
        Else
            Dim vImage As Image = My.Resources.keyboard
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Opens frmRavnomNagr modally for the current plan.
    ''' </summary>
    Private Sub tsbDiagramm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDiagramm.Click
        Dim frm As New frmRavnomNagr(myRUP)

        frm.ShowDialog()

    End Sub

#Region "Show/Hide empty rows of grid"

    ''' <summary>
    ''' Flips the empty-row flag, then refreshes both buttons so their captions describe the new
    ''' state.
    ''' </summary>
    Private Sub tsmiPlanVisEmptyRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPlanVisEmptyRows.Click, tsbtPlanVisEmptyRows.Click
        DesRUP.DPlanModule.VisEmptyRows = Not DesRUP.DPlanModule.VisEmptyRows
        SetEnableEmptyRowsButtons()
    End Sub

    ''' <summary>
    ''' The menu item and toolbar button get the same image and caption, each naming the action
    ''' opposite to the current state.
    ''' </summary>
    Private Sub SetEnableEmptyRowsButtons()
        Dim state = (DesRUP.DPlanModule.VisEmptyRows)
        tsmiPlanVisEmptyRows.Image = If(state, My.Resources.layout_split_vertical, My.Resources.layout_join_vertical)
        tsmiPlanVisEmptyRows.Text = If(state, "Скрыть", "Показать") + " пустые строки"

        tsbtPlanVisEmptyRows.Image = If(state, My.Resources.layout_split_vertical, My.Resources.layout_join_vertical)
        tsbtPlanVisEmptyRows.Text = If(state, "Скрыть", "Показать") + " пустые строки"
    End Sub

#End Region

#Region "Экспорт данных для программы Пропись"

    ''' <summary>
    ''' Any row in the plan with a ЗЕТЧасы lock blocks the whole export. Begin/EndDataUpdate around
    ''' both grids suspends repainting while Plan.Make rewrites the data.
    ''' </summary>
    Private Sub ProjectExportData(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtPjExport.Click
        If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодЗапрета=" + CStr(LockType.ЗЕТЧасы)).Length > 0 Then
            MsgBox("Данная операция недоступна, так как в плане есть строки с запретом редактирования з.е. и часов.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
        DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()

        ' Make is told to work in total hours when the grid is not in hours-per-week mode. Its
        ' result decides the follow-up steps.
        Dim BackAll As Boolean = myRUP.Plan.Make(Not (DesRUP.DPlanModule.IsHoursInW))
        If BackAll Then
            If myRUP.ZaochF OrElse myRUP.asZaochF Then     ' Если заочка или СПО на ЗЧС-е
                ' The form's norm handlers are detached while FillCtrlH refills control hours,
                ' then reattached.
                Form.RemoveHandlerNormHin()
                DesRUP.DNorm.FillCtrlH()
                Form.AddHandlerNormHin()
            End If
        End If

        ' After a successful export the total-hours toggle is switched on.
        If BackAll Then
            tsbtHours.Checked = True
        End If
        DesRUP.DPlanModule.MainGrid.EndDataUpdate()

        DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()
        ' Rebuild runs after both grids have ended their data update, and only if Make reported a
        ' change through isChangeVZ.
        If myRUP.Plan.isChangeVZ Then
            DesRUP.DPlanModule.Rebuild()
        End If

    End Sub

    ''' <summary>
    ''' Discipline information is imported into cDistributeZET before its form is shown modally, so
    ''' the dialog opens with current data.
    ''' </summary>
    Private Sub tsbtPjZETParam_Click(sender As Object, e As EventArgs) Handles tsbtPjZETParam.Click
        If myRUP IsNot Nothing Then
            Dim d As New cDistributeZET(myRUP.GYP, myRUP, True, False)
            d.ImportInformAboutDisc()
            d.Form.ShowDialog()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Opens the help topic selected by the argument 3.
    ''' </summary>
    Private Sub tsbtHelpPlan_Click(sender As Object, e As EventArgs) Handles tsbtHelpPlan.Click
        Call RunHelp(3)
    End Sub

End Class
