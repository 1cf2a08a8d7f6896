' Edits, in a modal grid, the activity kinds (ВидыДеятельности) belonging to the current plan's
' ООП. Edits are logged rather than committed outright. Grid edits and the delete button write
' entries to TableChanges through CRUP.AddRowChanges. OK then applies the logged deletions through
' DeleteRow, while Cancel replays the whole log through SetOldValue to restore earlier values. The
' grid opens editors and the delete button acts only on rows whose Код is not positive, such as
' new rows, which receive negative codes. Rows with positive codes stay read-only.
Imports SOLBEFEN
Public Class DialogVidDeyat
    ''' <summary>
    ''' Supplies the plan dataset, the current plan row (MyPlanRow) and the change-log helpers that
    ''' every handler here calls.
    ''' </summary>
    Private MyRUP As CRUP
    ''' <summary>
    ''' Holds only this dialog's log entries. The handlers read its Status, Date, ID, TableName and
    ''' IDRow columns.
    ''' </summary>
    Dim TableChanges As DataTable ' таблица изменений
    Public Sub New(ByVal rup As CRUP)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        MyRUP = rup
        Me.Text = MyRUP.NameVD(False, 0)

        TableChanges = New DataTable
        ' Clone copies the columns of rup.DTableChange but none of its rows, so each dialog starts
        ' with an empty log in the shape CRUP expects.
        TableChanges = rup.DTableChange.Clone

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        With RepositoryItemMemoEdit1
            .AutoHeight = True
            .WordWrap = True
            .Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With
        ' The lookup shows id 0 and 1 as text in the column, which is visible only when EduSPO_NPO
        ' is set.
        clIsProf.Visible = MyRUP.EduSPO_NPO
        If MyRUP.EduSPO_NPO Then
            Dim SpprDTp As New DataTable
            SpprDTp.Columns.Add("id", GetType(Integer))
            SpprDTp.Columns.Add("name", GetType(String))

            SpprDTp.Rows.Add(0, "Вид деятельности")
            SpprDTp.Rows.Add(1, "Профессия")
            clIsProf.ColumnEdit = DRANOLOR.Global.GetBaseLookUp(SpprDTp, "id", "name", Nothing, Nothing)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only deletions are applied here, oldest first. Other logged changes were already written
        ' into the dataset rows while editing.
        Dim drs() As DataRow = TableChanges.Select("Status=" & RowState.Deleted, "Date ASC")
        For Each dr As DataRow In drs
            MyRUP.DeleteRow(TableChanges, dr("ID"))
        Next
        TableChanges.Clear()
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Every recorded change is rolled back newest first, so a row edited twice ends with its
        ' value from before the dialog opened.
        Dim drs() As DataRow = TableChanges.Select(Nothing, "Date DESC")
        For Each dr As DataRow In drs
            MyRUP.SetOldValue(TableChanges, dr("ID"))
        Next
        TableChanges.Clear()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub DialogVidDeyat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DV As New DataView(MyRUP.PlanDS.ВидыДеятельности)
        ' Limits the grid to activity kinds of the plan's ООП. Button1_Click rebuilds this same
        ' filter and adds exclusions for deleted rows.
        DV.RowFilter = "([КодООП]=" & GetValueIsDBNull(MyRUP.MyPlanRow("КодООП")) & ")"
        GridVDControl.DataSource = DV
    End Sub

    Private Sub GridVD_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridVD.CellValueChanged
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim rowView As DataRow = view.GetDataRow(e.RowHandle)

        ' A blank name is rejected. An existing row has its pending edit cancelled, while a new,
        ' still detached grid row is given a code and then discarded.
        If STrim(GetStrValueIsDBNull(rowView("Наименование"))) = "" Then
            MsgBox("Наименование вида деятельности не может быть пустой строкой! Действие не выполнено", MsgBoxStyle.Exclamation, "Ошибка данных")
            If rowView.RowState <> DataRowState.Detached Then
                rowView.CancelEdit()

                view.FocusedRowHandle = e.RowHandle
                view.FocusedColumn = view.Columns("Наименование")
                view.Focus()
            Else
                If GetValueIsDBNull(rowView("Код")) = 0 Then
                    ' Next free negative code: if the table holds Код -1 and -3, Min gives -3 and
                    ' the new row gets -4.
                    Dim codeUS As Integer = GetValueIsDBNull(MyRUP.PlanDS.ВидыДеятельности.Compute("Min(Код)", "IsNull(Код,0)<0"))
                    codeUS -= 1
                    rowView("Код") = codeUS
                End If

                rowView.Delete()
            End If

            Exit Sub
        End If
        ' CheckUniqueName compares trimmed names. A duplicate undoes the grid's pending row update
        ' and puts focus back on the name cell.
        If Not CheckUniqueName(rowView) Then
            MsgBox("Вид деятельности с таким наименованием уже существует! Действие не выполнено", MsgBoxStyle.Exclamation, "Ошибка данных")
            view.CancelUpdateCurrentRow()
            view.FocusedRowHandle = e.RowHandle
            view.FocusedColumn = view.Columns("Наименование")
            view.Focus()
            Exit Sub
        End If
        If rowView.RowState <> DataRowState.Detached Then
            ' CellValueChanging opened an edit, so DataRowVersion.Current still returns the value
            ' from before the edit, while the plain indexer returns the proposed one. The log
            ' therefore receives the old value and then the new value.
            MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ВидыДеятельности.TableName, rowView("Код"), RowState.Modified, e.Column.FieldName, rowView(e.Column.FieldName, DataRowVersion.Current), rowView(e.Column.FieldName))
            ' EndEdit commits the proposed value only after the old value has been logged.
            rowView.EndEdit()
        End If
        ' A detached row is one the user just typed into the grid's new-row line. It gets a
        ' negative code and the plan's ООП, then joins the table, and its addition is logged.
        If rowView.RowState = DataRowState.Detached Then
            If GetValueIsDBNull(rowView("Код")) = 0 Then
                Dim codeUS As Integer = GetValueIsDBNull(MyRUP.PlanDS.ВидыДеятельности.Compute("Min(Код)", "IsNull(Код,0)<0"))
                codeUS -= 1
                rowView("Код") = codeUS
                rowView("КодООП") = MyRUP.MyPlanRow("КодООП")

            End If
            MyRUP.PlanDS.ВидыДеятельности.Rows.Add(rowView)
            MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ВидыДеятельности.TableName, rowView("Код"), RowState.Added, "", Nothing, Nothing)

            Dim drRow As DataRow
            ' Links the new activity kind to the current plan for the plan's own ООП, unselected
            ' (IsSelect False). The addition is logged so Cancel can undo it.
            drRow = MyRUP.PlanDS.ПланыВидыДеятельности.NewRow
            drRow("КодПлана") = MyRUP.MyPlanRow("Код")
            drRow("КодООП") = MyRUP.MyPlanRow("КодООП")
            drRow("КодВидаДеятельности") = rowView("Код")
            drRow("IsSelect") = False
            MyRUP.PlanDS.ПланыВидыДеятельности.Rows.Add(drRow)
            MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ПланыВидыДеятельности.TableName, drRow("Код"), RowState.Added, "", Nothing, Nothing)
            ' Adds one more unselected link for each ООП whose parent is the plan's ООП, and logs
            ' each one.
            For Each dr As DataRow In MyRUP.PlanDS.ООП.Select("КодРодительскогоООП=" & MyRUP.MyPlanRow("КодООП"))
                drRow = MyRUP.PlanDS.ПланыВидыДеятельности.NewRow
                drRow("КодПлана") = MyRUP.MyPlanRow("Код")
                drRow("КодООП") = dr("Код")
                drRow("КодВидаДеятельности") = rowView("Код")
                drRow("IsSelect") = False
                MyRUP.PlanDS.ПланыВидыДеятельности.Rows.Add(drRow)
                MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ПланыВидыДеятельности.TableName, drRow("Код"), RowState.Added, "", Nothing, Nothing)

            Next
        End If
        ' Runs on every path that gets past both checks, so the row always ends up tied to the
        ' plan's ООП.
        rowView("КодООП") = MyRUP.MyPlanRow("КодООП")
    End Sub

    Private Function CheckUniqueName(ByVal row As DataRow) As Boolean
        If row Is Nothing Then Return False
        ' The search covers the whole ВидыДеятельности table, not only the plan's ООП, and skips
        ' the row itself by its Код. Rows with null names never count as duplicates.
        For Each CRow As SOLBEFEN.dsSOLBEFEN.ВидыДеятельностиRow In MyRUP.PlanDS.ВидыДеятельности.Select("Код <>" & GetValueIsDBNull(row("Код")))
            If Not CRow.IsНаименованиеNull AndAlso STrim(CRow.Наименование) = STrim(GetStrValueIsDBNull(row("Наименование"))) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub GridVD_CellValueChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridVD.CellValueChanging
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim rowView As DataRow = view.GetDataRow(e.RowHandle)
        If Not rowView Is Nothing Then
            ' Opening an edit here is what lets CellValueChanged read the pre-edit value and lets
            ' CancelEdit revert it.
            rowView.BeginEdit()
        End If
    End Sub

    Private Sub GridVD_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridVD.RowCellStyle
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim rowView As DataRow = view.GetDataRow(e.RowHandle)
        Dim lok As Boolean = False
        If Not rowView Is Nothing Then
            ' Rows with Код 0 or below, and grid positions with no data row, count as new and are
            ' painted light green.
            lok = GetValueIsDBNull(rowView("Код")) > 0
        End If
        If Not lok Then
            e.Appearance.BackColor = Color.FromArgb(255, 192, 255, 192)
        End If

    End Sub

    Private Sub GridVD_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridVD.ShowingEditor

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim rowView As DataRow = view.GetFocusedDataRow
        Dim lok As Boolean = False
        If Not rowView Is Nothing Then
            lok = GetValueIsDBNull(rowView("Код")) > 0
        End If
        ' Rows with a positive Код cannot be edited in the grid.
        If lok Then
            e.Cancel = True
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim rowView As DataRow = GridVD.GetFocusedDataRow()
        If rowView Is Nothing Then Exit Sub
        ' Only rows with a Код of 0 or below can be deleted.
        If GetValueIsDBNull(rowView("Код")) > 0 Then Exit Sub

        Dim str As String
        If MsgBox("Вы хотите удалить этот вид деятельности?", MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then

            If rowView.RowState <> DataRowState.Detached Then

                ' The plan's link rows for this activity kind are logged as deleted first, then
                ' the kind itself. Nothing is removed from the dataset until OK calls DeleteRow.
                Dim drsPl() As DataRow = MyRUP.PlanDS.ПланыВидыДеятельности.Select("КодПлана=" & MyRUP.MyPlanRow("Код") & " and КодВидаДеятельности=" & rowView("Код"))
                For Each drPl As DataRow In drsPl
                    MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ПланыВидыДеятельности.TableName, drPl("Код"), RowState.Deleted, "", Nothing, Nothing)
                Next
                MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ВидыДеятельности.TableName, rowView("Код"), RowState.Deleted, "", Nothing, Nothing)

                str = ""
                ' Builds one exclusion per deleted activity kind logged so far. For logged IDs -1
                ' and -2 this gives "Код<>-1 and Код<>-2". The string is never empty, because the
                ' current row was just logged.
                For Each drTrC As DataRow In TableChanges.Select("TableName='" & MyRUP.PlanDS.ВидыДеятельности.TableName & "' and Status=" & RowState.Deleted)
                    str &= If(str = "", "", " and ") & "Код<>" & drTrC("IDRow")
                Next

                Dim DV As New DataView(MyRUP.PlanDS.ВидыДеятельности)
                DV.RowFilter = "([КодООП]=" & GetValueIsDBNull(MyRUP.MyPlanRow("КодООП")) & ")" & " and " & str
                GridVDControl.DataSource = DV

            End If
        Else
            ' On "No", any pending edit on the focused row is undone.
            rowView.CancelEdit()
        End If
    End Sub
End Class
