' Binds three DevExpress grid views from the owning designer's form to tables of RUP.PlanDS:
' gvSpec shows КомплексныеФК rows, gvSpecDisc is their child level of Строки_КомплексныеФК rows,
' and gvComis shows КомплексныеКомиссии rows filtered to the focused КомплексныеФК row. The
' constructor runs RunDesigner, which sets lookup editors, captions and the stud_/stud_name
' labels; FillData then binds the data, and Print later reuses those labels. Grid edits, dialogs
' and delete clicks change the dataset rows directly. The profile methods reassign or delete
' КомплексныеФК rows whose discipline rows do not fit a КодООП. Print builds a FlexCell Grid
' report and previews, prints or exports it.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Base
Imports System.Data
Imports DevExpress.XtraEditors.Repository
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global
Imports FlexCell
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Public Class CGDSpec
    ''' <summary>
    ''' Owner object that supplies both the form holding the three grid views and the RUP plan.
    ''' Dispose clears it, so any later call that reads RUP fails with a NullReferenceException.
    ''' </summary>
    Private PDes As CGD_RUP

    'Грид для Спец форм контроля
    Private WithEvents gvSpec As GridView
    'Грид для дисциплин входящих в  Спец форм контроля
    Private WithEvents gvSpecDisc As GridView
    'Грид для Комиссий
    Private WithEvents gvComis As GridView
    ''' <summary>
    ''' Short label used as the caption of the КоличествоСтудентов column and as a print header.
    ''' RunDesigner replaces it for some values of RUP.EduForm; other forms keep this default.
    ''' </summary>
    Private stud_ As String = "Студ."
    ''' <summary>
    ''' Text for Норматив code 0, used both in the grid lookup and in printed commission rows. It is
    ''' replaced together with stud_.
    ''' </summary>
    Private stud_name As String = "на студента"

    ''' <summary>
    ''' Page setup kept from the last print preview. When it is Nothing, Print uses its own
    ''' landscape margins; otherwise its properties are copied onto the next report, so user changes
    ''' made in the preview carry over.
    ''' </summary>
    Public PS As PageSetup = Nothing
#Region "Свойства"
    Private ReadOnly Property RUP As CRUP
        Get
            Return PDes.RUP
        End Get
    End Property

#End Region

#Region "Создание и удаление объекта"
    ''' <summary>
    ''' The grid views are read from PDes.Form, so the form must already be built. RunDesigner runs
    ''' at once and looks up columns by field name, so every referenced column must exist in those
    ''' views.
    ''' </summary>
    Public Sub New(ByRef vPDes As CGD_RUP)
        PDes = vPDes

        gvSpec = PDes.Form.gvSpec
        gvSpecDisc = PDes.Form.gvSpecDisc
        gvComis = PDes.Form.gvSpecComis

        RunDesigner()
    End Sub
    ''' <summary>
    ''' Setting the WithEvents fields to Nothing also detaches their Handles-bound event handlers,
    ''' so the grids stop calling into this object after this runs.
    ''' </summary>
    Public Sub Dispose()
        PDes = Nothing

        gvSpec = Nothing
        gvSpecDisc = Nothing
        gvComis = Nothing
    End Sub
#End Region

