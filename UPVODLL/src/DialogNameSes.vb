' Lets the user rename sessions. The constructor fills a local table with one row per course and
' session from the CRUP object and binds it to the grid. On OK, each name edited in the grid is
' written into the plan dataset's Заезды table, either by updating the matching row or by adding a
' new one. Cancel closes without touching the dataset.
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraGrid.Views.BandedGrid

Public Class DialogNameSes

    Private fRup As CRUP
    Private dtSession As DataTable

    Public Sub New(ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора форм Windows Form.
        InitializeComponent()

        ' Добавьте код инициализации после вызова InitializeComponent().
        Me.fRup = vRUP

        'Создаем таблицу и заполняем данными
        Me.dtSession = New DataTable
        fRup.AddColumn(dtSession, "Course", System.Type.GetType("System.Int32"))
        fRup.AddColumn(dtSession, "Session", System.Type.GetType("System.Int32"))
        fRup.AddColumn(dtSession, "Name", System.Type.GetType("System.String"))
        With fRup
        Dim y As Integer
        For y = 1 To .CountC    'для каждого курса
            Dim s As Integer
            For s = 1 To .CountS 'для каждой сессии
                ' Courses hidden in the settings get no rows, so their sessions cannot be renamed
                ' here.
                If Not .Settings.HideCourse(y) Then
                    dtSession.Rows.Add(y, s, .NameSession(y, s, False))
                End If
            Next s
        Next y
        End With
        ' Marking the loaded rows unchanged means the ModifiedCurrent filter on OK sees only rows
        ' edited in the grid; without this, every row would stay Added and none would be picked
        ' up.
        Me.dtSession.AcceptChanges()
        GridSesControl.DataSource = dtSession

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '--пробегаем изменения в таблице dtSession
        Dim updRows() As DataRow = dtSession.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
        ' A name edited and then typed back to its old text still counts as Modified, so the
        ' Current versus Original comparison skips it.
        For Each xSes As DataRow In updRows
            '--если название оказывается новым
            If xSes("Name", DataRowVersion.Current) <> xSes("Name", DataRowVersion.Original) Then
                '--ищем запись
                Dim xZaezd As ЗаездыRow() = CType(fRup.PlanDS.Заезды.Select("Курс=" & xSes("Course") & " and Сессия=" & xSes("Session")), ЗаездыRow())
                ' For course 2, session 1, the filter is "Курс=2 and Сессия=1"; only the first
                ' matching row is updated.
                If xZaezd.Length > 0 Then
                    '--если нашли ее то обновляем
                    xZaezd(0).Название = xSes("Name")
                Else
                    '--не нашли, значит нужно добавить
                    Dim NewRow As ЗаездыRow = fRup.PlanDS.Заезды.NewЗаездыRow
                    ' The new row is tied to the current plan through its Код.
                    NewRow.КодПлана = fRup.MyPlanRow.Код
                    NewRow.Курс = CInt(xSes("Course"))
                    NewRow.Сессия = CInt(xSes("Session"))
                    NewRow.Название = xSes("Name")
                    fRup.PlanDS.Заезды.AddЗаездыRow(NewRow)
                End If
            End If
        Next xSes
        ' Edits live only in PlanDS at this point; the OK result signals the caller to act on
        ' them.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closing here discards the grid edits and leaves PlanDS unchanged.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
