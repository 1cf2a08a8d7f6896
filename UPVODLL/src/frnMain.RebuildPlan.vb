' Menu commands of the main plan window. These handlers open dialogs that derive new plans,
' rebuild a plan for another admission base, and convert a plan to another standard level. Other
' handlers run reports, toggle columns, open help, check for updates and show the about box.
' Rebuilding and conversion each set Main.file_name to a '&'-prefixed parameter string, then
' construct a new frnMain. They fill it from the current plan (myRUP) and show it as a separate
' window, so the open plan is left as it is. Nearly every command first passes the legality check
' through NotLegalMsg and stops when it fails.
Imports SOLBEFEN.MMISUtils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports MMIS.ServiceClasses

Imports FastReport
Imports System.Drawing.Printing
Imports System.IO
Imports FReportExtension

Imports DevExpress.XtraLayout
Imports UPVODLL.Main
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports SOLBEFEN
Imports UPVOD_ParamLib
Imports UPVODLL.Constants
Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by two bar items. Three checks run in order: legality, then FormType must be 1 or 3
    ''' (any other value gives a warning), then the plan must not have the Sokr setting. Only then
    ''' is the parameter dialog built.
    ''' </summary>
    Private Sub bbiPlanZ_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles bbiPlanZ.ItemClick, bbPlanZ.ItemClick
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then
            Exit Sub
        End If

        If (myRUP.Title.FormType <> 1) And (myRUP.Title.FormType <> 3) Then
            MsgBox("Данная функция доступна только для планов очной формы обучения!", vbExclamation, "Сообщение")
            Exit Sub
        End If
        If myRUP.Settings.Sokr Then
            MsgBox("Извините! Данная функция для планов с сокращенным сроком обучения находится в стадии разработки!", vbInformation + vbOKOnly, "Команда «Пример»")
            Exit Sub
        End If
        Dim Plz As New frmParamForPlanZ(Me)
        Plz.chkPrPreparingHours.Visible = True

        ' If no rows are flagged ПризнакФизкультуры, or their ЧасовПоПлану plus ЧасовИзучено sum
        ' to zero or less, the chkFizkult option is cleared and locked. Example: two flagged rows
        ' with 0+0 and 0+0 give h = 0, so the box is disabled. A row with 72+0 gives h = 72, so it
        ' stays available.
        If myRUP.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true").Length = 0 Then
            Plz.chkFizkult.Checked = False
            Plz.chkFizkult.Enabled = False
        Else
            Dim h As Integer = 0
            For Each rr As dsSOLBEFEN.ПланыСтрокиRow In myRUP.PlanDS.ПланыСтроки.Select("ПризнакФизкультуры=true")
                h += GetValueIsDBNull(rr!ЧасовПоПлану) + GetValueIsDBNull(rr!ЧасовИзучено)
            Next

            If h <= 0 Then
                Plz.chkFizkult.Checked = False
                Plz.chkFizkult.Enabled = False
            End If
        End If

        ' The dialog appears only when its ActionCode is true. The window it produces
        ' (FFormMainNew) is shown modelessly, and only after OK with a non-null result.
        If Not Plz Is Nothing Then
            If Plz.ActionCode Then
                Plz.ShowDialog()
                If Plz.DialogResult = Windows.Forms.DialogResult.OK AndAlso Plz.FFormMainNew IsNot Nothing Then
                    Plz.FFormMainNew.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as bbiPlanZ_ItemClick but with frmParamImPlanZ. There is no form-type, Sokr or
    ''' physical-education check here.
    ''' </summary>
    Private Sub bbPlanZforIm_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbPlanZforIm.ItemClick
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then
            Exit Sub
        End If

        Dim Plz As New frmParamImPlanZ(Me)
        If Not Plz Is Nothing Then
            If Plz.ActionCode Then
                Plz.ShowDialog()
                If Plz.DialogResult = Windows.Forms.DialogResult.OK AndAlso Plz.FFormMainNew IsNot Nothing Then
                    Plz.FFormMainNew.Show()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Option 1 selects RebuildPlanSPO_9To11 inside RebuildPlanSPO. Its confirmation text describes
    ''' removing general-education cycles and shifting elements one course back.
    ''' </summary>
    Private Sub bbiRebuildPlan_9To11_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRebuildPlan_9To11.ItemClick
        RebuildPlanSPO(1)
    End Sub

    ''' <summary>
    ''' Option 2 selects RebuildPlanSPO_11To9. Its confirmation text describes adding
    ''' general-education cycles and shifting all elements one course forward.
    ''' </summary>
    Private Sub bbiRebuildPlan_11To9_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiRebuildPlan_11To9.ItemClick
        RebuildPlanSPO(2)
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then rebuilds a copy of the current plan's dataset and opens the
    ''' result in a new frnMain. Answering No leaves everything untouched.
    ''' </summary>
    Private Sub RebuildPlanSPO(ByVal opt As Integer)
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then Exit Sub

        If MessageBox.Show(If(opt = 1, "Вы действительно хотите преобразовать план для набора на базе среднего общего образования?" & vbCrLf &
                                   "Будут выполнены следующие преобразования:" & vbCrLf &
                                   "1. Очистка содержимого циклов (с последующим удалением самих циклов) общеобразовательной подготовки;" & vbCrLf &
                                   "2. Смещение на один курс назад элементов плана, которые проводятся на втором курсе и старше;" & vbCrLf &
                                   "3. Уменьшение срока обучения на один год в Графике с корректировкой обозначений;" & vbCrLf &
                                   "4. Уменьшение срока обучения на один год в Титуле и замена уровня образования, необходимого для приема на обучение.",
                              "Вы действительно хотите преобразовать план для набора на базе основного общего образования?" & vbCrLf &
                              "Будут выполнены следующие преобразования:" & vbCrLf &
                              "1. Добавление циклов общеобразовательной подготовки (при их отсутствии);" & vbCrLf &
                              "2. Смещение на один курс вперед всех элементов плана;" & vbCrLf &
                              "3. Увеличение срока обучения на один год в Графике с корректировкой обозначений;" & vbCrLf &
                              "4. Увеличение срока обучения на один год в Титуле и замена уровня образования, необходимого для приема на обучение."),
                           "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Pipe-separated values from the current plan: FormType, OST, CountC, CountI, CountS,
        ' MaxCountD, EduForm, then MagM3 and Military as 1/0, then TypeHours. Example: MagM3 true
        ' and Military false give "...|1|0|..." before TypeHours. It is assigned before the new
        ' frnMain is constructed.
        Main.file_name = "&newplan" & myRUP.FormType & "|" & myRUP.OST & "|" & myRUP.CountC & "|" & myRUP.CountI & "|" & myRUP.CountS & "|" & myRUP.GYP.MaxCountD & "|" & myRUP.EduForm & "|" & If(myRUP.Settings.MagM3, 1, 0) & "|" & If(myRUP.Settings.Military, 1, 0) & "|" & GetValueIsDBNull(myRUP.PlanParamRow("TypeHours"))

        tsStatus.Text = "Выполняется преобразование плана..."
        ' Forces a repaint so the status text is visible before the long work, which blocks the UI
        ' thread.
        Me.Update()

        Dim cur As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' The new window's own myRUP is read, then replaced by a CRUP built on a Copy of the
        ' current dataset. Because it works on a copy, the rebuild changes nothing in the plan
        ' shown in this window.
        Dim FormMain As New frnMain

        Dim NewRUP As CRUP = FormMain.myRUP
        Dim NewWS As New clsWorkSpace(CType(myRUP.MyWS.plds.Copy, dsSOLBEFEN), False, 0, 0, "", "", "", False, Nothing)
        NewWS.AsCopy(0)
        NewRUP = New CRUP(NewWS)

        If opt = 1 Then
            NewRUP.MyWS.RebuildPlanSPO_9To11()
        Else
            NewRUP.MyWS.RebuildPlanSPO_11To9()
        End If

        ' After the rebuild, plan info is refilled and imported into the tables. Computed column
        ' expressions are then recreated for each level table. Example: CountLevel 3 covers
        ' СтрокиПлана_Уровень1 through СтрокиПлана_Уровень3. The count is taken from the current
        ' plan, not the new one.
        NewRUP.FillInfoPlan(True)
        NewRUP.ModulPlan.ImportInfoFromPlanInTables(False, True, True)
        For i = 1 To myRUP.CountLevel
            NewRUP.CreateColumnsExpression(NewRUP.myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString))
        Next


        ' The new form gets its data sources and RUP before it is shown.
        FormMain.SetDataSources(NewRUP)
        FormMain.SetRUP(NewRUP)
        FormMain.Show()

        ' Warns only when TypeGYP is set and non-zero; in that case the schedule is carried over
        ' unchanged.
        If Not NewRUP.PlanParamRow.IsTypeGYPNull AndAlso _
            NewRUP.PlanParamRow.TypeGYP <> 0 Then
            FormMain.ShowMessage("Внимание", "Файл преобразован. Но, к сожалению, функция преобразования не поддерживает фактический график, поэтому он перенесен 'как есть', измените его самостоятельно на своё усмотрение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        tsStatus.Text = "Готово"
        ' Restores the cursor saved at the start of the method.
        Me.Cursor = cur
    End Sub

    Private Sub bbiConvFGOS4plus_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiConvFGOS4plus.ItemClick

        ' Fixed target 4.5, whatever the plan's current OST.
        ConvertTo(4.5)

    End Sub

    Private Sub bbiConvFGOS3plus_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbConvFGOS3plus.ItemClick, bbiConvFGOS3plus.ItemClick
        ' Maps the current OST to the next level: 3.0→3.5, 3.5→4.0 when EduSPO_NPO (otherwise
        ' 3.75), 3.75→4.0, 4→4.5. Any other OST leaves GOS at 0, which ConvertTo rejects with a
        ' warning. Exact equality works here because these values are exactly representable as
        ' Single.
        Dim GOS As Single = 0.0

        If myRUP.OST = 3.0 Then
            GOS = 3.5     'конвертим в ГОС3+
        ElseIf myRUP.OST = 3.5 Then
            GOS = If(myRUP.EduSPO_NPO, 4.0, 3.75)    'конвертим в ПП при базовом обучении и в ФГОС-4 при углубленном
        ElseIf myRUP.OST = 3.75 Then
            GOS = 4.0
        ElseIf myRUP.OST = 4 Then
            GOS = 4.5
        End If

        ConvertTo(GOS)
    End Sub

    Private Sub bbiConvSPO3pp_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiConvSPO3pp.ItemClick

        ' Fixed target 3.75.
        ConvertTo(3.75)

    End Sub

    ''' <summary>
    ''' Works out the dialog parameters, gets the user's choice and makes sure the plan is saved as
    ''' .plx. It then builds Main.file_name and opens a new frnMain. The new window is configured
    ''' from the parameters and from presets for the education type.
    ''' </summary>
    Private Sub ConvertTo(ByVal GOS As Single)
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then Exit Sub

        If myRUP Is Nothing Then Exit Sub

        ' The default discipline name is replaced by the Дисциплина of the first
        ' physical-education row of this plan (matched by КодПлана). If there is no such row,
        ' MoreAudit is set instead. Any exception here, such as a failed cast, shows an error and
        ' aborts.
        Dim DisciplineName As String = "Физическая культура"
        Dim MoreAudit As Boolean = False
        Try
            If Not myRUP.MyPlanRow Is Nothing Then
                Dim ph() As DataRow = myRUP.PlanDS.ПланыСтроки.Select("КодПлана=" & myRUP.MyPlanRow!Код & " And ПризнакФизкультуры=true")
                If ph.Length > 0 Then
                    DisciplineName = CStr(ph(0)!Дисциплина)
                Else
                    MoreAudit = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("При конвертации плана возникла непредвиденная ошибка!" & vbCrLf & vbCrLf & _
                            "Обратитесь за помощью к разработчикам! " & vbCrLf & vbCrLf & _
                            "(Дополнительные сведения об ошибке: " & vbCrLf & ex.Message & ")", _
                            "Ошибка", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Exit Sub
        End Try

        If GOS = 0 Then
            MessageBox.Show("Операция прервана!" & vbCrLf & vbCrLf & _
                           "Ошибка определения типа ФГОС для преобразования. Сообщите, пожалуйста, о проблеме разработчикам!", _
                           "Ошибка", MessageBoxButtons.OK, _
                           MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' MoreAudit is also forced for OST 3.5 or above when the plan is not EduSPO_NPO.
        If myRUP.OST >= 3.5 AndAlso Not myRUP.EduSPO_NPO Then MoreAudit = True

        Dim res As DialogResult = DialogResult.Cancel

        ' The conversion dialog is always constructed, and pamet starts as its Param object. The
        ' SPO and Yes/No/Cancel branches below never show this dialog, but still fill and pass
        ' that same object.
        Dim se As New DialogConverPlan(GOS, DisciplineName, MoreAudit)
        Dim pamet As CParamConvertGOS_3_plus = se.Param


        ' Three routes. Target 3.75 with EduSPO_NPO uses the SPO dialog and copies only AllowPAtt.
        ' A target below 3.75 (3.5) shows the conversion dialog and re-reads its Param. Any other
        ' target asks whether to save first.
        If GOS = 3.75 AndAlso myRUP.EduSPO_NPO Then
            Dim FormSPO As DialogConverPlanSPO = New DialogConverPlanSPO
            res = FormSPO.ShowDialog()
            pamet.AllowPAtt = CBool(FormSPO.AllowPAtt)
        Else
            If GOS < 3.75 Then
                res = se.ShowDialog
                pamet = se.Param
            Else
                res = MessageBox.Show("Перед выполнением операции убедитесь, что план сохранен, иначе все несохраненные данные будут проигнорированы. Продолжить?" & vbCrLf &
                                      "Нажмите Да, чтобы продолжить операцию без сохранения текущего плана." & vbCrLf &
                                      "Нажмите Нет, чтобы сохранить текущий план и продолжить операцию." & vbCrLf &
                                      "Нажмите Отмена, чтобы прервать операцию.",
                                      "Запрос", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            End If
        End If

        ' Cancel aborts. No saves through InitSave and continues. Yes or OK continues without
        ' saving.
        If res = Windows.Forms.DialogResult.Cancel Then Exit Sub

        If res = Windows.Forms.DialogResult.No Then
            InitSave()
        End If

        ' Repeats while the plan still has no file name, because a save may not produce one.
        ' Declining at any point aborts.
        Do While myRUP.FullFileName = ""
            If MessageBox.Show("Текущий план еще не был сохранен. Сохранить план? Иначе операция будет прервана!", "Ошибка", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                InitSave()
            Else
                Exit Sub
            End If
        Loop


        ' The extension check ignores case, so "plan.PLX" passes. Any other extension keeps asking
        ' for a save in the new format until it passes or the user declines.
        While Path.GetExtension(myRUP.FullFileName).ToLower <> ".plx"
            If MessageBox.Show("Текущий план является планом старого формата, перед выполнением необходимо сохранить его в новом формате. Сохранить план? Иначе операция будет прервана!", "Ошибка", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                InitSave()
            Else
                Exit Sub
            End If
        End While

        Dim strFullFileName As String

        tsStatus.Text = "Выполняется преобразование плана..."
        Me.Update()
        ' A directory of "[DB]", empty or "\" means the plan has no usable file path, so the plan
        ' row's Код is appended instead of the full path.
        strFullFileName = Path.GetDirectoryName(myRUP.FullFileName)

        If GOS = 3.5 Then
            ' Example: a plan in "C:\plans\a.plx" gives "&asfgos3+C:\plans\a.plx".
            Main.file_name = "&asfgos3+" & If(strFullFileName = "[DB]" Or strFullFileName = "" Or strFullFileName = "\", myRUP.MyPlanRow.Код.ToString, myRUP.FullFileName)
        ElseIf GOS >= 3.75 Then
            ' Suffix per target: 3.75→"3pp", 4.5→"4p", anything else (4.0)→"4". The suffix and the
            ' source are joined with no separator. Example: target 4.0 for plan Код 125 stored in
            ' "[DB]" gives "&asfgos4125".
            Dim F As String = If(GOS = 3.75, "3pp", If(GOS = 4.5, "4p", "4"))
            Main.file_name = "&asfgos" & F & If(strFullFileName = "[DB]" Or strFullFileName = "" Or strFullFileName = "\", myRUP.MyPlanRow.Код.ToString, myRUP.FullFileName)

            ' Copies the plan's ООП cipher, name and training programme into the Find* parameters.
            ' Each is copied only when non-null. The step is skipped when the plan has no КодООП
            ' or no matching row.
            If Not myRUP.MyPlanRow.IsКодООПNull Then
                Dim dRowOOP As dsSOLBEFEN.ООПRow = myRUP.MyWS.plds.ООП.FindByКод(myRUP.MyPlanRow.КодООП)
                If Not dRowOOP Is Nothing Then
                    If Not dRowOOP.IsШифрNull() Then pamet.FindCodeOOP = dRowOOP.Шифр
                    If Not dRowOOP.IsНазваниеNull Then pamet.FindNameOOP = dRowOOP.Название
                    If Not dRowOOP.IsПрограммаПодготовкиNull Then pamet.FindTProgOOP = dRowOOP.ПрограммаПодготовки.ToString()
                End If
            End If
        End If

        ' collSelVZ is cleared both before the new window is built and after it is shown.
        collSelVZ = Nothing

        Dim cur As Cursor = Me.Cursor

        Me.Cursor = Cursors.WaitCursor

        Dim FormMain As New frnMain


        ' For asAspFGT2022 plans, a specialty picker opens. On OK, the Код of the focused row goes
        ' into SpecCodeEdit. The dialog is disposed whatever the result.
        If FormMain.myRUP.asAspFGT2022 Then
            Dim DialogSpci As DialogSpecList = New DialogSpecList(FormMain.myRUP, 0)
            Dim RerutSpci As DialogResult = DialogSpci.ShowDialog()

            If (RerutSpci = Windows.Forms.DialogResult.OK) Then
                Dim r As dsSOLBEFEN.ООПRow = TryCast(DialogSpci.GridSpecControl.MainView, GridView).GetFocusedDataRow()
                If r IsNot Nothing Then
                    FormMain.SpecCodeEdit.EditValue = r.Код
                End If
            End If

            DialogSpci.Dispose()
        End If

        ' Grid handlers are detached here and reattached with the returned AttentEvent at the end.
        ' All the parameter edits in between therefore happen with those handlers removed.
        Dim AttentEvent As String = FormMain.DesRUP.DPlanModule.RemoveHandler_Grid(FormMain.DesRUP.DPlanModule.MainGrid, False)


        ' Hands the conversion parameters collected above to the new window.
        FormMain.SetOtherParam(pamet)


        ' Column visibility in the grid and the tree list is refreshed only when
        ' ChangeVisibleItogoColumns reports true.
        If FormMain.DesRUP.DPlanModule.ChangeVisibleItogoColumns() Then
            FormMain.DesRUP.DPlanModule.ChangeVisibleColumnsInGrid("", True)
            FormMain.DesRUP.DCmpt.ChangeVisiblePartColumnInTList()
        End If

        ' Preset for EduOrd_Int plans: fixed limits of 70, 90 and 60, the Lect flag off, and both
        ' discipline-competence flags on. Names are regenerated only when TypeNameVB reads 0.
        If FormMain.myRUP.EduOrd_Int _
         AndAlso Not FormMain.myRUP.PlanParamRow Is Nothing Then

            FormMain.myRUP.PlanParamRow.FlagMinBase = True
            FormMain.myRUP.PlanParamRow.OOPyear = 70
            FormMain.myRUP.PlanParamRow.MinPercBase = 90

            FormMain.myRUP.PlanParamRow.Flag_OOPYearNew = True
            FormMain.myRUP.PlanParamRow.OOPYearNew = 60

            FormMain.myRUP.PlanParamRow.Flag_Lect = False

            FormMain.myRUP.PlanParamRow.Flag_DiscCompTrue = True
            FormMain.myRUP.PlanParamRow.Flag_DiscMinOneCompTrue = True
            If GetValueIsDBNull(FormMain.myRUP.PlanParamRow!TypeNameVB) = 0 Then
                FormMain.myRUP.PlanParamRow.TypeNameVB = 1
                FormMain.myRUP.PlanParamRow.TypeIndexDV = 1
                FormMain.myRUP.ModulPlan.ChangeNameVB()
            End If
        End If

        ' Preset for EduAsp plans. Manual index sorting and view type 1 are switched on. Schedule
        ' symbols are refreshed only when OnlyGinGYP actually changes. Professional standards are
        ' cleared, detailed GIA is turned off and rebuilt, and objects are renumbered.
        If FormMain.myRUP.EduAsp Then
            With FormMain.myRUP
                If Not .PlanParamRow Is Nothing Then
                    .PlanParamRow.FlagNotAutoSortIndex = True
                    .PlanParamRow.TypeViewIndex = 1
                    If Not .PlanParamRow.OnlyGinGYP Then
                        .PlanParamRow.OnlyGinGYP = True
                        FormMain.DesRUP.DGYP.ChangeGYPSymbols()
                    End If
                End If
                .PlanDS.ПланыПрофСтандарты.Clear()

                .ReplaceDonGinGYP()
                .DetailGiA = False
                .ModulPlan.ChangeDetailGIA()
                .ModulPlan.UpdateNumberObject(True, False)
            End With

            ' Inside BeginSort/EndSort, all three sort columns are reset first. Then IsNotEmpty
            ' (descending) is set before Number (ascending), and IsVBlock is left unsorted.
            For Each dr As GridView In FormMain.DesRUP.DPlanModule.GridColl
                With dr
                    .BeginSort()
                    .Columns("IsNotEmpty").SortOrder = DevExpress.Data.ColumnSortOrder.None
                    .Columns("Number").SortOrder = DevExpress.Data.ColumnSortOrder.None
                    .Columns("IsVBlock").SortOrder = DevExpress.Data.ColumnSortOrder.None

                    .Columns("IsNotEmpty").SortOrder = DevExpress.Data.ColumnSortOrder.Descending
                    .Columns("Number").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                    .EndSort()
                End With
            Next
        End If

        FormMain.DesRUP.DPlanModule.AddHandler_Grid(FormMain.DesRUP.DPlanModule.MainGrid, AttentEvent, False)

        ' Title data is filled before the window is shown.
        FormMain.DesRUP.DTitle.FillDataGlobal()

        FormMain.Show()

        collSelVZ = Nothing

        tsStatus.Text = "Готово"
        Me.Cursor = cur

    End Sub

    Private Sub bbiReportInfoOP_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiReportInfoOP.ItemClick
        ' Uses the form's own IsLegal() for the check, and calls NotLegalMsg only to show the
        ' message.
        If Not IsLegal() Then
            NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.")
            Exit Sub
        End If

        Dim cur As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        Dim isDop As Boolean = False
        ' Selects competencies whose code starts with none of the standard prefixes. For Bak, Mag
        ' or Spec plans the prefixes are пк, опк and ок (in both spellings); otherwise they are
        ' пк, опк and ук. Example: in a bachelor plan "ук-1" counts as non-standard and triggers
        ' the question. isDop is true only when the user answers Yes.
        Dim q As String = "Not (ШифрКомпетенции Like 'пк%' OR ШифрКомпетенции like 'опк%' " & If(myRUP.EduBak Or myRUP.EduMag Or myRUP.EduSpec, " OR ШифрКомпетенции like 'ок%' OR ШифрКомпетенции like 'ok%'", " OR ШифрКомпетенции like 'ук%'") & ")"
        If myRUP.PlanDS.ПланыКомпетенции.Select(q).Length > 0 Then
            isDop = (MessageBox.Show("В плане есть компетенции, отличающиеся от стандартных. Выводить в отчет информацию по ним?",
                             "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes)
        End If

        myRUP.MyWS.CreateFReportOOP(isDop)
        Me.Cursor = cur
    End Sub

    Private Sub bbiReportInfoOP2020_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiReportInfoOP2020.ItemClick
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then
            Exit Sub
        End If

        ' The 2020 report is built with Nothing as its argument.
        myRUP.MyWS.CreateFReportOOP2020(Nothing)
    End Sub

    Private Sub bbiReportInfoOP2024_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiReportInfoOP2024.ItemClick
        If NotLegalMsg(myRUP.IsLegal(), "Данная функция недоступна.") Then Exit Sub

        ' The 2024 report is built with Nothing as its argument.
        myRUP.MyWS.CreateFReportOOP2024(Nothing)
    End Sub


    Private Sub bchiAudItogVisible_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchiAudItogVisible.CheckedChanged
        ' Stores the new state in the plan parameters first, so the caption and glyph below
        ' reflect the stored value. The pivot table is then refilled.
        myRUP.PlanParamRow.FlagVisibleAudN = bchiAudItogVisible.Checked
        SetVisibleAudNText()
        ChangeVisibleAudNItog()
    End Sub

    Private Sub SetVisibleAudNText()
        ' Checkbox, caption and glyph are all derived from the stored FlagVisibleAudN rather than
        ' from the control, so this can resync the control from the plan at any time.
        bchiAudItogVisible.Checked = CBool(GetValueIsDBNull(myRUP.PlanParamRow!FlagVisibleAudN))
        bchiAudItogVisible.Caption = If(CBool(GetValueIsDBNull(myRUP.PlanParamRow!FlagVisibleAudN)), "Скрыть", "Показать") & " итоговые значения аудиторной нагрузки в Своде"
        bchiAudItogVisible.Glyph = If(CBool(GetValueIsDBNull(myRUP.PlanParamRow!FlagVisibleAudN)), My.Resources.hide_table_row, My.Resources.show_table_row)
    End Sub

    Private Sub ChangeVisibleAudNItog()
        Dim cur As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        tsStatus.Text = ""
        UcPlan1.tslProcess.Visible = True
        ' Refills the pivot table under a wait cursor and progress label. DoEvents then processes
        ' pending paint messages once the label is hidden.
        DesRUP.DPivotTbl.FillData()

        Me.Cursor = cur
        tsStatus.Text = "Готово"
        UcPlan1.tslProcess.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub


    Private Sub bchiKafVisible_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchiKafVisible.CheckedChanged
        ' Same pattern as the totals toggle, but the flag lives on myRUP rather than on the plan
        ' parameter row.
        myRUP.FlagVisibleKaf = bchiKafVisible.Checked
        SetVisibleKafText()
        ChangeVisibleKaf()
    End Sub

    Private Sub SetVisibleKafText()
        bchiKafVisible.Checked = myRUP.FlagVisibleKaf
        bchiKafVisible.Caption = If(myRUP.FlagVisibleKaf, "Скрыть", "Показать") & " код и наименование кафедры в Курсах"
        bchiKafVisible.Glyph = If(myRUP.FlagVisibleKaf, My.Resources.hide_table_column, My.Resources.show_table_column)

    End Sub

    Private Sub ChangeVisibleKaf()
        Dim cur As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        tsStatus.Text = ""
        UcPlan1.tslProcess.Visible = True
        ' Delegates the department-column change to the course module.
        DesRUP.DCourse.ChangeVisibleKaf()

        Me.Cursor = cur
        tsStatus.Text = "Готово"
        UcPlan1.tslProcess.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub


    Private Sub bbiMainInfo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiMainInfo.ItemClick, bbMainInfo.ItemClick
        ' Opens the history dialog modally with its "new" label hidden.
        Dim fr As New frmHistory(myRUP)
        fr.lblNew.Visible = False
        fr.ShowDialog()
    End Sub

#Region "Help"

    Private Sub bbiHelp_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiHelp.ItemClick
        ' Each help item opens its own topic constant through Main.RunHelp.
        Main.RunHelp(hlpMain)
    End Sub

    Private Sub bbiHelp1_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiHelp1.ItemClick
        Main.RunHelp(hlpCourse)
    End Sub

    Private Sub bbiHelp2_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiHelp2.ItemClick
        Main.RunHelp(hlpTitle)
    End Sub

    Private Sub bbiAspFGT_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiHelpAspFGT2022.ItemClick, bbiHelpAsp2022m.ItemClick
        Main.RunHelp(hlpAspFGT2022)
    End Sub

#End Region

#Region "Updates"
    Private Sub bchiDisableUpdURL_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchiDisableUpdURL.CheckedChanged
        ' The checkbox drives DisableUpdateURL inversely, so checked means update checks are on.
        DisableUpdateURL = Not bchiDisableUpdURL.Checked
        SetUpdatesIcon()
    End Sub

    Private Sub SetUpdatesIcon()
        Dim txt As String = ""
        Dim gl As Image = Nothing

        ' Caption and glyph follow DisableUpdURL, a separate member from DisableUpdateURL.
        If DisableUpdURL Then
            txt = "Включить проверку обновлений"
            gl = My.Resources.grayR
        Else
            txt = "Отключить проверку обновлений"
            gl = My.Resources.green_r
        End If

        bchiDisableUpdURL.Glyph = gl
        bchiDisableUpdURL.Caption = txt
    End Sub

    Private Sub bbiCheckUpdates_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCheckUpdates.ItemClick
        Dim msg As String = ""
        ' enforse = True makes the check run even when checks are disabled. The "nothing found"
        ' message appears only when the check returns False, with any msg text appended on a new
        ' line.
        If Not CheckUpdatesURL(True, msg) Then
            MessageBox.Show("Обновлений программы не обнаружено." + If(msg <> "", vbCrLf & msg, ""), "Проверка обновлений", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Function CheckUpdatesURL(Optional ByVal enforse As Boolean = False, Optional ByRef msg As String = "") As Boolean
        Dim res As Boolean = False

        ' DisableUpdURL takes the value of DisableUpdateURL only while it is False; nothing in
        ' this method sets it back to False.
        If Not DisableUpdURL Then DisableUpdURL = DisableUpdateURL

        If Not DisableUpdURL Or enforse Then
            'запуск проверки обновлений
            Dim locVers As String = ""
            Dim lastURL As String = ""
            Try
                ' On success the update item shows the version text, keeps the link in Tag and
                ' becomes visible. An exception from _checkForUpdates is swallowed and leaves res
                ' False. The icon is refreshed on every path.
                res = _checkForUpdates(locVers, lastURL, msg)

                If res Then
                    bsiUpd.Caption = locVers
                    bsiUpd.Tag = lastURL
                    bsiUpd.Visibility = BarItemVisibility.Always
                End If
            Catch

            End Try
        End If

        SetUpdatesIcon()

        Return res
    End Function
#End Region

#Region "MainAbout"

    Private Sub bbiMainAbout_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiMainAbout.ItemClick

        ' Any error while showing the about box is swallowed.
        Try
            Dim f As frmAboutMini = New frmAboutMini
            f.ShowDialog()
        Catch

        End Try
    End Sub

#End Region

End Class
