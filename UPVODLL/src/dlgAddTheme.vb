' Edits one section of a plan item (a ПланыРазделы row) and its periods (ПланыРазделыПериоды rows)
' on a private copy of the plan dataset, leaving the original untouched. Both constructors copy
' DesRup.RUP.PlanDS and accept changes on it, then set up the grid columns (GuiTuning) and fill
' the text boxes and period grid (Fill). The add, edit, delete and double-click handlers write
' into the copy through dlgAddPeriod, and a new section row is only created when its first period
' is added. Closing with OK checks the section name and that at least one period exists. The copy
' and its change state are exposed through Data and HasChanges.
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN

Public Class dlgAddTheme
    Private npi As NIRPlanItem = Nothing
    ''' <summary>
    ''' Row of the copied dataset, not the original; Nothing while a new section has no periods yet.
    ''' </summary>
    Private th As ПланыРазделыRow = Nothing
    Private DesRup As CGD_RUP = Nothing
    Private _Data As dsSOLBEFEN = Nothing
    ''' <summary>
    ''' The three display flags start from DesRup.DNIRAsp in GUITuning and are then toggled only
    ''' inside this dialog by the menu items.
    ''' </summary>
    Private ShowTrud As Boolean = False
    Private ShowSrok As Boolean = False
    Private ShowResults As Boolean = False
    Public ReadOnly Property Data() As dsSOLBEFEN
        Get
            Return _Data
        End Get
    End Property

    Public Sub New(ByVal pi As NIRPlanItem, ByVal DesRup As CGD_RUP)
        InitializeComponent()
        npi = pi
        Me.DesRup = DesRup
        _Data = DirectCast(DesRup.RUP.PlanDS.Copy, dsSOLBEFEN)
        ' Marking every copied row Unchanged makes HasChanges report only edits made in this
        ' dialog, and lets FormClosing treat a section in the Added state as one created here.
        Data.AcceptChanges()
        GUITuning()
        Fill()
    End Sub
    Public Sub New(ByVal th As NIRTheme, ByVal DesRup As CGD_RUP)
        InitializeComponent()
        npi = th.PlanItem
        Me.DesRup = DesRup
        _Data = DirectCast(DesRup.RUP.PlanDS.Copy, dsSOLBEFEN)
        Data.AcceptChanges()
        ' The section is looked up by key in the copy so that edits land there; if the key is not
        ' found, th stays Nothing and the dialog behaves as for a new section.
        Me.th = Data.ПланыРазделы.FindByКод(th.Theme.Код)
        GUITuning()
        Fill()
    End Sub
    Private ReadOnly Property Rup() As CRUP
        Get
            Return DesRup.RUP
        End Get
    End Property
    Public Function HasChanges() As Boolean
        Return Data.HasChanges()
    End Function
    Private Sub GUITuning()
        ShowTrud = DesRup.DNIRAsp.ShowTrud
        ShowSrok = DesRup.DNIRAsp.ShowSrok
        ShowResults = DesRup.DNIRAsp.ShowResults
        ShowTrudEx()
        ShowSrokEx()
        ShowResultsEx()
    End Sub
    Private Sub Fill()
        txtPI.Text = npi.PlanItem.Дисциплина
        ' Builds one label per distinct term of the plan item's hour rows: the course number when
        ' Rup.CountS > 0, otherwise the overall term index (Курс - 1) * CountI + Семестр passed to
        ' GetStrImestrNum, e.g. CountI = 2, Курс 2, Семестр 1 gives 3. Labels are sorted as
        ' strings.
        Dim ln = Linq.Enumerable.Distinct(Linq.Enumerable.Select(npi.PlanItem.GetПланыНовыеЧасыRows(), Function(ByVal h As ПланыНовыеЧасыRow) As String
                                                                                                           If (Rup.CountS > 0) Then
                                                                                                               Return h.Курс.ToString()
                                                                                                           Else
                                                                                                               Return Global.SOLBEFEN.[Global].GetStrImestrNum((h.Курс - 1) * Rup.CountI + h.Семестр)
                                                                                                           End If
                                                                                                       End Function)).OrderBy(Function(it) it).ToList()
        txtSem.Text = String.Join(",", ln)
        FillPeriods()
    End Sub
    Private Sub FillPeriods()
        If th Is Nothing Then Return
        txtTheme.Text = th.Наименование
        ' The view keeps only this section's periods, ordered by course then semester; CurrentRows
        ' hides deleted rows, and because the grid is bound to the view, rows added to the table
        ' appear without rebinding.
        Dim dv As New DataView(Data.ПланыРазделыПериоды, "КодРаздела=" & th.Код, "Курс, Семестр", DataViewRowState.CurrentRows)
        gcPeriods.DataSource = dv
    End Sub
    Private Sub tsbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        Dim dw As New dlgAddPeriod(DesRup, Data, th)
        If dw.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' An empty term selection adds nothing, so no section row is created either.
            If dw.Terms.Length = 0 Then Return
            If th Is Nothing Then
                ' The new section's Номер is one above the largest Номер in the whole table, not
                ' only this plan item's sections; the Max result goes through GetValueIsDBNull
                ' because Compute returns DBNull on an empty table.
                th = Data.ПланыРазделы.NewПланыРазделыRow()
                th.КодСтроки = npi.PlanItem.Код
                th.Наименование = txtTheme.Text
                th.Номер = Global.SOLBEFEN.[Global].GetValueIsDBNull(Data.ПланыРазделы.Compute("Max(Номер)", "")) + 1
                Data.ПланыРазделы.AddПланыРазделыRow(th)
                ' Rebinding is needed here because the view was never created while th was
                ' Nothing.
                FillPeriods()
            End If
            ' One period row per chosen term, all sharing the same results, labour values and
            ' dates from the dialog.
            dw.Terms.ToList().ForEach(Sub(curTerm As Term)
                                          Dim r = Data.ПланыРазделыПериоды.NewПланыРазделыПериодыRow()
                                          r.КодРаздела = th.Код
                                          r.Курс = curTerm.Course
                                          r.Семестр = curTerm.Semester
                                          r.Результаты = dw.Results
                                          r.ТрудоемкостьЗЕ = dw.ZE
                                          r.ТрудоемкостьЧасов = dw.Hours
                                          ' A date whose year is 2000 or earlier is stored as
                                          ' null, the same as no date; only years from 2001 on are
                                          ' kept.
                                          If dw.DBeg.HasValue Then
                                              If dw.DBeg.Value.Year > 2000 Then
                                                  r.СрокС = dw.DBeg.Value
                                              Else
                                                  r.SetСрокСNull()
                                              End If
                                          Else
                                              r.SetСрокСNull()
                                          End If
                                          If dw.DEnd.HasValue Then
                                              If dw.DEnd.Value.Year > 2000 Then
                                                  r.СрокПо = dw.DEnd.Value
                                              Else
                                                  r.SetСрокПоNull()
                                              End If
                                          Else
                                              r.SetСрокПоNull()
                                          End If
                                          Data.ПланыРазделыПериоды.AddПланыРазделыПериодыRow(r)
                                      End Sub)
        End If
    End Sub
    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        ' Only the first selected row is edited, even if several are selected.
        If gvPeriods.SelectedRowsCount = 0 Then
            MessageBox.Show("Выберите запись, которую хотите изменить")
            Return
        End If
        Dim r As ПланыРазделыПериодыRow = TryCast(gvPeriods.GetDataRow(gvPeriods.GetSelectedRows(0)), ПланыРазделыПериодыRow)
        If r Is Nothing Then
            MessageBox.Show("Выберите запись, которую хотите изменить")
            Return
        End If
        Edit(r)
    End Sub
    ''' <summary>
    ''' Course and semester of an existing row are left as they are; only the section link, results,
    ''' labour and dates are rewritten from the dialog. BeginDataUpdate/EndDataUpdate bracket the
    ''' field changes so the grid refreshes once.
    ''' </summary>
    Private Sub Edit(ByVal row As ПланыРазделыПериодыRow)
        Dim dw As New dlgAddPeriod(DesRup, Data, row)
        If dw.ShowDialog() = DialogResult.OK Then
            gvPeriods.BeginDataUpdate()
            row.КодРаздела = th.Код
            row.Результаты = dw.Results
            row.ТрудоемкостьЗЕ = dw.ZE
            row.ТрудоемкостьЧасов = dw.Hours
            If dw.DBeg.HasValue Then
                If dw.DBeg.Value.Year > 2000 Then
                    row.СрокС = dw.DBeg.Value
                Else
                    row.SetСрокСNull()
                End If
            Else
                row.SetСрокСNull()
            End If
            If dw.DEnd.HasValue Then
                If dw.DEnd.Value.Year > 2000 Then
                    row.СрокПо = dw.DEnd.Value
                Else
                    row.SetСрокПоNull()
                End If
            Else
                row.SetСрокПоNull()
            End If
            gvPeriods.EndDataUpdate()
        End If
    End Sub
    Private Sub tsbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDel.Click
        If gvPeriods.SelectedRowsCount = 0 Then
            MessageBox.Show("Выберите запись, которую хотите удалить")
            Return
        End If
        If MessageBox.Show("Вы действительно хотите удалить выбранные записи?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Deleting through the view removes rows added in this dialog outright and marks
            ' pre-existing rows Deleted in the copy, so they drop out of the CurrentRows view.
            gvPeriods.DeleteSelectedRows()
        End If
    End Sub

    Private Sub dlgAddTheme_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Checks run only for an OK close; any other close skips them.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Dim Theme As String = txtTheme.Text.Trim()
            If Theme = "" Then
                MessageBox.Show("Укажите наименование раздела", "Ошибка ввода", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                e.Cancel = True
                Return
            End If
            ' True only for a section that existed before the dialog opened, since AcceptChanges
            ' left such rows Unchanged.
            Dim bExistsTh As Boolean = (th IsNot Nothing AndAlso Not th.RowState = DataRowState.Added)
            If th IsNot Nothing AndAlso th.Наименование <> Theme Then
                th.Наименование = Theme
            End If
            ' With no periods, a pre-existing section may be deleted on confirmation and the
            ' dialog then closes with OK; for a new section, or if the user declines, the close is
            ' cancelled until a period is added.
            If gvPeriods.RowCount = 0 Then
                If bExistsTh AndAlso MessageBox.Show("Нет ни одного периода проведения. Хотите удалить текущий раздел? Иначе укажите хотя бы один период проведения", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    th.Delete()
                Else
                    MessageBox.Show("Укажите хотя бы один период проведения", "Ошибка ввода", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the current mouse position in grid client coordinates, so only double-clicks on a
    ''' data row open Edit; headers and empty space are ignored.
    ''' </summary>
    Private Sub gvPeriods_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gvPeriods.DoubleClick
        Dim gv As GridView = DirectCast(sender, GridView)
        Dim pt As System.Drawing.Point = gv.GridControl.PointToClient(System.Windows.Forms.Control.MousePosition)
        Dim cattr As GridHitInfo = gv.CalcHitInfo(pt)
        If cattr.InRow Then
            Dim r As ПланыРазделыПериодыRow = TryCast(gv.GetDataRow(cattr.RowHandle), ПланыРазделыПериодыRow)
            If r Is Nothing Then
                MessageBox.Show("Ошибка получения исходных данных периода изучения темы! Редактирование невозможно! Обратитесь к разработчикам")
                Return
            End If
            Edit(r)
        End If
    End Sub

    Private Sub tsmiShowTrud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiShowTrud.Click
        ShowTrud = Not ShowTrud
        ShowTrudEx()
    End Sub
    Private Sub tsmiShowSrok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiShowSrok.Click
        ShowSrok = Not ShowSrok
        ShowSrokEx()
    End Sub
    Private Sub tsmiShowResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiShowResults.Click
        ShowResults = Not ShowResults
        ShowResultsEx()
    End Sub
    Private Sub ShowTrudEx()
        tsmiShowTrud.Checked = ShowTrud
        bndTrud.Visible = ShowTrud
        ' The ZE band depends only on DNIRAsp.TrudMode = 0 and the plan not being IsWithoutZE, not
        ' on ShowTrud; the hours band and column take 100 px alone or 50 px when sharing the space
        ' with ZE.
        Dim bShowZE As Boolean = DesRup.DNIRAsp.TrudMode = 0 AndAlso (Not Rup.IsWithoutZE)
        bndZE.Visible = bShowZE
        bndHours.Visible = ShowTrud
        bndHours.Width = If(bShowZE, 50, 100)
        clHours.Width = If(bShowZE, 50, 100)
    End Sub
    Private Sub ShowSrokEx()
        tsmiShowSrok.Checked = ShowSrok
        bndSrok.Visible = ShowSrok
    End Sub
    Private Sub ShowResultsEx()
        tsmiShowResults.Checked = ShowResults
        bndResults.Visible = ShowResults
    End Sub

    ''' <summary>
    ''' Gathers every problem into one message, one per line, and marks the row invalid so the grid
    ''' does not accept the edit; years 2000 to 2100 inclusive pass, e.g. a start in 2101 with an
    ''' end in 2050 yields two lines: bad start date, and start after end.
    ''' </summary>
    Private Sub gvPeriods_ValidateRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.ValidateRowEventArgs) Handles gvPeriods.ValidateRow
        Dim r As ПланыРазделыПериодыRow = TryCast(gvPeriods.GetDataRow(e.RowHandle), ПланыРазделыПериодыRow)
        If r Is Nothing Then
            Return
        End If
        Dim dBeg As Date? = Nothing
        If Not r.IsСрокСNull Then
            dBeg = r.СрокС
        End If
        Dim dEnd As Date? = Nothing
        If Not r.IsСрокПоNull Then
            dEnd = r.СрокПо
        End If
        Dim msg As String = ""
        If dBeg.HasValue Then
            If dBeg.Value.Year < 2000 OrElse dBeg.Value.Year > 2100 Then
                msg = "Некорректная дата начала (дата ограничена 2000-2100 годами)! Исправьте значение"
            End If
        End If
        If dEnd.HasValue Then
            If dEnd.Value.Year < 2000 OrElse dEnd.Value.Year > 2100 Then
                msg &= If(msg = "", "", vbCrLf) & "Некорректная дата окончания (дата ограничена 2000-2100 годами)! Исправьте значение"
            End If
        End If
        ' The order check runs only when both dates are set, so a missing bound is never an error.
        If dBeg.HasValue AndAlso dEnd.HasValue AndAlso dBeg > dEnd Then
            msg &= If(msg = "", "", vbCrLf) & "Дата начала не может быть больше даты окончания! Исправьте значение"
        End If
        If msg <> "" Then
            e.Valid = False
            e.ErrorText = msg
        End If
    End Sub
End Class
