' Lets the user assign plan rows to one department. Given a department row, the dialog shows a
' checkable copy of the plan's rows, filtered by object type. On OK it writes the choices back to
' both the plan rows and the module tables for each nesting level. Load builds the type list, then
' the copy table, then the filtered view. Later changes to the type checklist re-filter that copy
' and save the checked types into the settings. Without a department row, the grid just lists plan
' rows that have a discipline, and OK writes nothing.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN

Public Class DialogObjects
    Public RUP As CRUP
    Public PlanMod As CPlanModule  'Модуль текущего плана
    ''' <summary>
    ''' Working copy of the plan rows with an extra Select column. It is filled only when a
    ''' department row was given and otherwise stays Nothing.
    ''' </summary>
    Private dt As DataTable
    Private kafRow As dsSOLBEFEN.КафедрыRow

    Public Sub New(ByVal vRUP As CRUP, Optional vKafRow As dsSOLBEFEN.КафедрыRow = Nothing)
        InitializeComponent()
        RUP = vRUP
        kafRow = vKafRow
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Write-back happens only here, so Cancel leaves the plan untouched because grid edits
        ' went only into the copy in dt.
        If Not kafRow Is Nothing Then
            FixedKaf()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogObjects_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not kafRow Is Nothing Then
            CreateObjectTypeList()
            lblKafName.Text = kafRow.Номер & " - " & kafRow.Название
            GridDesigner()
            UpdateGridObjectList()
        Else
            Label1.Visible = False
            lblKafName.Visible = False
            ' No copy is made on this path, so the grid is bound straight to the plan rows, and
            ' the check-all buttons find dt Nothing and do nothing.
            Dim dv As New DataView(RUP.PlanDS.ПланыСтроки)
            dv.RowFilter = "[Дисциплина]<>''"
            With GridObjectList
                .GridControl.DataSource = dv
            End With
        End If
    End Sub

    Private Sub GridDesigner()
        Dim dv As New DataView(RUP.PlanDS.ПланыЦиклы)
        With LookUpEditBlockName
            .ShowHeader = False
            .ShowFooter = False
            .Columns.Add(New LookUpColumnInfo("Идентификатор"))
            .BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
            .NullText = ""
            .DataSource = dv
            .DisplayMember = "Идентификатор"
            .ValueMember = "Код"
        End With

        dt = Nothing
        ' A copy is used so that ticking Select does not change the plan until FixedKaf runs on
        ' OK.
        dt = RUP.PlanDS.ПланыСтроки.Copy

        dt.Columns.Add("Select", Type.GetType("System.Boolean"))
        dt.Columns("Select").DefaultValue = False

        ' Rows already assigned to this department start ticked, and the rest keep the False
        ' default.
        For Each _row As DataRow In dt.Rows
            If GetValueIsDBNull(_row("КодКафедры")) = kafRow.Код Then
                _row("Select") = True
            End If
        Next
        ' Resets the preset ticks to unchanged so the copy starts with no pending edits.
        dt.AcceptChanges()

        'Sort by asc
        GridObjectList.Columns("Порядок").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
    End Sub

    Private Sub CreateObjectTypeList()
        Dim svType As New List(Of String)

        'формируем список видов объекта
        With mchkTypeObjects
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Clear()
            ' Modules and elective blocks start unchecked and the other types checked, but the
            ' saved settings below may override these defaults.
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add([Global].TypeObject.Module, "Модули", CheckState.Unchecked, True)
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add([Global].TypeObject.Discipline, "Дисциплины", CheckState.Checked, True)
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add([Global].TypeObject.Practic, "Практики", CheckState.Checked, True)
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add([Global].TypeObject.Controlling, "Контроль", CheckState.Checked, True)
            ' The elective label depends on TypeNameVB: 0 gives one wording, and any other value
            ' gives the other.
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add([Global].TypeObject.Elective, If(RUP.Settings.TypeNameVB = 0, "Блоки по выбору", "Элективные блоки"), CheckState.Unchecked, True)
            DirectCast(mchkTypeObjects.Edit, RepositoryItemCheckedComboBoxEdit).Items.Add([Global].TypeObject.GIA, "ГИА", CheckState.Checked, True)
            For Each it As DevExpress.XtraEditors.Controls.CheckedListBoxItem In DirectCast(.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items
                ' Only types that already have a key in VisibleTypeObject take a saved state, so
                ' the others keep the default set above.
                If RUP.Settings.VisibleTypeObject.ContainsKey(it.Value) Then it.CheckState = If(RUP.Settings.VisibleTypeObject(it.Value), CheckState.Checked, CheckState.Unchecked)
                If it.CheckState Then svType.Add(it.Description)
            Next
        End With
        mchkTypeObjects.EditValue = svType
    End Sub

    Private Sub UpdateGridObjectList()
        Dim _str As String = ""
        Dim _HintText As String = "" 'tool tip text
        With mchkTypeObjects
            For Each it As DevExpress.XtraEditors.Controls.CheckedListBoxItem In DirectCast(.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items
                If it.CheckState Then
                    ' Builds a comma-separated list of the numeric values of the checked types,
                    ' for use in the IN clause below.
                    _str &= If(_str = "", "", ", ") & Int(it.Value)
                    _HintText &= If(_HintText = "", "", "; ") & it.Description
                End If
                ' Saves each item's checked state back to the settings, but only for types that
                ' already have a key there.
                If RUP.Settings.VisibleTypeObject.ContainsKey(it.Value) Then RUP.Settings.VisibleTypeObject(it.Value) = it.CheckState = CheckState.Checked
            Next
        End With
        mchkTypeObjects.Hint = _HintText
        ' With nothing checked the list becomes (0), which keeps the IN clause valid. Two checked
        ' types with values a and b give " (a, b)".
        _str = If(_str <> "", " (" & _str & ")", " (0)")
        Dim dv As New DataView(dt)
        ' Rows with an empty discipline name are hidden whatever types are checked.
        dv.RowFilter = "[Дисциплина]<>'' and [ТипОбъекта] in " & _str
        With GridObjectList
            .GridControl.DataSource = dv
        End With
    End Sub

    ''' <summary>
    ''' Фиксируем дисциплины за кафедрой
    ''' </summary>
    Private Sub FixedKaf()
        'Устанавливаем связь "дисциплина" - "кафедра"
        For Each _rowD As DataRow In dt.Rows
            ' Each copy row is matched to the live plan row by its Код key, and copy rows with no
            ' match in the plan are skipped.
            Dim _r = RUP.PlanDS.ПланыСтроки.FindByКод(_rowD("Код"))
            'Если элемент найден в плане
            If Not _r Is Nothing Then
                If Not IsDBNull(_rowD("Select")) AndAlso _rowD("Select") Then
                    ' Ticked rows take this department even if another department held them. The
                    ' same code is written to the Kaf column of the module table for the row's
                    ' nesting level, so both stores agree.
                    _r.КодКафедры = kafRow.Код
                    'fix in RUP.ModulPlan
                    RUP.ModulPlan.Item(_r.УровеньВложения).Rows.Find(_rowD("Код"))("Kaf") = kafRow.Код
                Else
                    ' Unticked rows are cleared only if they currently belong to this department,
                    ' so other departments' assignments are left alone.
                    If GetValueIsDBNull(_r("КодКафедры")) = kafRow.Код Then
                        _r("КодКафедры") = DBNull.Value
                        'fix in RUP.ModulPlan
                        RUP.ModulPlan.Item(_r.УровеньВложения).Rows.Find(_rowD("Код"))("Kaf") = DBNull.Value
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub bbiCheckAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCheckAll.ItemClick
        If dt Is Nothing Then Exit Sub
        For Each _rowD As DataRow In dt.Rows
            ' Ticks every row in the copy, including rows hidden by the type filter, so all of
            ' them are assigned on OK.
            _rowD("Select") = True
        Next
    End Sub

    Private Sub bbiUncheckAll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiUncheckAll.ItemClick
        If dt Is Nothing Then Exit Sub
        For Each _rowD As DataRow In dt.Rows
            ' Unticks hidden rows too, so on OK every row held by this department loses that
            ' assignment.
            _rowD("Select") = False
        Next
    End Sub

    Private Sub mchkTypeObjects_EditValueChanged(sender As Object, e As EventArgs) Handles mchkTypeObjects.EditValueChanged
        UpdateGridObjectList()
    End Sub

    Private Sub GridObjectList_RowStyle(sender As Object, e As RowStyleEventArgs) Handles GridObjectList.RowStyle
        Dim row As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        If Not row Is Nothing Then
            ' Module and elective rows are painted light gray to set them apart from the other
            ' rows.
            If row("ТипОбъекта") = [Global].TypeObject.Module OrElse row("ТипОбъекта") = [Global].TypeObject.Elective Then
                e.Appearance.BackColor = Constants.cLightGray
            End If
        End If
    End Sub
End Class
