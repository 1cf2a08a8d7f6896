Imports SOLBEFEN.dsSOLBEFEN

Public Class DialogObjectCorrect
    Private RUP As CRUP

    Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        RUP = vRUP
        With Me.TypeObjectLookUpEdit
            .DataSource = New DataView(RUP.PlanDS.СправочникТипОбъекта)
            .ValueMember = "Код"
            .DisplayMember = "Название"
        End With
        With Me.VidObjectLookUpEdit
            .DataSource = New DataView(RUP.PlanDS.СправочникВидОбъекта)
            .ValueMember = "Код"
            .DisplayMember = "Наименование"
        End With
        Me.GridViewObject.GridControl.DataSource = RUP.PlanDS.ПланыСтроки
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim RowQuery() As DataRow

        Dim CurrentRow As ПланыСтрокиRow = Me.GridViewObject.GetFocusedDataRow
        If CurrentRow Is Nothing Then Exit Sub

        Try
            RowQuery = RUP.ModulPlan(CurrentRow.УровеньВложения).Select("ID =" & CurrentRow.Код)

            If RowQuery.Length > 0 Then

                'Помечаем на удаления все дочерние относительно него строки

                DeleteChild(RowQuery(0))

            End If

        Catch ex As Exception

        End Try

        ' Rebinding after the removal refreshes the grid from the table.
        Me.GridViewObject.GridControl.DataSource = Nothing

        ' This runs even when no ModulPlan row was found, because lookup errors above are ignored.
        RUP.PlanDS.ПланыСтроки.Rows.Remove(CurrentRow)

        Me.GridViewObject.GridControl.DataSource = RUP.PlanDS.ПланыСтроки


    End Sub

    Private Sub DeleteChild(ByVal vRow As DataRow)
        Dim RowQuery() As DataRow

        ' Children live in the ModulPlan table one level deeper and are matched by IDParent. For
        ' example, a row with LevelNum 2 and ID 15 is matched against IDParent=15 in table 3. The
        ' deepest level has no table below it, so its rows have no children.
        RowQuery = If(RUP.ModulPlan.Item(vRow("LevelNum") + 1)?.Select("IDParent=" & vRow("ID")), New DataRow() {})
        If RowQuery.Length > 0 Then
            Dim tRow As DataRow
            For Each tRow In RowQuery
                DeleteChild(tRow)
            Next

        End If
        ' Children are deleted before their parent, so the whole subtree goes depth-first.
        vRow.Delete()


    End Sub
    Private Sub GridViewObject_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewObject.CellValueChanged
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row As ПланыСтрокиRow = view.GetFocusedDataRow
        row.EndEdit()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub


End Class
