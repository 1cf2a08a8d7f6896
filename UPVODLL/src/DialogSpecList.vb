' Shows the plan dataset's ООП rows in a grid and returns the chosen row's Код in SpecCode when
' the dialog closes through OK or a double-click. Grid edits go straight into MyRUP.PlanDS.ООП,
' and each one is also logged in TableChanges. OK keeps the edits and empties the log, while
' Cancel replays the log backwards through MyRUP.SetOldValue to undo them. CellValueChanging opens
' a row edit so that CellValueChanged can read both the old and the proposed value of a cell. The
' fnd_cmpt mode passed to the constructor decides the labels, column layout and row filter set up
' on Load.
Imports SOLBEFEN
Imports DRANOLOR

Public Class DialogSpecList
    ''' <summary>
    ''' Stays 0 unless OK or a double-click finds a focused row, and then holds that row's Код.
    ''' </summary>
    Public SpecCode As Integer
    Dim MyRUP As CRUP
    Dim TableChanges As DataTable
    ''' <summary>
    ''' 0 is the plain selection mode; 1 and 2 make Load show explanatory labels, and 1 also limits
    ''' the list to the plan's current Шифр.
    ''' </summary>
    Dim fnd_cmpt As Integer = 0

    Public Sub New(ByVal rup As CRUP, Optional ByVal FndCmpt As Integer = 0)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        MyRUP = rup
        TableChanges = New DataTable
        ' Clone copies only the columns, so the log starts empty but with the same columns as
        ' rup.DTableChange.
        TableChanges = rup.DTableChange.Clone
        fnd_cmpt = FndCmpt

        '------------------------------------------------------
        ' ПрограммаПодготовки
        '------------------------------------------------------
        clLevel.Visible = rup.EduSPO3p OrElse rup.EduSPO3pp
        ' The level column is shown and given a lookup only for the two SPO plan flags, offering
        ' the EduProgramm base and advanced values.
        If rup.EduSPO3p OrElse rup.EduSPO3pp Then
            Dim Dt As New DataTable()
            Dt.Columns.Add("Код", GetType(Integer))
            Dt.Columns.Add("Значение")
            Dt.Rows.Add(EduProgramm.Базовая, "базовая")
            Dt.Rows.Add(EduProgramm.Углубленная, "углубленная")
            clLevel.ColumnEdit = GetBaseLookUp(Dt, "Код", "Значение", Nothing, Nothing)
        End If

        ' Memo cells wrap long text and grow in height, and AcceptsReturn off keeps Enter from
        ' putting a line break into a cell.
        With Me.RepositoryItemMemoEdit1
            .AutoHeight = True
            .WordWrap = True
            .Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            .Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
            .ScrollBars = ScrollBars.None
            .AcceptsReturn = False
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim row As DataRow = GridSpec.GetFocusedDataRow

        If Not row Is Nothing Then
            SpecCode = GetValueIsDBNull(row.Item("Код"))
        End If

        ' Emptying the log without replaying it keeps every logged edit in the plan dataset.
        TableChanges.Clear()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Changes are rolled back in the reverse of the order they were recorded by Date, and the log is then
        ' emptied.
        For Each Row As DataRow In TableChanges.Select(Nothing, "Date DESC")
            MyRUP.SetOldValue(TableChanges, Row("ID"))
        Next
        TableChanges.Clear()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DialogSpecList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Non-zero modes move the grid down and shorten it to make room for the two message
        ' labels.
        If fnd_cmpt <> 0 Then
            Me.GridSpecControl.Location = New Point(2, 61)
            Me.GridSpecControl.Height = 486
            Try
                ' If the plan's КодООП finds no row, ValOOP is Nothing and indexing it throws, so
                ' the catch clears Label1 instead.
                Dim ValOOP = MyRUP.PlanDS.ООП.Rows.Find(MyRUP.MyPlanRow.Item("КодООП"))
                Me.Label1.Text = "Для кода специальности (направления) '" & ValOOP("Шифр") & "' " & Me.Label1.Text
                ' Mode 1 replaces the prefixed text with a message saying several competency sets
                ' were found for this cipher.
                If fnd_cmpt = 1 Then
                    Me.Label1.Text = "Для кода специальности (направления) '" & ValOOP("Шифр") & "' найдено несколько наборов компетенций!"
                End If
            Catch ex As Exception
                Me.Label1.Text = ""
            End Try
            If fnd_cmpt = 2 Then
                Me.Label2.Text = "Выберите подходящую специальность (направление) или введите другой шифр специальности в листе Титул и повторите глобальную проверку РУП!"
            Else
                Me.Label2.Text = "Выберите подходящее направление (специальность) или введите другой шифр направления в листе Титул и повторите загрузку компетенций. Если нужное направление отсутствует в списке, сообщите об этом разработчикам."
            End If
        End If

        ' The source column is shown only when at least one ООП row has Источник equal to 1.
        Me.clSource.Visible = MyRUP.PlanDS.ООП.Select("Источник=1").Length > 0

        If MyRUP.asAspFGT2022 Then
            Me.GridSpec.Columns("Название").SortMode = DevExpress.XtraGrid.ColumnSortMode.Default
            Me.GridSpec.Columns("Название").SortOrder = DevExpress.Data.ColumnSortOrder.None
            Me.GridSpec.Columns("Шифр").SortMode = DevExpress.XtraGrid.ColumnSortMode.Default
            Me.GridSpec.Columns("Шифр").SortOrder = DevExpress.Data.ColumnSortOrder.None
            Me.GridSpec.Columns("СрокЛет").Caption = "Срок освоения в очной форме"
            ' Using the current group count as the index adds СрокЛет as the last grouping level
            ' after any existing ones.
            Me.GridSpec.Columns("СрокЛет").GroupIndex = Me.GridSpec.SortInfo.GroupCount
            Me.GridSpec.Columns("СрокЛет").DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
            Me.GridSpec.Columns("СрокЛет").DisplayFormat.FormatString = "{0:d1} года"
            Me.GridSpec.LevelIndent = 0
            Me.GridSpec.Appearance.GroupRow.BackColor = cColorGroupRow
            Me.GridSpec.Appearance.GroupRow.BackColor2 = cColorGroupRow2
            Me.GridSpec.Appearance.GroupRow.GradientMode = Drawing2D.LinearGradientMode.Vertical
        Else
            If fnd_cmpt = 0 Then
                Me.GridSpec.Columns("Название").SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
                Me.GridSpec.Columns("Название").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            Else
                Me.GridSpec.Columns("СрокЛет").Visible = True
                Me.GridSpec.Columns("СрокМес").Visible = True
                Me.GridSpec.Columns("Шифр").VisibleIndex = 0
                Me.GridSpec.Columns("Название").VisibleIndex = 1
                Me.GridSpec.Columns("СрокЛет").VisibleIndex = 2
                Me.GridSpec.Columns("СрокМес").VisibleIndex = 3
            End If
        End If

        ' In the 2022 mode the view is left unsorted so that grouping orders the rows; otherwise
        ' rows come sorted by Шифр.
        Dim view As DataView = New DataView(MyRUP.PlanDS.ООП, "", If(MyRUP.asAspFGT2022, "", "Шифр"), DataViewRowState.CurrentRows)
        Dim CodeQualification As Integer = GetValueIsDBNull(MyRUP.MyPlanRow("КодУровняОбразования"))
        ' Only top-level rows, with a null parent treated as 0, of the plan's education level are
        ' listed; for level 3 in mode 1 with cipher 09.03.01 the filter reads
        ' "(IsNull([КодРодительскогоООП],0)=0 and [Квалификация]=3) AND Шифр = '09.03.01'".
        view.RowFilter = "(IsNull([КодРодительскогоООП],0)=0 and [Квалификация]=" & CodeQualification & ")" & If(fnd_cmpt = 1 AndAlso MyRUP.OOPRow IsNot Nothing, " AND Шифр = '" & MyRUP.OOPRow("Шифр") & "'", "")
        Me.GridSpecControl.DataSource = view
        If MyRUP.asAspFGT2022 Then
            Me.GridSpec.ExpandAllGroups()
        End If
    End Sub

    Private Sub GridSpec_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridSpec.CellValueChanged
        Dim MyRow As DataRow = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        ' Because CellValueChanging has called BeginEdit, the Current version still holds the
        ' value before the edit and the plain Item returns the proposed one, so the log records
        ' both. Detached rows are new grid rows not yet in the table and are logged as Create
        ' further down.
        If MyRow.RowState <> DataRowState.Detached Then
            MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ООП.TableName, MyRow.Item("Код"), RowStateExtend.Update, e.Column.FieldName, MyRow.Item(e.Column.FieldName, DataRowVersion.Current), MyRow.Item(e.Column.FieldName)) ' Добавляем строку в таблицу изменений
        End If
        If e.Column.FieldName = "Шифр" Then
            If Trim(GetStrValueIsDBNull(MyRow.Item("Шифр"))) = "" Then
                MsgBox("Код направления не может быть пустой строкой.", MsgBoxStyle.Exclamation, "Предупреждение")
                ' CancelEdit discards the proposed values of the edit opened in CellValueChanging.
                MyRow.CancelEdit()
                Exit Sub
            Else
                If MyRow.RowState = DataRowState.Detached Then
                    ' New rows get codes below every existing negative code: with -1 and -3
                    ' present, Min gives -3 and the new row gets -4.
                    Dim NewCode As Integer = GetValueIsDBNull(MyRUP.PlanDS.ООП.Compute("Min(Код)", "IsNull(Код,0)<0"))
                    NewCode -= 1
                    MyRow.Item("Код") = NewCode
                    MyRow.Item("ТипГОСа") = MyRUP.OST
                    MyRUP.PlanDS.ООП.Rows.Add(MyRow)
                    MyRUP.AddRowChanges(TableChanges, MyRUP.PlanDS.DataSetName, MyRUP.PlanDS.ООП.TableName, MyRow.Item("Код"), RowStateExtend.Create, "", Nothing, Nothing) ' Добавляем строку в таблицу изменений
                End If
                ' Setting the plan's education level keeps the row inside the Квалификация part of
                ' the view's RowFilter.
                MyRow.Item("Квалификация") = MyRUP.MyPlanRow("КодУровняОбразования")
            End If
        End If
    End Sub

    Private Sub GridSpec_CellValueChanging(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridSpec.CellValueChanging
        Dim MyRow As DataRow = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        ' Opening the edit here is what lets CellValueChanged read the pre-edit value through
        ' DataRowVersion.Current.
        If MyRow IsNot Nothing Then MyRow.BeginEdit()
    End Sub

    Private Sub GridSpec_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSpec.DoubleClick
        Dim row As DataRow = GridSpec.GetFocusedDataRow

        ' Double-click returns the focused row the same way OK does, but closes only when a row is
        ' focused and leaves TableChanges as it is.
        If Not row Is Nothing Then
            SpecCode = GetValueIsDBNull(row.Item("Код"))
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub GridSpec_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridSpec.RowCellStyle
        Dim row As DataRow = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetDataRow(e.RowHandle)
        Dim IsManual As Boolean = False
        ' Rows with positive Код keep the default colour; rows with Код of zero or below,
        ' including new negative-code rows, and grid rows with no DataRow get the light green
        ' background.
        If row IsNot Nothing Then IsManual = GetValueIsDBNull(row.Item("Код")) > 0
        If Not IsManual Then
            e.Appearance.BackColor = Color.FromArgb(&HFFC0FFC0)
        End If
    End Sub

    Private Sub GridSpec_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridSpec.ShowingEditor
        Dim row As DataRow = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetFocusedDataRow
        Dim IsManual As Boolean = False
        If row IsNot Nothing Then IsManual = GetValueIsDBNull(row.Item("Код")) > 0
        ' Editing is refused for rows with positive Код, so only the green rows accept edits.
        If IsManual Then
            e.Cancel = True
        End If
    End Sub

End Class
