' A dialog that adds one or more competences, or indicators under a competence, to a plan, or
' edits one existing row. All grid editing happens on `dt`, an empty copy of the plan's competence
' table. The profile and activity lookups push their values into every row of `dt` through their
' change handlers. OK then either numbers the rows and imports them into the plan, or writes the
' single edited copy back over the original row. Flags set by the handlers (`isUpdateIndicator`,
' `isChangeIndexIndicator`) are read only in the OK handler, which finally removes discipline
' links whose profile no longer fits the competence.
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraEditors.Repository
Imports SOLBEFEN.Global
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors

Public Class DialogAddUpdateCmpt
    ''' <summary>
    ''' Holds `Код` of each row added or edited by OK. It starts as a one-element array holding 0
    ''' and stays that way if OK adds nothing.
    ''' </summary>
    Public IDNewCmpt() As Integer
    Private fRUP As CRUP
    ''' <summary>
    ''' The row being edited. When indicators are being added, it is the competence (or sibling
    ''' indicator) whose parent receives the new indicators.
    ''' </summary>
    Private cmptr As ПланыКомпетенцииRow
    Private adding As Boolean = False
    Private isChangeIndicator As Boolean = False
    ''' <summary>
    ''' Set when the indicator's parent competence is changed through the lookup; makes OK call
    ''' `UpdateIndicatorForCmpt`.
    ''' </summary>
    Private isUpdateIndicator As Boolean = False
    ''' <summary>
    ''' Set when the code of a top-level competence is typed and `IndicatorMode` is not 5; makes OK
    ''' re-index the indicators of each row in `dt`.
    ''' </summary>
    Public isChangeIndexIndicator As Boolean = False

    ''' <summary>
    ''' Working table. Edits stay here and reach the plan dataset only in the OK handler.
    ''' </summary>
    Private dt As ПланыКомпетенцииDataTable = Nothing

    ''' <summary>
    ''' Builds the grid, lookups and title for either add or edit mode. In edit mode it loads the
    ''' current values of `cmptr` into the editors. For indicators it hides the fields that do not
    ''' apply.
    ''' </summary>
    Public Sub New(ByVal vRUP As CRUP, ByVal vCmptRow As ПланыКомпетенцииRow, ByVal IsAdding As Boolean, ByVal isIndicator As Boolean)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все функции инициализации после вызова InitializeComponent().

        fRUP = vRUP
        ' `Clone` copies the schema only, so in add mode the grid starts empty and rows are
        ' entered through the new-item row.
        dt = vRUP.PlanDS.ПланыКомпетенции.Clone
        cmptr = vCmptRow
        adding = IsAdding
        isChangeIndicator = isIndicator
        ReDim IDNewCmpt(0)

        Dim dv As New DataView(dt)

        ' A missing row always means add mode, whatever `IsAdding` says.
        If cmptr Is Nothing Then
            adding = True
        End If

        ' Формируем заголовок окна
        If Not adding Then
            ' The null-conditional chain leaves the code part of the title empty when the row has
            ' no parent.
            Text = "Редактировать " & If(isIndicator, "индикатор компетенции " & cmptr?.ПланыКомпетенцииRowParent?.ШифрКомпетенции, "компетенцию")
            ' The copy keeps the original values, including `Код`, so `dt.Rows(0)` is the edit
            ' copy that OK writes back column by column.
            dt.ImportRow(vCmptRow)

            ' Строка добавления компетенции в режиме редактирования запрещена
            GridListCmpt.OptionsView.NewItemRowPosition = NewItemRowPosition.None
        Else
            ' If `cmptr` is a top-level competence its own code is shown; if it is an indicator,
            ' its parent's code is shown.
            Text = "Добавить " & If(isIndicator, "индикаторы для компетенции " & If(cmptr IsNot Nothing AndAlso cmptr.IsКодРодителяNull, cmptr?.ШифрКомпетенции, cmptr?.ПланыКомпетенцииRowParent?.ШифрКомпетенции), "компетенции")
            GridListCmpt.OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
        End If

        ' Отображаем компетенции в строках таблицы
        If isIndicator AndAlso vRUP.IndicatorMode <> 5 Then
            lblNote.Text = ""

            GridListCmpt.Columns("ШифрКомпетенции").Visible = False
            GridListCmpt.Columns("Шифр").VisibleIndex = 0
        End If
        GridCmptControl.DataSource = dv


        'добавим скрытые поля с вычисляемыми выражениями для сортировки
        Dim dt1 As DataTable = fRUP.PlanDS.ПланыПрофили
        ' Expression columns are added to the shared plan table only once; later dialogs find them
        ' and skip this step. The expressions pull the parent profile's prefix and name through
        ' the relation.
        If dt1.Columns("Префикс") Is Nothing Then
            fRUP.AddColumn(dt1, "Префикс", System.Type.[GetType]("System.String"))
            dt1.Columns("Префикс").Expression = "Parent(FK_ООП_ПланыПрофили).Префикс"
            dt1.Columns("Префикс").ColumnMapping = MappingType.Hidden
        End If
        If dt1.Columns("Название") Is Nothing Then
            fRUP.AddColumn(dt1, "Название", System.Type.[GetType]("System.String"))
            dt1.Columns("Название").Expression = "Parent(FK_ООП_ПланыПрофили).Название"
            dt1.Columns("Название").ColumnMapping = MappingType.Hidden
        End If

        ' The same lookup means different things by mode. For indicators its value is the `Код` of
        ' a top-level competence, i.e. the parent. Otherwise its value is a profile `КодООП`.
        If isIndicator Then
            Label2.Text = "Отнести индикатор к компетенции:"
            LookUpEditProfil.Properties.Columns("Название").Visible = False
            LookUpEditProfil.Properties.Columns("ШифрКомпетенции").Visible = True

            dv = New DataView(fRUP.PlanDS.ПланыКомпетенции)
            dv.RowFilter = "[КодРодителя] is null"
            With LookUpEditProfil.Properties
                .DataSource = dv
                .DisplayMember = "ШифрКомпетенции"
                .ValueMember = "Код"
            End With
        Else
            dv = New DataView(fRUP.PlanDS.ПланыПрофили)
            With LookUpEditProfil.Properties
                .DataSource = dv
                .DisplayMember = "Название"
                .ValueMember = "КодООП"
            End With
        End If


        'добавим скрытые поля с вычисляемыми выражениями для сортировки
        Dim dt2 As DataTable = fRUP.PlanDS.ПланыВидыДеятельности
        If dt2.Columns("Наименование") Is Nothing Then
            fRUP.AddColumn(dt2, "Наименование", System.Type.[GetType]("System.String"))
            dt2.Columns("Наименование").Expression = "Parent(ВидыДеятельности_ПланыВидыДеятельности).Наименование"
            dt2.Columns("Наименование").ColumnMapping = MappingType.Hidden
        End If

        dv = New DataView(fRUP.PlanDS.ПланыВидыДеятельности)
        ' Activity types start filtered to the plan's own profile and to rows marked `IsSelect`.
        dv.RowFilter = "КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & " and IsSelect=true"
        With LookUpEditVD.Properties
            .DataSource = dv
            .DisplayMember = "Наименование"
            .ValueMember = "Код"
        End With

        'тип компетенции
        Dim dt3 As DataTable = New DataTable
        dt3.Columns.Add("Код", GetType(Integer))
        dt3.Columns.Add("Значение")
        ' SPO/NPO plans offer only ОК and ПК. Other plans offer ОК, УК, ОПК, ПК, plus ПСК when
        ' `EduSpec` is set.
        If fRUP.EduSPO_NPO Then
            dt3.Rows.Add(CmptType.ОБЩАЯ_КОМПЕТЕНЦИЯ, "ОК")
            dt3.Rows.Add(CmptType.ПРОФЕССИОНАЛЬНАЯ_КОМПЕТЕНЦИЯ, "ПК")
        Else
            dt3.Rows.Add(CmptType.ОБЩАЯ_КОМПЕТЕНЦИЯ, "ОК")
            dt3.Rows.Add(CmptType.УНИВЕРСАЛЬНАЯ_КОМПЕТЕНЦИЯ, "УК")
            dt3.Rows.Add(CmptType.ОБЩЕПРОФЕССИОНАЛЬНАЯ_КОМПЕТЕНЦИЯ, "ОПК")
            dt3.Rows.Add(CmptType.ПРОФЕССИОНАЛЬНАЯ_КОМПЕТЕНЦИЯ, "ПК")
            If fRUP.EduSpec Then
                dt3.Rows.Add(CmptType.СПЕЦИАЛЬНАЯ_КОМПЕТЕНЦИЯ, "ПСК")
            End If
        End If
        With leditTCmpt.Properties
            .DropDownRows = If(fRUP.EduSpec, 5, 4)
            .DataSource = dt3
            .DisplayMember = "Значение"
            .ValueMember = "Код"
        End With

        'источник компетенции
        dt3 = New DataTable
        dt3.Columns.Add("Код", GetType(Integer))
        dt3.Columns.Add("Значение")
        dt3.Rows.Add(CmptSource.ОО, "ОО")

        With leditSource.Properties
            .DataSource = dt3
            .DisplayMember = "Значение"
            .ValueMember = "Код"
            .DropDownRows = 1
        End With

        'вид компетенции
        dt3 = New DataTable
        dt3.Columns.Add("Код", GetType(Integer))
        dt3.Columns.Add("Значение")
        dt3.Rows.Add(CmptVid.ОБЯЗАТЕЛЬНАЯ, "обязательная")
        dt3.Rows.Add(CmptVid.РЕКОМЕНДУЕМАЯ, "рекомендуемая")
        With leditVidCmpt.Properties
            .DropDownRows = 2
            .DataSource = dt3
            .DisplayMember = "Значение"
            .ValueMember = "Код"
        End With


        ' In add mode both lookups start disabled; `GridListCmpt_CellValueChanged` enables them
        ' once a competence code has been entered.
        If adding Then
            LookUpEditProfil.Enabled = False
            LookUpEditVD.Enabled = False
        Else
            ' The lookup value is a `ПланыВидыДеятельности.Код`, so the row is found by profile
            ' plus activity code. The plan's own profile is used when the competence has none, and
            ' the first match wins.
            If IsDBNull(cmptr("КодООП")) Then
                Dim vdr() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow
                vdr = fRUP.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & " and КодВидаДеятельности=" & GetValueIsDBNull(cmptr("КодВидаДеятельности")))
                If vdr.Length > 0 Then
                    LookUpEditVD.EditValue = vdr(0).Код
                End If
            Else
                ' For indicators the lookup is set to the parent `Код`, matching the lookup's data
                ' source above.
                LookUpEditProfil.EditValue = If(isIndicator, cmptr("КодРодителя"), cmptr("КодООП"))

                Dim vdr() As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow
                vdr = fRUP.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(cmptr("КодООП")) & " and КодВидаДеятельности=" & GetValueIsDBNull(cmptr("КодВидаДеятельности")))
                If vdr.Length > 0 Then
                    LookUpEditVD.EditValue = vdr(0).Код
                End If
            End If

            If cmptr.IsИсточникNull = False Then
                leditSource.EditValue = cmptr.Источник
            End If
            If cmptr.IsТипNull = False Then
                leditTCmpt.EditValue = cmptr.Тип
            End If
            If cmptr.IsВидNull = False Then
                leditVidCmpt.EditValue = cmptr.Вид
            End If
        End If

        ' Plans with `OST` below 3.75, or SPO/NPO plans, speak of activity types; others speak of
        ' task types.
        Label3.Text = If((fRUP.OST < 3.75) OrElse fRUP.EduSPO_NPO, "Закрепить за видом деятельности:", "Закрепить за типом задач:")
        LookUpEditVD.Properties.NullText = If((fRUP.OST < 3.75) OrElse fRUP.EduSPO_NPO, "[Не выбран вид деятельности]", "[Не выбран тип задач профессиональной деятельности]")

        ' Indicators take type, kind and activity from their parent, so these editors are hidden.
        ' Returning early also skips the `TypeOST` check below.
        If isIndicator Then
            Label3.Visible = False
            LookUpEditVD.Visible = False

            Label5.Visible = False
            Label6.Visible = False
            leditTCmpt.Visible = False
            leditVidCmpt.Visible = False
            Panel1.Height = 60
            Height -= 30
            Return
        End If

        ' The kind (mandatory or recommended) applies only when `TypeOST` is 1.
        leditVidCmpt.Visible = (GetValueIsDBNull(fRUP.PlanParamRow("TypeOST")) = 1)
        Label6.Visible = (GetValueIsDBNull(fRUP.PlanParamRow("TypeOST")) = 1)
    End Sub

    ''' <summary>
    ''' Add mode numbers each row of `dt` after the highest existing `Номер` in its group and
    ''' imports it into the plan. Edit mode renumbers only when the activity assignment changed,
    ''' then copies every column back into `cmptr`. Both paths then run the link check and the
    ''' indicator updates flagged by the handlers.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim query As String
        Dim max As Integer = 0
        Dim CountNew As Integer = 0
        Dim dr As ПланыКомпетенцииRow

        If adding Then
            ' Режим ввода - добавляем строки

            If isChangeIndicator Then
                ' Indicators are numbered within their parent: `cmptr` itself when it is
                ' top-level, otherwise its parent.
                max = GetValueIsDBNull(fRUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", "КодРодителя=" & If(cmptr.IsКодРодителяNull, cmptr.Код, cmptr.КодРодителя)))
            Else
                ' Проверяем, не отображаются ли все компетенции у всех видов деятельности,
                ' или только у одного определенного
                If Not IsDBNull(LookUpEditVD.EditValue) Then
                    ' With an activity type selected, numbering continues within that type. If the
                    ' type has no competences yet, `GetNum` starts at the next thousand.
                    query = "КодРодителя is null and КодВидаДеятельности = " & GetSelectVDCode()
                    max = GetNum(query)
                Else
                    query = "КодРодителя is null and КодВидаДеятельности is null"
                    ' Unassigned competences get no thousand jump, so they start from 1 when none
                    ' exist.
                    max = GetNum(query, False)
                End If
            End If

            ' Rows get consecutive numbers and share one source, type and kind. With max 1003 and
            ' three rows, they get 1004, 1005 and 1006.
            For Each dr In dt.Rows
                max += 1
                dr.Номер = max

                dr("Источник") = If(leditSource.EditValue Is Nothing, DBNull.Value, leditSource.EditValue)
                dr("Тип") = If(leditTCmpt.EditValue Is Nothing, DBNull.Value, leditTCmpt.EditValue)
                dr("Вид") = If(leditVidCmpt.EditValue Is Nothing, DBNull.Value, leditVidCmpt.EditValue)

                Dim newrow As ПланыКомпетенцииRow = ImportRow(dr, fRUP.PlanDS.ПланыКомпетенции, Nothing, False)
                ' `ReDim Preserve` grows the array one slot per row. The first pass keeps the
                ' initial single slot.
                ReDim Preserve IDNewCmpt(CountNew)
                IDNewCmpt(CountNew) = newrow.Код
                CountNew += 1
            Next

        Else
            ' Режим редактирования - изменяем текущую строку
            If Not (cmptr Is Nothing) Then
                ' Проверяем, не отображаются ли все компетенции у всех видов деятельности,
                ' или только у одного определенного
                If Not IsDBNull(LookUpEditVD.EditValue) Then
                    ' Renumbering and the update flags on `fRUP` apply only when the activity type
                    ' actually differs from the stored one.
                    If (GetSelectVDCode() <> GetValueIsDBNull(cmptr("КодВидаДеятельности"))) Then
                        query = "КодРодителя is null and КодВидаДеятельности = " & GetSelectVDCode()
                        max = GetNum(query)
                        dt.Rows(0)("Номер") = max + 1

                        fRUP.needToUpdateCmpt_ListCmpt = True
                        fRUP.needToUpdateCmpt_DistrCmpt = True
                        fRUP.needToUpdatePlan_Competence = True
                        fRUP.needToUpdateCmpt_CmptPS = True
                    End If
                Else
                    ' Moving from an activity type to none renumbers the row after the other
                    ' unassigned competences.
                    If Not cmptr.IsNull("КодВидаДеятельности") Then
                        query = "КодРодителя is null and КодВидаДеятельности is null"
                        max = GetNum(query, False)
                        dt.Rows(0)("Номер") = max + 1
                    End If
                End If

                dt.Rows(0)("Источник") = If(leditSource.EditValue Is Nothing, DBNull.Value, leditSource.EditValue)
                dt.Rows(0)("Тип") = If(leditTCmpt.EditValue Is Nothing, DBNull.Value, leditTCmpt.EditValue)
                dt.Rows(0)("Вид") = If(leditVidCmpt.EditValue Is Nothing, DBNull.Value, leditVidCmpt.EditValue)

                ' Every column is copied back, including `Код`, which came from `cmptr` itself.
                For Each column As DataColumn In dt.Columns
                    cmptr(column.ColumnName) = dt.Rows(0)(column.ColumnName)
                Next

                ' Распространяем изменения на компетенции нижнего уровня подчинения
                For Each child As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя=" & cmptr.Код)
                    child("КодВидаДеятельности") = cmptr("КодВидаДеятельности")
                Next

                ' In edit mode the array ends up holding just the edited row's `Код`.
                ReDim Preserve IDNewCmpt(CountNew)
                IDNewCmpt(CountNew) = cmptr.Код
                CountNew += 1
            End If
        End If

        ' Profile or activity changes made above can leave discipline links that no longer fit, so
        ' the link check runs after them.
        ProvSootvCmptProfDisc()

        If isUpdateIndicator Then
            fRUP.ModulPlan.UpdateIndicatorForCmpt(fRUP.PlanDS, True)
        End If

        If isChangeIndexIndicator Then
            For Each cmpt As ПланыКомпетенцииRow In dt.Rows
                fRUP.ModulPlan.UpdateIndexIndicator(fRUP.PlanDS, cmpt, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the highest `Номер` matching `query`. When that is null or 0 and `twoStepIfNeed` is
    ''' set, it returns the thousand above the table-wide maximum instead. For example, a table-wide
    ''' max of 2345 gives (2345\1000+1)*1000 = 3000; an empty table gives 0.
    ''' </summary>
    Private Function GetNum(ByVal query As String, Optional ByVal twoStepIfNeed As Boolean = True) As Integer
        Dim max As Object = Nothing
        Dim res As Integer = 0

        max = fRUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", query)
        If Not IsDBNull(max) Then
            res = Convert.ToInt32(max)
        End If

        If ((res = 0) And (twoStepIfNeed)) Then
            max = fRUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", "")
            If Not IsDBNull(max) Then
                res = (Convert.ToInt32(max) \ 1000 + 1) * 1000
            End If
        End If

        Return res
    End Function

    ''' <summary>
    ''' Turns the lookup's `ПланыВидыДеятельности.Код` into that row's `КодВидаДеятельности`. It
    ''' returns 0 when nothing is selected or the row is not found.
    ''' </summary>
    Private Function GetSelectVDCode() As Integer
        If LookUpEditVD.EditValue IsNot Nothing And Not IsDBNull(LookUpEditVD.EditValue) Then
            Dim vdr As SOLBEFEN.dsSOLBEFEN.ПланыВидыДеятельностиRow
            vdr = fRUP.PlanDS.ПланыВидыДеятельности.FindByКод(GetValueIsDBNull(LookUpEditVD.EditValue))
            If Not (vdr Is Nothing) Then
                Return vdr.КодВидаДеятельности
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' In indicator mode, re-parents every row in `dt`, passing 1, 2, … so rows added together get
    ''' distinct numbers. Otherwise it refilters the activity list to the chosen profile and stamps
    ''' that profile on each row.
    ''' </summary>
    Private Sub LookUpEditProfil_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookUpEditProfil.EditValueChanged
        Dim cr As ПланыКомпетенцииRow
        Dim dv As DataView

        If isChangeIndicator Then
            Dim num As Integer = 0
            For Each cmpt As ПланыКомпетенцииRow In dt.Rows
                num += 1
                SetCmptForIndicator(cmpt, num)
            Next
            isUpdateIndicator = True
            Exit Sub
        End If

        dv = New DataView(fRUP.PlanDS.ПланыВидыДеятельности)
        ' With no profile chosen, or with no activity type and no profiles in the plan, the plan's own profile is used.
        If (IsDBNull(LookUpEditVD.EditValue) And fRUP.PlanDS.ПланыПрофили.Rows.Count = 0) OrElse LookUpEditProfil.EditValue Is Nothing OrElse IsDBNull(LookUpEditProfil.EditValue) Then
            dv.RowFilter = "КодООП=" & GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) & " and IsSelect=true"
        Else
            dv.RowFilter = "КодООП=" & GetValueIsDBNull(LookUpEditProfil.EditValue) & " and IsSelect=true"
        End If
        With LookUpEditVD.Properties
            .DataSource = dv
            .DisplayMember = "Наименование"
            .ValueMember = "Код"
        End With

        For Each cr In dt.Rows
            SetProfForCmpt(cr)
        Next
    End Sub

    ''' <summary>
    ''' A cleared lookup (Nothing or DBNull) falls back to the plan's own `КодООП`.
    ''' </summary>
    Private Sub SetProfForCmpt(ByVal cr As ПланыКомпетенцииRow)
        If (cr Is Nothing) Then Exit Sub
        If (LookUpEditProfil.EditValue IsNot Nothing) And (Not IsDBNull(LookUpEditProfil.EditValue)) Then
            Try
                cr.КодООП = GetValueIsDBNull(LookUpEditProfil.EditValue)
            Catch ex As Exception

            End Try
        Else
            cr("КодООП") = fRUP.MyPlanRow("КодООП")
        End If
    End Sub

    ''' <summary>
    ''' Moves an indicator under the competence chosen in the lookup and rebuilds its number, codes
    ''' and inherited fields. It does nothing if the parent is unchanged.
    ''' </summary>
    Private Sub SetCmptForIndicator(ByVal cr As ПланыКомпетенцииRow, vNum As Integer)
        If (cr Is Nothing) Then Exit Sub
        If (LookUpEditProfil.EditValue IsNot Nothing) And (Not IsDBNull(LookUpEditProfil.EditValue)) Then
            Try
                Dim cmptCr = fRUP.PlanDS.ПланыКомпетенции.FindByКод(GetValueIsDBNull(LookUpEditProfil.EditValue))
                If cr.КодРодителя = GetValueIsDBNull(LookUpEditProfil.EditValue) Then Return
                cr.КодРодителя = GetValueIsDBNull(LookUpEditProfil.EditValue)

                'генерируем индекс
                If cmptCr Is Nothing Then Exit Sub
                ' The number follows the highest sibling other than this row, offset by `vNum`.
                ' Siblings up to 4 with `vNum` 2 give 6.
                cr.Номер = GetValueIsDBNull(fRUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", "Код<>" & cr.Код & " and КодРодителя=" & cr.КодРодителя)) + vNum
                cr.ШифрРодителя = cmptCr.ШифрКомпетенции
                If Not cmptCr.IsНомерNull Then
                    cr.НомерРодителя = cmptCr.Номер
                End If
                ' `IndicatorMode` 1 gives "ИД-6", with the parent code added to `Шифр` as small
                ' HTML subscript. Other modes give the parent code, a dot and the number.
                cr.ШифрКомпетенции = If(fRUP.PlanParamRow.IndicatorMode = 1, "ИД-", cmptCr.ШифрКомпетенции & ".") & cr.Номер.ToString
                cr.Шифр = cr.ШифрКомпетенции & If(fRUP.PlanParamRow.IndicatorMode = 1, "<sub><small style='font-size:0.6em;'>" & cmptCr.ШифрКомпетенции & "</small></sub>", "")
                ' Indicators inherit activity, profile and plan from the parent competence.
                cr("КодВидаДеятельности") = cmptCr("КодВидаДеятельности")
                cr("КодООП") = cmptCr("КодООП")
                cr("КодПлана") = cmptCr("КодПлана")
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LookUpEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LookUpEditProfil.KeyDown, LookUpEditVD.KeyDown, leditSource.KeyDown, leditTCmpt.KeyDown, leditVidCmpt.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            ' Delete clears the editor to DBNull, which fires its change handler. The setters
            ' treat DBNull as "none" or the plan default.
            sender.EditValue = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the selected activity type to every row in `dt`.
    ''' </summary>
    Private Sub LookUpEditVD_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LookUpEditVD.EditValueChanged
        Dim cr As ПланыКомпетенцииRow
        For Each cr In dt.Rows
            SetVDForCmpt(cr)
        Next
    End Sub

    ''' <summary>
    ''' Sets the activity code from the selected activity row, or clears it. Rows in `dt` whose
    ''' `КодРодителя` is this row's `Код` get the same value. Children outside `dt` are updated only
    ''' by the OK handler in edit mode.
    ''' </summary>
    Private Sub SetVDForCmpt(ByVal cr As ПланыКомпетенцииRow)
        If (cr Is Nothing) Then Exit Sub

        If (LookUpEditVD.EditValue IsNot Nothing) And (Not IsDBNull(LookUpEditVD.EditValue)) Then
            Try
                cr.КодВидаДеятельности = fRUP.PlanDS.ПланыВидыДеятельности.FindByКод(GetValueIsDBNull(LookUpEditVD.EditValue)).КодВидаДеятельности

                ' Распространяем изменения на компетенции нижнего уровня подчинения
                Dim rows() As Data.DataRow = dt.Select("КодРодителя=" & cr.Код)
                For Each dr As ПланыКомпетенцииRow In rows
                    dr("КодВидаДеятельности") = cr("КодВидаДеятельности")
                Next
            Catch ex As Exception

            End Try
        Else
            cr("КодВидаДеятельности") = DBNull.Value

            ' Распространяем изменения на компетенции нижнего уровня подчинения
            Dim rows() As Data.DataRow = dt.Select("КодРодителя=" & cr.Код)
            For Each dr As ПланыКомпетенцииRow In rows
                dr("КодВидаДеятельности") = DBNull.Value
            Next
        End If
    End Sub

    ''' <summary>
    ''' Two cases. Editing the code validates it and attaches the row to the plan, profile and
    ''' activity. When adding indicators, the first edit of any other column on an unnumbered row
    ''' generates its number, index and parent links.
    ''' </summary>
    Private Sub GridListCmpt_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridListCmpt.CellValueChanged
        Dim drv As System.Data.DataRowView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetRow(e.RowHandle)
        Dim dr As DataRow = drv.Row
        If e.Column.FieldName = "ШифрКомпетенции" Then
            If IsDBNull(dr("ШифрКомпетенции")) OrElse dr("ШифрКомпетенции") = "" Then
                ' A detached row is the grid's new-item row not yet added. An empty code there is
                ' not reported.
                If dr.RowState <> DataRowState.Detached Then
                    MsgBox("Индекс компетенции не может быть пустой строкой.", MsgBoxStyle.Exclamation, "Предупреждение")
                    GridListCmpt.FocusedRowHandle = e.RowHandle
                    GridListCmpt.FocusedColumn = GridListCmpt.Columns("ШифрКомпетенции")
                    ' Делаем текущий фокус на таблице, чтобы был виден выбор ячейки
                    GridListCmpt.Focus()
                    dr.CancelEdit()

                    Exit Sub
                End If
            Else
                ' Проверяем по символу "-", присутствующему при вводе диапазона
                Dim args() As String = Split(CStr(dr("ШифрКомпетенции")), "-")
                If args.Length > 1 Then
                    ' Если ввели индекс, выделенный дефисом, проверяем, чтобы индексы были численные
                    For Each macnum As String In args
                        If IsNumeric(macnum) Then
                            Dim inum As Integer = CInt(macnum)
                        End If
                    Next
                End If
                ' For competences, the displayed `Шифр` is just the code.
                dr("Шифр") = dr("ШифрКомпетенции")

                If IsDBNull(dr("КодРодителя")) Then
                    Dim mode As Integer
                    ' If the parameters row cannot be read, `mode` stays 0 and the re-index flag
                    ' is set.
                    Try
                        mode = fRUP.PlanDS.ПараметрыПлана.Select()(0).Item("IndicatorMode")
                    Catch ex As Exception
                    End Try

                    If mode <> 5 Then
                        isChangeIndexIndicator = True
                    End If
                End If

                dr("КодПлана") = fRUP.MyPlanRow.Код
                SetProfForCmpt(dr)
                SetVDForCmpt(dr)

                ' Once a row has a code, profile and activity can be chosen; in add mode they were
                ' disabled until now.
                LookUpEditProfil.Enabled = True
                LookUpEditVD.Enabled = True
            End If
        Else
            If (isChangeIndicator And adding) And GetValueIsDBNull(dr("Номер")) = 0 Then
                ' The number is the parent's highest indicator number plus the row count plus 1. A
                ' max of 3 with 2 rows in `dt` gives 6.
                dr("Номер") = GetValueIsDBNull(fRUP.PlanDS.ПланыКомпетенции.Compute("Max(Номер)", "КодРодителя=" & If(cmptr.IsКодРодителяNull, cmptr.Код, cmptr.КодРодителя))) + dt.Rows.Count + 1
                dr("ШифрРодителя") = If(cmptr.IsКодРодителяNull, cmptr.ШифрКомпетенции, cmptr("ШифрРодителя"))
                dr("НомерРодителя") = If(cmptr.IsКодРодителяNull, cmptr("Номер"), cmptr("НомерРодителя"))
                dr("ШифрКомпетенции") = fRUP.ModulPlan.IndexIndicator(fRUP.PlanParamRow.IndicatorMode,
                                                                      GetValueIsDBNull(dr("Номер")), If(cmptr.IsКодРодителяNull, cmptr.ШифрКомпетенции, cmptr("ШифрРодителя")))
                dr("Шифр") = dr("ШифрКомпетенции") & If(fRUP.PlanParamRow.IndicatorMode = 1, "<sub><small style='font-size:0.6em;'>" & If(cmptr.IsКодРодителяNull, cmptr.ШифрКомпетенции, cmptr("ШифрРодителя")) & "</small></sub>", "")
                ' Links the new indicator to `cmptr` when it is top-level, otherwise to `cmptr`'s
                ' parent.
                dr("КодРодителя") = If(cmptr.IsКодРодителяNull, cmptr.Код, cmptr.КодРодителя)
                dr("КодВидаДеятельности") = cmptr("КодВидаДеятельности")
                dr("КодООП") = cmptr("КодООП")
                dr("КодПлана") = cmptr("КодПлана")
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each top-level competence, deletes its discipline links whose profile conflicts, and
    ''' refreshes that discipline's competence list after each deletion. A link is removed when the
    ''' competence has a non-zero profile other than the plan's, and either the link's profile or
    ''' the discipline row's profile differs from it. With plan profile 10, competence 12 and link
    ''' profile 11, the link is deleted.
    ''' </summary>
    Private Sub ProvSootvCmptProfDisc()
        Dim sr As ПланыСтрокиRow = Nothing
        For Each cr As ПланыКомпетенцииRow In fRUP.PlanDS.ПланыКомпетенции.Select("КодРодителя is null")
            For Each r As ПланыКомпетенцииДисциплиныRow In fRUP.PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & cr.Код)
                sr = fRUP.PlanDS.ПланыСтроки.FindByКод(r.КодСтроки)
                If Not IsDBNull(cr("КодООП")) And Not IsDBNull(r("КодПрофиля")) And
                GetValueIsDBNull(r("КодПрофиля")) <> GetValueIsDBNull(cr("КодООП")) And
                GetValueIsDBNull(cr("КодООП")) <> 0 And
                 GetValueIsDBNull(cr("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) Then
                    r.Delete()
                    fRUP.ModulPlan.FillCmptList(sr.Код, sr.УровеньВложения, True)

                ElseIf Not IsDBNull(cr("КодООП")) And Not IsDBNull(sr("КодООП")) And
                GetValueIsDBNull(sr("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) And
                 GetValueIsDBNull(cr("КодООП")) <> GetValueIsDBNull(fRUP.MyPlanRow("КодООП")) And
                 GetValueIsDBNull(cr("КодООП")) <> GetValueIsDBNull(sr("КодООП")) Then
                    r.Delete()
                    fRUP.ModulPlan.FillCmptList(sr.Код, sr.УровеньВложения, True)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Names typed in the grid pass through `TrueStringShort` before the value is committed.
    ''' </summary>
    Private Sub GridListCmpt_ValidatingEditor(sender As Object, e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles GridListCmpt.ValidatingEditor
        If GridListCmpt.FocusedColumn.FieldName = "Наименование" Then
            e.Value = SOLBEFEN.Global.TrueStringShort(e.Value, True)
        End If
    End Sub

End Class