#Region "Методы"
    ''' <summary>
    ''' Sets up editors and captions only and binds no data. It must run before Print, because it
    ''' sets stud_ and stud_name.
    ''' </summary>
    Private Sub RunDesigner()
        'Включаем отображение или Суммы или ФЗ
        PDes.Form.clNotIncludeInSum1.Visible = Not RUP.EduSPO_NPO
        PDes.Form.clNotIncludeInSum2.Visible = Not RUP.EduSPO_NPO

        ' Department lookup for commissions: it shows Номер and Название in the popup, displays
        ' Номер in the cell and stores Код, and it is limited to the departments that pass
        ' RUP.KafFilter.
        Dim dv As New DataView(RUP.PlanDS.Кафедры)
        dv.RowFilter = RUP.KafFilter()
        Dim bGrid As New RepositoryItemLookUpEdit
        bGrid.ShowHeader = False
        bGrid.ShowFooter = False
        With bGrid
            .Columns.Add(New LookUpColumnInfo("Номер", 10))
            .Columns.Add(New LookUpColumnInfo("Название"))
            .BestFitMode = BestFitMode.BestFitResizePopup
            .NullText = ""
            .DisplayMember = "Номер"
            .ValueMember = "Код"
            .DataSource = Nothing
            .DataSource = dv
        End With
        gvComis.Columns("КодКафедры").ColumnEdit = bGrid


        'Заполняем наши Lookup таблицы
        dv = New DataView(RUP.PlanDS.СправочникВидыРабот)
        ' Only work kinds whose Код is strictly between 0 and 50 can be chosen as the КодВидаРабот
        ' of a КомплексныеФК row.
        dv.RowFilter = "Код > 0 AND Код < 50"
        bGrid = New RepositoryItemLookUpEdit
        bGrid.ShowHeader = False
        bGrid.ShowFooter = False
        With bGrid
            .Columns.Add(New LookUpColumnInfo("Аббревиатура"))
            .Columns.Add(New LookUpColumnInfo("Название"))
            .BestFitMode = BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = Nothing
            .DataSource = dv
            .DisplayMember = RUP.PlanDS.СправочникВидыРабот.АббревиатураColumn.ColumnName
            .ValueMember = RUP.PlanDS.СправочникВидыРабот.КодColumn.ColumnName
        End With
        gvSpec.Columns("КодВидаРабот").ColumnEdit = bGrid


        'Переименовываем поле Семестр для семестрового обучения на Сессия
        If RUP.CountS > 0 Then
            gvSpec.Columns("Семестр").Caption = "Сессия"
        End If


        ' Builds a Курс choice table from 0 to CountC. Code 0 is shown as an empty string and
        ' serves as the blank choice; for example, CountC = 4 gives rows 0 to 4.
        Dim dt As New DataTable
        dt.Columns.Add("Код", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Значение", System.Type.GetType("System.String"))
        Dim i As Integer
        Dim j As Integer = RUP.CountC
        For i = 0 To j
            dt.Rows.Add(New Object() {i, If(i = 0, "", i.ToString)})
        Next i

        bGrid = New RepositoryItemLookUpEdit
        bGrid.ShowHeader = False
        bGrid.ShowFooter = False

        With bGrid
            .Columns.Add(New LookUpColumnInfo("Значение"))
            .PopupFormMinSize = New Size(10, 10)
            .PopupWidth = gvSpec.Columns("Курс").Width
            ' Shows one popup row per choice (CountC + 1) and caps it at 8 once there are more
            ' than 7 courses. For example, CountC = 4 gives 5 rows, and CountC = 10 gives 8 rows
            ' with scrolling.
            .DropDownRows = If(RUP.CountC > 7, 8, RUP.CountC + 1)
            .NullText = ""
            .DataSource = Nothing
            .DataSource = dt
            .ValueMember = "Код"
            .DisplayMember = "Значение"
        End With
        gvSpec.Columns("Курс").ColumnEdit = bGrid

        dt = New DataTable
        dt.Columns.Add("Код", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Значение", System.Type.GetType("System.String"))
        ' The Семестр choices run up to CountS when the plan has sessions, and otherwise up to
        ' CountI. Code 0 is again the blank entry.
        j = If(RUP.CountS > 0, RUP.CountS, RUP.CountI)
        For i = 0 To j
            dt.Rows.Add(New Object() {i, If(i = 0, "", i.ToString)})
        Next i

        bGrid = New RepositoryItemLookUpEdit
        bGrid.ShowHeader = False
        bGrid.ShowFooter = False

        With bGrid
            .Columns.Add(New LookUpColumnInfo("Значение"))
            .PopupFormMinSize = New Size(10, 10)
            .PopupWidth = gvSpec.Columns("Семестр").Width
            .DropDownRows = If(RUP.CountS > 0, RUP.CountS + 1, RUP.CountI + 1)
            .NullText = ""
            .DataSource = Nothing
            .DataSource = dt
            .ValueMember = "Код"
            .DisplayMember = "Значение"
        End With
        gvSpec.Columns("Семестр").ColumnEdit = bGrid


        dv = New DataView(RUP.PlanDS.СправочникВидыРабот)
        ' Commission work kinds are limited to these five ViewWorks values. They are the same five
        ' that get icons in fDGrid_CustomDrawCell and FillImages, so any new kind has to be added
        ' in all three places.
        dv.RowFilter = "Код = " & SOLBEFEN.Global.ViewWorks.Председательство_в_АЭК & " OR Код = " & SOLBEFEN.Global.ViewWorks.Протоколирование & " OR Код = " & SOLBEFEN.Global.ViewWorks.Аттест_комиссия_члены_комиссии & " OR Код = " & SOLBEFEN.Global.ViewWorks.Рецензирование & " OR Код = " & SOLBEFEN.Global.ViewWorks.Секретаря_ГИА
        bGrid = New RepositoryItemLookUpEdit
        bGrid.ShowHeader = False
        bGrid.ShowFooter = False
        With bGrid
            .Columns.Add(New LookUpColumnInfo("Название"))
            .BestFitMode = BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = Nothing
            .DataSource = dv
            .DisplayMember = RUP.PlanDS.СправочникВидыРабот.НазваниеColumn.ColumnName
            .ValueMember = RUP.PlanDS.СправочникВидыРабот.КодColumn.ColumnName
        End With
        gvComis.Columns("КодВидаРабот").ColumnEdit = bGrid


        ' Lookup that shows the КомплексныеФК name in place of its code in the commission grid.
        ' gvSpec_CellValueChanged refreshes gvComis after a rename so this text follows the
        ' change.
        dv = New DataView(RUP.PlanDS.КомплексныеФК)
        bGrid = New RepositoryItemLookUpEdit
        With bGrid
            .DataSource = Nothing
            .DataSource = dv
            .DisplayMember = RUP.PlanDS.КомплексныеФК.НаименованиеColumn.ColumnName
            .ValueMember = RUP.PlanDS.КомплексныеФК.КодColumn.ColumnName
        End With
        gvComis.Columns("КодКомплекснойФК").ColumnEdit = bGrid

        'Подписи в зависимости от формы обучения

        Select Case RUP.EduForm
            Case 7 'Аспирантура
                stud_name = "на аспиранта"
                stud_ = "Асп."
            Case 12 'Ассистентура-стажировка
                stud_name = "на ассист."
                stud_ = "Ассист."
            Case 11 'Интернатура
                stud_name = "на интерна"
                stud_ = "Инт."
            Case 10 'Ординатура
                stud_name = "на ординатора"
                stud_ = "Орд."
        End Select

        ' Норматив choices: 0 shows stud_name and 1 shows "на подгруппу". Print maps these codes
        ' in the same way, so 0 prints stud_name and any other value prints the subgroup text.
        dt = New DataTable
        dt.Columns.Add("Код", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Значение", System.Type.GetType("System.String"))
        dt.Rows.Add(New Object() {0, stud_name})
        dt.Rows.Add(New Object() {1, "на подгруппу"})
        bGrid = New RepositoryItemLookUpEdit
        bGrid.ShowHeader = False
        bGrid.ShowFooter = False
        With bGrid
            .Columns.Add(New LookUpColumnInfo("Значение"))
            .PopupFormMinSize = New Size(10, 10)
            .PopupWidth = gvComis.Columns("Норматив").Width
            .DropDownRows = 2
            .NullText = ""
            .DataSource = Nothing
            .DataSource = dt
            .ValueMember = "Код"
            .DisplayMember = "Значение"
        End With
        gvComis.Columns("Норматив").ColumnEdit = bGrid

        gvSpec.OptionsView.ShowFilterPanelMode = ShowFilterPanelMode.Never

        ' Runs after the EduForm switch, so the caption uses the label chosen for this plan.
        gvComis.Columns("КоличествоСтудентов").Caption = stud_
    End Sub
    ''' <summary>
    ''' Recomputes the IsError flag of each discipline row inside a КомплексныеФК. The flag is True
    ''' when no hours are entered for it. Rows that lack КодКомплекснойФК, КодСтроки or Курс are
    ''' left untouched.
    ''' </summary>
    Public Sub CheckCorrectCxc()
        Dim drcxc() As DataRow = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК is not null AND КодСтроки is not null AND Курс is not null")

        For Each RCFK As Строки_КомплексныеФКRow In drcxc
            '------------Проверка наличия введенной нагрузки 
            Dim vs As Integer = GetValueIsDBNull(RUP.PlanDS.КомплексныеФК.FindByКод(RCFK.КодКомплекснойФК)?("КодВидаРабот"))
            ' Looks for hours of the same plan line that are not re-certified, have КодТипаЧасов
            ' 1, the same work kind and the same course. The semester also has to match, but only
            ' when the plan has no sessions and the row has a semester. For example, КодСтроки 15,
            ' kind 3, Курс 2, Семестр 4 and CountS 0 give "… КодОбъекта = 15 AND КодТипаЧасов = 1
            ' AND КодВидаРаботы=3 AND Курс = 2 AND Семестр = 4"; if nothing matches, IsError
            ' becomes True.
            RCFK("IsError") = RUP.PlanDS.ПланыНовыеЧасы.Select("ISNULL(Переаттестовано, false) = false AND КодОбъекта = " & RCFK.КодСтроки & " AND КодТипаЧасов = 1 AND КодВидаРаботы=" & vs & " AND Курс = " & RCFK.Курс & If(RUP.CountS > 0 OrElse RCFK.IsСеместрNull, "", " AND Семестр = " & RCFK.Семестр)).Length = 0
            '----------геенерируем ошибку если нет нагрузки

        Next
    End Sub

    Public Sub FillData()
        ' Runs first so that the child rows show current IsError values as soon as they are bound.
        CheckCorrectCxc()
        'ПОМЕТКА-----------------Комплексные обрабатывыем и строки комплексных одновременно, так как
        '                        в этих строках можно будет вводить часы и сохранять как и в УП, в свойстве IsError хранить 
        '                        была ли введена нагрузка нв эти комплxксные

        Dim dv As New DataView(RUP.PlanDS.КомплексныеФК)
        'приэтом только те комплексные для которых нет пометок, что они относятся к другим студентам
        dv.RowFilter = "КодПлана = " & RUP.MyPlanRow.Код & " AND " & RUP.DefFilterOOPCode("КодООП", 0)
        gvSpec.Columns("Курс").SortOrder = ColumnSortOrder.Ascending
        gvSpec.GridControl.DataSource = Nothing
        gvSpec.GridControl.DataSource = dv
        ' The detail level is linked by the dataset relation name, so gvSpecDisc shows the
        ' Строки_КомплексныеФК rows of each master row.
        gvSpec.ChildGridLevelName = "FK_КомплексныеФК_Строки_КомплексныеФК"
        gvSpec.GridControl.LevelTree.Nodes.Add("FK_КомплексныеФК_Строки_КомплексныеФК", gvSpecDisc)
        Dim i As Integer
        ' Expands every master row so that all disciplines are visible without clicking.
        For i = 0 To gvSpec.DataRowCount - 1
            gvSpec.SetMasterRowExpanded(i, True)
        Next
        ' Binds the whole commission table. gvSpec_FocusedRowChanged then narrows it with
        ' ActiveFilterString to the focused КомплексныеФК row.
        dv = New DataView(RUP.PlanDS.КомплексныеКомиссии)
        gvComis.GridControl.DataSource = Nothing
        gvComis.GridControl.DataSource = dv

        gvComis.ExpandAllGroups()

    End Sub


    ''' <summary>
    ''' Returns the focused gvSpec data row, converted implicitly to КомплексныеФКRow, or Nothing
    ''' when no data row is focused. ind receives the row handle of the focused data-source index,
    ''' which callers use to re-expand the same master row.
    ''' </summary>
    Private Function GetActivFK(Optional ByRef ind As Integer = Nothing) As КомплексныеФКRow
        Dim DR As DataRow = gvSpec.GetFocusedDataRow
        ind = gvSpec.GetRowHandle(gvSpec.GetFocusedDataSourceRowIndex)
        Return DR
    End Function

    Public Sub AddComplexFK()
        ' Passing Nothing as the row makes the dialog work on a new КомплексныеФК. After OK the
        ' grid is refreshed, the last visible row is focused and its detail level is expanded.
        Dim dlg As New dlgSpecCtrl(RUP, Nothing)
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            gvSpec.RefreshData()
            gvSpec.MoveLastVisible()
            gvSpec.ExpandMasterRow(gvSpec.FocusedRowHandle)
        End If
    End Sub

    Public Sub EditComplexFK()
        ' The -100 start value is always overwritten by GetActivFK.
        Dim ind As Integer = -100
        Dim DR As DataRow = GetActivFK(ind)
        If DR Is Nothing Then
            MessageBox.Show("Перейдите в строку специальной формы контроля, которую хотите отредактировать.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim dlg As New dlgSpecCtrl(RUP, DR)
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The dialog may change the course, semester or work kind, so IsError is
                ' recomputed before the grid is refreshed and the edited row is expanded again.
                CheckCorrectCxc()
                gvSpec.RefreshData()
                gvSpec.ExpandMasterRow(ind)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared validator for gvSpec and gvComis. Text columns Наименование and Норматив are passed
    ''' through unchanged; every other value is normalised so that an empty or zero value is stored
    ''' as DBNull.
    ''' </summary>
    Private Sub gvSpec_ValidatingEditor(ByVal sender As Object, ByVal e As BaseContainerValidateEditorEventArgs) Handles gvSpec.ValidatingEditor, gvComis.ValidatingEditor
        Dim gv As GridView = TryCast(sender, GridView)
        If gv.FocusedColumn.FieldName = "Наименование" OrElse _
           gv.FocusedColumn.FieldName = "Норматив" Then Exit Sub

        Dim newVal As String = If(IsDBNull(e.Value), "", e.Value)

        Dim newCellVal As Integer = 0

        ' A value that fails to parse leaves newCellVal at 0, so it is cleared like any course
        ' outside 1..CountC. For example, with CountC = 4, "5" becomes DBNull and "3" is kept.
        If gv.FocusedColumn.FieldName = "Курс" Then
            Integer.TryParse(newVal, newCellVal)
            If newCellVal < 1 Or newCellVal > RUP.CountC Then
                e.Value = DBNull.Value
            End If
        ElseIf gv.FocusedColumn.FieldName = "Семестр" Then
            Integer.TryParse(newVal, newCellVal)
            ' Семестр is checked against CountI.
            If newCellVal < 1 Or newCellVal > RUP.CountI Then
                e.Value = DBNull.Value
            End If
        Else
            'Обновляем значение с учетом LookUp таблиц или конвертируем текст в дробное число
            If newVal <> "" Then
                ' A decimal comma is turned into a dot, so "2,5" becomes "2.5". Text that is not
                ' numeric is treated as 0 and then stored as DBNull.
                newVal = Replace(newVal, ",", ".")
                If Not IsNumeric(newVal) Then
                    newVal = "0"
                End If
            Else
                newVal = "0"
            End If

            If CDbl(newVal) = 0 Then
                e.Value = DBNull.Value
            Else
                e.Value = newVal
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the focused КомплексныеФК row by showing only its commissions. With no focused row
    ''' the lookup gives Nothing, which becomes 0 for the Integer, so the filter then matches only
    ''' commissions whose КодКомплекснойФК is 0.
    ''' </summary>
    Private Sub gvSpec_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs) Handles gvSpec.FocusedRowChanged
        Dim FID_FK As Integer = 0
        Dim ind As Integer = 0
        FID_FK = GetActivFK(ind)?("Код")
        gvComis.ActiveFilterString = "КодКомплекснойФК = '" & FID_FK & "'"
        gvComis.RefreshData()

        gvComis.ExpandAllGroups()
    End Sub


    ''' <summary>
    ''' Starts a new commission for the focused КомплексныеФК and creates its first member through
    ''' AddMember.
    ''' </summary>
    Public Sub AddSpecComis()
        Dim id As Integer = 0
        Dim FK As КомплексныеФКRow = GetActivFK(id)

        If FK Is Nothing Then
            MessageBox.Show("Не выбрана специальная форма контроля, для которой нужно добавить комиссию", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Rows with Тип = 1 are refused with the message shown. A null Тип is allowed.
        If Not FK.IsТипNull AndAlso FK.Тип = 1 Then
            MessageBox.Show("Создание комиссий для специальных форм контроля с типом 'Государственный экзамен' не предусмотрено." & vbNewLine & _
                            " Для этих целей воспользуйтесь вкладкой ГИА.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' The new commission number is the count of distinct existing numbers plus one; for
        ' example, existing commissions 1 and 2 give 3. This depends on the numbers staying
        ' contiguous, which DelSpecComis keeps by renumbering.
        Dim dv As New DataView(RUP.PlanDS.КомплексныеКомиссии, "КодКомплекснойФК = " & FK.Код, "", DataViewRowState.CurrentRows)
        AddMember(FK.Код, dv.ToTable(True, "НомерКомиссии").Rows.Count + 1)
    End Sub

    Public Sub EditSpecComis()

    End Sub

    ''' <summary>
    ''' Deletes a whole commission, meaning every member row with the same КодКомплекснойФК and
    ''' НомерКомиссии, and then closes the gap in the numbering.
    ''' </summary>
    Public Sub DelSpecComis()
        If gvComis.RowCount = 0 Then Return

        Dim DR As DataRow = gvComis.GetFocusedDataRow
        ' The type check rejects a focused row that is not a КомплексныеКомиссииRow, and a Nothing
        ' row is rejected too, with the same "Не выбрана комиссия" message.
        If DR IsNot Nothing AndAlso DR.GetType.Equals(GetType(КомплексныеКомиссииRow)) Then
            If MessageBox.Show("Вы действительно хотите удалить выбранную комиссию?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If

            Dim cID As Integer = DR("КодКомплекснойФК")
            Dim ncom As Integer = DR("НомерКомиссии")

            Dim drr As DataRow() = RUP.PlanDS.КомплексныеКомиссии.Select("КодКомплекснойФК = " & cID & " AND НомерКомиссии = " & ncom)
            ' Deletes from the end of the array. The rows were already selected, so deleting does
            ' not shift the items still to be visited.
            For i As Integer = drr.Length - 1 To 0 Step -1
                drr(i).Delete()
            Next

            'Нумеруем оставшиеся комиссии вниз
            drr = RUP.PlanDS.КомплексныеКомиссии.Select("КодКомплекснойФК = " & cID & " AND НомерКомиссии > " & ncom)
            For Each drow As КомплексныеКомиссииRow In drr
                drow.НомерКомиссии -= 1
            Next
        Else
            MessageBox.Show("Не выбрана комиссия", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Adds one more member to the commission of the focused commission row, keeping its
    ''' КодКомплекснойФК and НомерКомиссии.
    ''' </summary>
    Public Sub AddComisMember()
        If gvComis.RowCount = 0 Then Return

        Dim DR As DataRow = gvComis.GetFocusedDataRow
        If DR IsNot Nothing AndAlso DR.GetType.Equals(GetType(КомплексныеКомиссииRow)) Then
            AddMember(DR("КодКомплекснойФК"), DR("НомерКомиссии"))
        Else
            MessageBox.Show("Не выбрана комиссия", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Creates one commission member row with the commission-member work kind. A zero IDCtrl adds
    ''' nothing.
    ''' </summary>
    Private Sub AddMember(ByVal IDCtrl As Integer, ncomis As Integer)
        If IDCtrl = 0 Then Return
        Dim nr As КомплексныеКомиссииRow = RUP.PlanDS.КомплексныеКомиссии.NewКомплексныеКомиссииRow
        nr.КодКомплекснойФК = IDCtrl
        nr.КодВидаРабот = SOLBEFEN.Global.ViewWorks.Аттест_комиссия_члены_комиссии
        ' Members are numbered within their commission by counting the existing rows of the
        ' commission-member kind. For example, two existing members give "Член комиссии 3".
        nr.Наименование = "Член комиссии " & (RUP.PlanDS.КомплексныеКомиссии.Select("КодКомплекснойФК = " & IDCtrl & " AND НомерКомиссии = " & ncomis & " AND КодВидаРабот = " & SOLBEFEN.Global.ViewWorks.Аттест_комиссия_члены_комиссии).Length + 1).ToString
        nr.НомерКомиссии = ncomis
        Dim drs() As DataRow = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК = " & IDCtrl)
        ' The department is filled in only when the КомплексныеФК has exactly one discipline row
        ' that has a КодСтроки. It is then taken from that plan line; otherwise it is left empty
        ' for the user.
        If drs.Length = 1 AndAlso Not drs(0).IsNull("КодСтроки") Then
            nr("КодКафедры") = RUP.PlanDS.ПланыСтроки.FindByКод(GetValueIsDBNull(drs(0)("КодСтроки")))?("КодКафедры")
        End If
        ' The row is added only after every field is set, so grids bound to the table see it
        ' complete.
        RUP.PlanDS.КомплексныеКомиссии.AddКомплексныеКомиссииRow(nr)
    End Sub


    ''' <summary>
    ''' Handles clicks on data cells of all three views. A click on the Delete column removes the
    ''' focused row after confirmation. A click elsewhere in the discipline level moves focus back
    ''' to the parent КомплексныеФК row.
    ''' </summary>
    Private Sub Grid_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles gvSpec.Click, gvSpecDisc.Click, gvComis.Click
        Dim gv As GridView = TryCast(Sender, GridView)
        ' The event is declared as EventArgs but carries mouse coordinates. The implicit cast to
        ' DXMouseEventArgs gives access to them for the hit test.
        Dim ee As DXMouseEventArgs = e
        If gv.CalcHitInfo(ee.X, ee.Y).InRowCell Then
            Dim drr As DataRow = gv.GetFocusedDataRow
            If gv.FocusedColumn.FieldName = "Delete" Then
                ' A КомплексныеФК must keep at least one discipline, so deleting its last
                ' discipline row is refused. The view is recognised by its Name string.
                If gv.Name = "gvSpecDisc" AndAlso RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК = " & drr("КодКомплекснойФК").ToString).Length <= 1 Then
                    MessageBox.Show("Удаление выбранного объекта невозможно! Специальная форма контроля должна содержать хотя бы одну дисциплину.", "Отмена", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf MessageBox.Show("Вы действительно хотите удалить объект?", "Подтверждение", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                    drr.Delete()
                End If

            Else
                If gv.Name = "gvSpecDisc" Then
                    ' SourceRowHandle of the focused detail view is the handle of its master row.
                    ' Focusing that row in gvSpec also fires gvSpec_FocusedRowChanged, which
                    ' refilters the commissions.
                    Dim ihrowhandle = gv.GridControl.FocusedView.SourceRowHandle
                    gv.GridControl.FocusedView = gvSpec
                    gvSpec.FocusedRowHandle = ihrowhandle
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For every КомплексныеФК of the plan, removes the discipline rows whose КодООП is rejected by
    ''' DefFilterOOPCode for that КомплексныеФК's own КодООП. A КомплексныеФК left with no
    ''' discipline rows is deleted as well.
    ''' </summary>
    Public Sub AutoChangeProfileFK()
        Dim DR As DataRow() = RUP.PlanDS.КомплексныеФК.Select("КодПлана=" & RUP.MyPlanRow("Код"))
        Dim drr As DataRow() = Nothing

        ' Iterates backwards because rows of DR may be deleted during the loop.
        For j As Integer = DR.Length - 1 To 0 Step -1

            Dim dv As New DataView(RUP.PlanDS.Строки_КомплексныеФК, "КодКомплекснойФК=" & DR(j)("Код") & " AND NOT (КодООП is Null OR IsNull(КодООП,0)=" & GetValueIsDBNull(RUP.MyPlanRow("КодООП")) & ")", "", DataViewRowState.CurrentRows)
            dv.ToTable(True, "КодООП")


            drr = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК=" & DR(j)("Код") & " AND NOT " & RUP.DefFilterOOPCode("КодООП", GetValueIsDBNull(DR(j)("КодООП"))))
            For i As Integer = drr.Length - 1 To 0 Step -1
                drr(i).Delete()
            Next
            drr = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК=" & DR(j)("Код"))
            If drr.Length = 0 Then
                DR(j).Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves КомплексныеФК rows of the plan to profile ID_OOP, or to no profile when it is 0. ID_FK
    ''' = 0 means every КомплексныеФК of the plan. A row that cannot be moved is deleted when the
    ''' target equals its current profile or its current profile is also invalid; otherwise it is
    ''' kept as it is.
    ''' </summary>
    Public Sub ChangeProfileFK(ID_FK As Integer, ID_OOP As Integer)
        Dim DR As DataRow() = RUP.PlanDS.КомплексныеФК.Select("КодПлана=" & RUP.MyPlanRow("Код") & If(ID_FK = 0, "", " AND КодКомплекснойФК = " & ID_FK))


        For j As Integer = DR.Length - 1 To 0 Step -1
            If CheckCorrectOOP(DR(j)("Код"), ID_OOP) Then
                DR(j)("КодООП") = If(ID_OOP = 0, DBNull.Value, ID_OOP)
            ElseIf GetValueIsDBNull(ID_OOP) = GetValueIsDBNull(DR(j)("КодООП")) OrElse Not CheckCorrectOOP(DR(j)("Код"), GetValueIsDBNull(DR(j)("КодООП"))) Then
                DeleteFK(DR(j)("Код"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' True only when the КомплексныеФК has at least one discipline row and each of them fits
    ''' ID_OOP. For ID_OOP 0 or the plan's own КодООП, a row must have a null КодООП or the plan's
    ''' КодООП. For any other ID_OOP, the row's КодООП may also equal ID_OOP. For example, with plan
    ''' profile 5 and ID_OOP 7, rows with 5, 7 or null pass and a row with 9 fails.
    ''' </summary>
    Private Function CheckCorrectOOP(ID_FK As Integer, ID_OOP As Integer) As Boolean
        Dim DRR() As DataRow = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК=" & ID_FK)

        If DRR.Length = 0 Then Return False

        For Each RCFK As Строки_КомплексныеФКRow In DRR
            If ID_OOP = 0 OrElse ID_OOP = GetValueIsDBNull(RUP.MyPlanRow("КодООП")) Then
                If Not IsDBNull(RCFK("КодООП")) And GetValueIsDBNull(RCFK("КодООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП")) Then Return False
                Continue For
            End If
            'Добавили проверку, выше нашли строку, относящуюся к дисциплине план, проверяем, если в строке присутствутет
            'ОПОП, то она должна быть тем же, что и у плана 
            If Not IsDBNull(RCFK("КодООП")) And GetValueIsDBNull(RCFK("КодООП")) <> GetValueIsDBNull(RUP.MyPlanRow("КодООП")) And GetValueIsDBNull(RCFK("КодООП")) <> ID_OOP Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Checks the КомплексныеФК rows whose profile (null taken as 0) is in Profs, or all of the
    ''' plan's rows when Profs is empty. For example, Profs {0, 3} gives "IsNull(КодООП, 0) IN (0,
    ''' 3)". Each invalid row is moved to the first OOPs entry that differs from its profile and
    ''' fits its disciplines; rows with no such entry are deleted.
    ''' </summary>
    Public Sub CheckProfileFK(Profs() As Integer, ParamArray OOPs() As Integer)
        Dim all As String = ""
        For i As Integer = 0 To Profs.Length - 1
            all += (If(all = "", "", ", ")) & Profs(i).ToString
        Next

        Dim DR As DataRow() = RUP.PlanDS.КомплексныеФК.Select("КодПлана=" & RUP.MyPlanRow("Код") & If(all = "", "", " AND IsNull(КодООП, 0) IN (" & all & ")"))
        Dim bChange As Boolean = False

        For j As Integer = DR.Length - 1 To 0 Step -1
            If CheckCorrectOOP(DR(j)("Код"), GetValueIsDBNull(DR(j)("КодООП"))) = False Then
                ' Reset for each row, so a move made for one row does not stop the deletion of the
                ' next.
                bChange = False
                If OOPs.Length > 0 Then
                    For Each oop As Integer In OOPs
                        If GetValueIsDBNull(oop) <> GetValueIsDBNull(DR(j)("КодООП")) AndAlso CheckCorrectOOP(DR(j)("Код"), oop) Then
                            DR(j)("КодООП") = SetValueIsDBNull(oop)
                            bChange = True
                            Exit For
                        End If
                    Next
                End If
                If Not bChange Then
                    DeleteFK(DR(j)("Код"))
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Deletes every КомплексныеФК of the plan that belongs to profile IDProfil. It goes backwards
    ''' for the same reason as the loops above.
    ''' </summary>
    Public Sub DeleteProfileFK(IDProfil As Integer)
        Dim dr = RUP.PlanDS.КомплексныеФК.Select("КодПлана=" & RUP.MyPlanRow("Код") & " and КодООП=" & IDProfil)
        For i As Integer = dr.Length - 1 To 0 Step -1
            dr(i).Delete()
        Next
    End Sub
    ''' <summary>
    ''' The null-conditional call makes an unknown code a no-op.
    ''' </summary>
    Private Sub DeleteFK(ID_FK As Integer)

        RUP.PlanDS.КомплексныеФК.FindByКод(ID_FK)?.Delete()

    End Sub
#End Region

#Region "Печать"

    ''' <summary>
    ''' Adds a thin merged spacer row and then a gray column-header row for a КомплексныеФК block. d
    ''' shifts the course column: d = 0 puts Курс in column 6 and Семестр in column 7, and d = 1
    ''' (plans with sessions) widens the name to columns 2–6, puts Курс in column 7 and leaves out
    ''' Семестр.
    ''' </summary>
    Private Sub CreateHeaderFK(ByVal gr As Grid, ByVal d As Integer)
        With gr
            .Rows = .Rows + 1
            .Range(.Rows - 1, 1, .Rows - 1, .Cols - 1).Merge()
            .Row(.Rows - 1).Height = 5


            Dim irow As Integer = CreateRowFK(gr, d)

            .Range(irow, 1, irow, 7).BackColor = Color.LightGray
            .Cell(irow, 2).Alignment = AlignmentEnum.CenterMiddle
            .Cell(irow, 1).Text = "Вид"
            .Cell(irow, 2).Text = "Наименование"
            .Cell(irow, 6 + d).Text = "Курс"

            If d = 0 Then
                .Cell(irow, 7).Text = "Семестр"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends a bold, fully bordered row and returns its index. Columns 2 to 5+d are merged for
    ''' the name, and every column except the name is centred. Both the header row and the
    ''' КомплексныеФК data row use it, so they share one layout.
    ''' </summary>
    Private Function CreateRowFK(ByVal gr As Grid, ByVal d As Integer) As Integer
        With gr
            .Rows = .Rows + 1
            Dim irow As Integer = .Rows - 1

            .Range(irow, 2, irow, 5 + d).Merge()
            .Cell(irow, 2).WrapText = True

            .Range(irow, 1, irow, 7).Font = New Font("Arial", 10, FontStyle.Bold)
            .Range(irow, 1, irow, 7).Borders(EdgeEnum.AllEdges) = LineStyleEnum.Thin

            For i As Integer = 1 To 7
                If i <> 2 Then .Cell(irow, i).Alignment = AlignmentEnum.CenterMiddle
            Next

            Return irow
        End With
    End Function


    ''' <summary>
    ''' Appends an italic discipline row. Column 1 has no font or border, which sets it visually
    ''' under its КомплексныеФК row. The merge matches CreateRowFK, so course and semester line up
    ''' with the parent.
    ''' </summary>
    Private Function CreateRowFKD(ByVal gr As Grid, ByVal d As Integer) As Integer
        With gr
            .Rows = .Rows + 1
            Dim irow As Integer = .Rows - 1

            .Range(irow, 2, irow, 5 + d).Merge()
            .Cell(irow, 2).WrapText = True

            .Range(irow, 2, irow, 7).Font = New Font("Arial", 10, FontStyle.Italic)
            .Range(irow, 2, irow, 7).Borders(EdgeEnum.AllEdges) = LineStyleEnum.Thin

            For i As Integer = 3 To 7
                .Cell(irow, i).Alignment = AlignmentEnum.CenterMiddle
            Next

            Return irow
        End With
    End Function

    ''' <summary>
    ''' Adds a spacer row and the gray header of a commission table. Column 2 holds the work-kind
    ''' icon and has no header text, and column 5 uses the stud_ label.
    ''' </summary>
    Private Sub CreateHeaderComis(ByVal gr As Grid)
        With gr
            .Rows = .Rows + 1
            .Range(.Rows - 1, 1, .Rows - 1, .Cols - 1).Merge()
            .Row(.Rows - 1).Height = 5

            Dim irow As Integer = CreateRowComis(gr)

            .Range(irow, 2, irow, 7).Font = New Font("Arial", 10, FontStyle.Bold)
            .Range(irow, 2, irow, 7).BackColor = Color.LightGray

            .Cell(irow, 3).Alignment = AlignmentEnum.CenterMiddle
            .Cell(irow, 3).Text = "Наименование"
            .Cell(irow, 4).Text = "Кафедра"
            .Cell(irow, 5).Text = stud_
            .Cell(irow, 6).Text = "Норматив"
            .Cell(irow, 7).Text = "Часов"
        End With
    End Sub

    ''' <summary>
    ''' Appends a commission row and returns its index. With isGr it becomes a caption row merged
    ''' across columns 2–7 in bold italic; otherwise the columns other than the name are centred.
    ''' </summary>
    Private Function CreateRowComis(ByVal gr As Grid, Optional isGr As Boolean = False) As Integer
        With gr
            .Rows = .Rows + 1
            Dim irow As Integer = .Rows - 1

            .Cell(irow, 3).WrapText = True

            .Range(irow, 2, irow, 7).Font = New Font("Arial", 10)
            .Range(irow, 2, irow, 7).Borders(EdgeEnum.AllEdges) = LineStyleEnum.Thin

            If isGr Then
                .Range(irow, 2, irow, 7).Merge()
                .Cell(irow, 2).Alignment = AlignmentEnum.TopLeft
                .Cell(irow, 2).FontBold = True
                .Cell(irow, 2).FontItalic = True
            Else
                For i As Integer = 2 To 7
                    If i <> 3 Then .Cell(irow, i).Alignment = AlignmentEnum.CenterMiddle
                Next
            End If
            .Column(2).Width = 0
            Return irow
        End With
    End Function

    ''' <summary>
    ''' Prints zero as an empty cell, matching how the grids hide zeros.
    ''' </summary>
    Public Sub SetValueInCell(ByVal cell As Cell, ByVal iVal As Single)
        cell.Text = If(iVal <> 0, iVal.ToString, "")
    End Sub

    ''' <summary>
    ''' Builds the report in a fresh FlexCell Grid. CopyT 1 exports to Excel and CopyT 2 exports to
    ''' PDF, both to fileSheetName; any other value previews or prints, depending on flagPreview.
    ''' </summary>
    Public Sub Print(Optional flagPreview As Boolean = True, Optional CopyT As Integer = 0, Optional fileSheetName As String = "")
        Dim gr As New Grid
        Dim drr As DataRow() = Nothing
        Dim curcomis As Integer = 0
        ' A 1 here shifts the course column one place right and drops the semester column.
        ' CreateHeaderFK, CreateRowFK and CreateRowFKD all take it.
        Dim curdelta As Integer = If(RUP.CountS = 0, 0, 1)

        With gr
            .Rows = 1
            .Cols = 8
            Dim myRow As Integer = 0
            ' Registers the work-kind icons under their codes before any row uses them. SetImage
            ' later refers to them by that code as a string.
            FillImages(gr)

            .Column(1).Width = 50
            .Column(2).Width = 20

            .Column(3).Width = 500

            .Column(4).Width = 70
            .Column(5).Width = 70
            .Column(6).Width = 90
            .Column(7).Width = 70

            ' Uses the same plan and profile filter as FillData, ordered by course, so the report
            ' lists the same КомплексныеФК rows as the grid.
            Dim drfk() As DataRow = RUP.PlanDS.КомплексныеФК.Select("КодПлана = " & RUP.MyPlanRow.Код & " AND " & RUP.DefFilterOOPCode("КодООП", 0), "Курс ASC")
            For Each rfk As КомплексныеФКRow In drfk
                CreateHeaderFK(gr, curdelta)
                myRow = CreateRowFK(gr, curdelta)

                'Вид
                .Cell(myRow, 1).Text = RUP.PlanDS.СправочникВидыРабот.FindByКод(GetValueIsDBNull(rfk("КодВидаРабот")))?("Аббревиатура")
                'Наименование
                .Cell(myRow, 2).Text = rfk.Наименование

                'Курс
                If Not rfk.IsКурсNull Then
                    SetValueInCell(.Cell(myRow, 6 + curdelta), rfk.Курс)
                End If

                'Семестр
                If RUP.CountS = 0 AndAlso Not rfk.IsСеместрNull Then
                    SetValueInCell(.Cell(myRow, 7), rfk.Семестр)
                End If
                .Row(myRow).AutoFit()

                ' The disciplines of the КомплексныеФК are printed in Индекс order under its row.
                Dim drdcs() As DataRow = RUP.PlanDS.Строки_КомплексныеФК.Select("КодКомплекснойФК = " & rfk.Код, "Индекс ASC")
                For Each rcfk As Строки_КомплексныеФКRow In drdcs
                    myRow = CreateRowFKD(gr, curdelta)

                    .Cell(myRow, 2).Text = STrim(rcfk("Индекс")) & " " & STrim(rcfk("Наименование"))

                    'Курс
                    If Not rcfk.IsКурсNull Then
                        SetValueInCell(.Cell(myRow, 6 + curdelta), rcfk.Курс)
                    End If

                    'Семестр
                    If RUP.CountS = 0 AndAlso Not rcfk.IsСеместрNull Then
                        SetValueInCell(.Cell(myRow, 7), rcfk.Семестр)
                    End If
                    .Row(myRow).AutoFit()
                Next
                ' Reset for each КомплексныеФК so that its first commission always gets a caption
                ' row. Commission numbers start at 1 because AddSpecComis numbers from the count
                ' plus one.
                curcomis = 0

                drr = RUP.PlanDS.КомплексныеКомиссии.Select("КодКомплекснойФК = " & rfk.Код, "НомерКомиссии ASC")
                If drr.Length > 0 Then
                    CreateHeaderComis(gr)
                    For Each rcomis As КомплексныеКомиссииRow In drr
                        ' The rows are sorted by НомерКомиссии, so a change of number marks the
                        ' start of the next commission and a "Комиссия N" caption row is written
                        ' before its members.
                        If curcomis <> rcomis.НомерКомиссии Then
                            CreateRowComis(gr, True)
                            If Not rcomis.IsНомерКомиссииNull Then
                                .Cell(.Rows - 1, 2).Text = "Комиссия " & rcomis.НомерКомиссии
                            End If
                            curcomis = rcomis.НомерКомиссии
                        End If
                        myRow = CreateRowComis(gr)
                        'Вид работы
                        If Not rcomis.IsКодВидаРаботNull Then
                            .Cell(myRow, 2).SetImage(rcomis.КодВидаРабот.ToString)
                        End If
                        'Наименование
                        .Cell(myRow, 3).Text = rcomis.Наименование
                        'Кафедра
                        If rcomis.КафедрыRow IsNot Nothing Then
                            SetValueInCell(.Cell(myRow, 4), rcomis.КафедрыRow.Номер)
                        End If

                        If Not rcomis.IsКоличествоСтудентовNull Then
                            SetValueInCell(.Cell(myRow, 5), rcomis.КоличествоСтудентов)
                        End If
                        If Not rcomis.IsНормативNull Then
                            .Cell(myRow, 6).Text = If(rcomis.Норматив = 0, stud_name, "на подгруппу")
                        End If
                        If Not rcomis.IsЧасовNull Then
                            SetValueInCell(.Cell(myRow, 7), rcomis.Часов)
                        End If
                        .Row(myRow).AutoFit()
                    Next
                End If

            Next

            ' Tries to select the system default printer. A failure here, for example when no
            ' printer is installed, is ignored and the grid keeps its own setting.
            Try
                Dim DefPrint As New PrinterSettings
                .PageSetup.PrinterName = DefPrint.PrinterName
            Catch
            End Try


            If PS Is Nothing Then
                With .PageSetup
                    .Landscape = True
                    .TopMargin = 1.1
                    .BottomMargin = 1
                    .LeftMargin = 1
                    .RightMargin = 1
                    .HeaderMargin = 0.65
                End With
            Else
                CopyPropObj(PS, .PageSetup)
            End If

            .PageSetup.LeftHeader = If(RUP.EduSPO_NPO, "КОМПЛЕКСНЫЕ   ", "СПЕЦ.    ") & RUP.RUPInfoForPrint(False, True)
            ' When the settings ask for it, all header and footer texts are cleared, including the
            ' LeftHeader just set.
            If RUP.Settings.Print.HideHeaderFooter Then
                .PageSetup.LeftHeader = ""
                .PageSetup.CenterHeader = ""
                .PageSetup.RightHeader = ""
                .PageSetup.LeftFooter = ""
                .PageSetup.CenterFooter = ""
                .PageSetup.RightFooter = ""
            End If

            If CopyT = 1 Then
                .ExportToExcel(CorPath(fileSheetName), True)
            ElseIf CopyT = 2 Then
                .ExportToPDF(CorPath(fileSheetName))
            ElseIf flagPreview Then
                .PrintPreview()
                ' Keeps the page setup after the preview, so the next Print starts from what the
                ' user chose there.
                PS = .PageSetup
            Else
                .Print()
            End If

        End With
    End Sub


    ''' <summary>
    ''' Estimates the height of rows that show Наименование by word-wrapping its display text. Each
    ''' line starts at an offset of 36 pixels, and each word adds its measured width plus one space,
    ''' except the last word. A word that does not fit starts a new line. The height is rows × 20
    ''' minus 5 per extra line, so 1, 2 and 3 lines give 20, 35 and 50, and the result is never less
    ''' than the default height.
    ''' </summary>
    Private Sub Grid_CalcRowHeight(sender As Object, e As RowHeightEventArgs) Handles gvSpec.CalcRowHeight, gvSpecDisc.CalcRowHeight, gvComis.CalcRowHeight
        If e.RowHandle < 0 Then Return
        Dim gr As GridView = TryCast(sender, GridView)
        Dim dr As DataRow = gr.GetDataRow(e.RowHandle)
        Dim rsub As Integer = 5
        Dim f As Font = Nothing

        For Each col As GridColumn In gr.VisibleColumns
            If col.FieldName = "Наименование" Then
                f = col.AppearanceCell.Font
                Dim ss As String() = gr.GetRowCellDisplayText(e.RowHandle, col).Split(" "c)
                Dim filled As Single = 36
                Dim rows As Integer = 1

                Dim w As Single = gr.GetViewInfo.GInfo.Graphics.MeasureString(" ", f).Width

                For i As Integer = 0 To ss.Length - 1
                    If filled + gr.GetViewInfo.GInfo.Graphics.MeasureString(ss(i), f).Width + If(i = ss.Length - 1, 0, w) <= col.Width Then
                        filled += gr.GetViewInfo.GInfo.Graphics.MeasureString(ss(i), f).Width + If(i = ss.Length - 1, 0, w)
                    Else
                        rows += 1
                        filled = 36 + gr.GetViewInfo.GInfo.Graphics.MeasureString(ss(i), f).Width + If(i = ss.Length - 1, 0, w)
                    End If
                Next
                e.RowHeight = Math.Max(rows * 20 - rsub * (rows - 1), e.RowHeight)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws cells by hand. The Delete column gets a 16×16 cross centred vertically. In gvComis,
    ''' КодВидаРабот gets the icon of its work kind at the right edge. Handled = True skips the
    ''' default painting, so these cells show only the icon, and a kind outside the five listed
    ''' stays blank.
    ''' </summary>
    Private Sub fDGrid_CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Handles gvSpec.CustomDrawCell, gvSpecDisc.CustomDrawCell, gvComis.CustomDrawCell
        Dim Grid As GridView = TryCast(sender, GridView)

        Dim dr As DataRow = Grid.GetDataRow(e.RowHandle)

        If e.Column.FieldName = "Delete" Then
            e.Graphics.DrawImage(My.Resources.cross, New Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
            e.Handled = True
        ElseIf e.Column.FieldName = "КодВидаРабот" And Grid.Equals(gvComis) Then
            Dim vv As Object = dr(e.Column.FieldName)
            If vv = SOLBEFEN.Global.ViewWorks.Председательство_в_АЭК Then
                e.Graphics.DrawImage(My.Resources.Favourites, New Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
            ElseIf vv = SOLBEFEN.Global.ViewWorks.Протоколирование Then
                e.Graphics.DrawImage(My.Resources.page_white_stack, New Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
            ElseIf vv = SOLBEFEN.Global.ViewWorks.Аттест_комиссия_члены_комиссии Then
                e.Graphics.DrawImage(My.Resources.user, New Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
            ElseIf vv = SOLBEFEN.Global.ViewWorks.Рецензирование Then
                e.Graphics.DrawImage(My.Resources.eye, New Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
            ElseIf vv = SOLBEFEN.Global.ViewWorks.Секретаря_ГИА Then
                e.Graphics.DrawImage(My.Resources.secretary, New Rectangle(e.Bounds.X + e.Bounds.Width - 16, e.Bounds.Y + e.Bounds.Height / 2 - 8, 16, 16))
            End If

            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The keys are the work-kind codes, which Print passes to SetImage. These five must stay in
    ''' step with the commission lookup filter in RunDesigner.
    ''' </summary>
    Private Sub FillImages(gr As Grid)
        gr.Images.Add(My.Resources.Favourites, ViewWorks.Председательство_в_АЭК)
        gr.Images.Add(My.Resources.page_white_stack, ViewWorks.Протоколирование)
        gr.Images.Add(My.Resources.user, ViewWorks.Аттест_комиссия_члены_комиссии)
        gr.Images.Add(My.Resources.eye, ViewWorks.Рецензирование)
        gr.Images.Add(My.Resources.secretary, ViewWorks.Секретаря_ГИА)
    End Sub


    ''' <summary>
    ''' Shows zero as blank in both views. Наименование is text, and Норматив 0 is a real choice
    ''' (stud_name), so both are excluded.
    ''' </summary>
    Private Sub Grid_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles gvSpec.CustomColumnDisplayText, gvComis.CustomColumnDisplayText
        If e.Column.FieldName <> "Наименование" And e.Column.FieldName <> "Норматив" Then
            If Not IsDBNull(e.Value) AndAlso e.Value = 0 Then e.DisplayText = ""
        End If
    End Sub

    Private Sub gvComis_CustomDrawGroupRow(sender As Object, e As RowObjectCustomDrawEventArgs) Handles gvComis.CustomDrawGroupRow
        Dim gi As GridGroupRowInfo = TryCast(e.Info, GridGroupRowInfo)
        ' Group rows at level 1 are captioned "Комиссия N" in place of the default
        ' column-and-value text.
        If gi IsNot Nothing AndAlso gi.Level = 1 Then 'проверка на уровень группы
            gi.GroupText = "Комиссия " & gi.GroupValueText
        End If
    End Sub

    ''' <summary>
    ''' Clears an editor that opens on "0", so the user types into an empty box. The validator turns
    ''' an empty value back into DBNull.
    ''' </summary>
    Private Sub gvComis_ShownEditor(sender As Object, e As EventArgs) Handles gvSpec.ShownEditor, gvComis.ShownEditor
        Dim gv As GridView = TryCast(sender, GridView)
        If Not gv Is Nothing AndAlso Not gv.ActiveEditor Is Nothing Then
            If gv.ActiveEditor.Text = "0" Then gv.ActiveEditor.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Renaming a КомплексныеФК changes the lookup text in gvComis, so that view is redrawn.
    ''' </summary>
    Private Sub gvSpec_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles gvSpec.CellValueChanged
        If e.Column.FieldName = "Наименование" Then
            gvComis.RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Opens an edit on the row so the value can be rolled back. For the two check columns it
    ''' inverts the stored flag, with DBNull becoming False, and commits at once with
    ''' UpdateCurrentRow, so each click toggles the value in the dataset.
    ''' </summary>
    Private Sub gvSpec_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles gvSpec.CellValueChanging
        Dim gv As GridView = TryCast(sender, GridView)
        'Запоминаем текущее значение, на случай отката значения для LookUp таблиц
        Dim drf As DataRow = gv.GetDataRow(e.RowHandle)
        If drf IsNot Nothing Then drf.BeginEdit()
        'Отметка не использовтаь значение и таблице
        If e.Column.FieldName = "NoUseInNagrFKinPlan" Then
            If Not IsDBNull(drf("NoUseInNagrFKinPlan")) Then
                drf("NoUseInNagrFKinPlan") = Not (drf("NoUseInNagrFKinPlan"))
            Else
                drf("NoUseInNagrFKinPlan") = False
            End If
            gv.UpdateCurrentRow()
        End If
        'Отметка не использовтаь значение и Суммы
        If e.Column.FieldName = "NotIncludeInSum" Then
            If Not IsDBNull(drf("NotIncludeInSum")) Then
                drf("NotIncludeInSum") = Not (drf("NotIncludeInSum"))
            Else
                drf("NotIncludeInSum") = False
            End If
            gv.UpdateCurrentRow()
        End If
    End Sub

#End Region

End Class
