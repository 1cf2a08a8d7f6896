' Handles edits and clicks in the plan module's four grid views: the main view and three child
' views. Each edited column is routed to the matching fModPlan recalculation, and the summaries,
' footer and grid height are refreshed afterwards. Cell-change handling detaches the grid handlers
' with RemoveHandler_Grid and has to reattach them with the returned tag on every exit path. The
' validating handler normalises numeric and name input before it reaches the row, and the click
' handler toggles flag cells and row selection. Two properties look up a ПланыЦиклы row by its
' СтарыйКод value.
Imports System.Windows.Forms
Imports System
Imports SOLBEFEN.Global
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports System.Data
Imports System.ComponentModel
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors

Partial Public Class CGDPlanModule

#Region "Грид"
    ''' <summary>
    ''' Work runs in two passes: first a dispatch on the field name, then checks on column position
    ''' ranges, so one edit can trigger both. The Name and Subject cases open a BeginUpdate that is
    ''' only closed at the end of the method.
    ''' </summary>
    Private Sub FGrid_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles FGridChild3.CellValueChanged, FGridChild2.CellValueChanged, FGridChild1.CellValueChanged, FMainGrid.CellValueChanged
        Dim flagBeginUpdate As Boolean = False
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, GridView)
        Dim dRow As DataRow
        dRow = view.GetDataRow(e.RowHandle)
        Dim sTag As String
        ' The returned tag must be handed back to AddHandler_Grid before any exit, otherwise the
        ' grids stay without their handlers; the Index branch below does this before leaving
        ' early.
        sTag = RemoveHandler_Grid(view.GridControl.MainView, False)
        Select Case e.Column.FieldName
            Case "Index"
                ' Index edits are applied only when the plan's TypeViewIndex is Redact; in any
                ' other mode the handlers are restored and every later step is skipped.
                If GetValueIsDBNull(fRUP.PlanParamRow.Item("TypeViewIndex")) <> TypeViewIndex.Redact Then
                    AddHandler_Grid(view.GridControl.MainView, sTag, False)
                    Exit Sub
                Else
                    fModPlan.ChangeIndex(dRow)
                End If
            Case "Name"
                ' The flag records that BeginUpdate was called, so that EndUpdate and the height
                ' recalculation at the end run exactly once.
                flagBeginUpdate = True
                view.BeginUpdate()
                fModPlan.ChangeName(view, dRow, e.RowHandle)
            Case "IDPart"
                fModPlan.ChangeBlockOrPart(dRow)
            Case "ZETExp"
                fModPlan.ChangeZETExp(dRow)
            Case "HinZET"
                fModPlan.ChangeHinZET(dRow)
            Case "HoursItogo"
                ' Per-ZET hours are updated from the new value before ChangeHoursItogo recomputes
                ' the row; a row at LevelNum 3 then rolls its totals into its parent at level 2.
                fModPlan.UpdateHoursPoZET(dRow("ID"), GetValueIsDBNull(e.Value))

                fModPlan.ChangeHoursItogo(e.Column.FieldName, dRow)

                'Суммируем итог по формам и самостоятельной по дисциплине
                'Для строки Указания декана вызывать не нужно - итоги не суммируются
                If dRow.Item("LevelNum") > 1 Then
                    'Суммируем итог по дисциплине родительской части
                    fModPlan.FillItogHoursParent(dRow.Item("IDParent"), dRow.Item("LevelNum") - 1, False)
                End If
            Case "ZETPereatt"
                fModPlan.ChangeZETPereatt(dRow)
            Case "HoursPereatt"
                fModPlan.ChangeHoursPereatt(dRow)
            Case "HoursAudNPereatt"
                fModPlan.ChangeHoursPereattAud(dRow)
            Case "VarMaxVar"
                ' Both variant columns go through ChangeVarSPO, with False for VarMaxVar and True
                ' for VarAudVar, and the row is committed so the footer update further down sees
                ' it.
                fModPlan.ChangeVarSPO(dRow, False)
                view.UpdateCurrentRow()
            Case "VarAudVar"
                fModPlan.ChangeVarSPO(dRow, True)
                view.UpdateCurrentRow()
            Case "Kaf"
                fModPlan.ChangeKafedra(dRow)

                ' Practice rows also update PDes.DPractice when the plan takes Kaf from the plan;
                ' the PDes.DKaf grid is refreshed for any Kaf change.
                If dRow("TypeObject") = TypeObject.Practice AndAlso fRUP.PlanParamRow("PrKafFromPlan") Then
                    PDes.DPractice.UpdateKafNum(dRow, Nothing)
                End If
                PDes.DKaf.RefreshGrid()
            Case "Subject"
                flagBeginUpdate = True
                view.BeginUpdate()
                fModPlan.ChangeSubject(dRow)
            Case "Level"
                fModPlan.ChangeLevel(dRow)

        End Select

        ' Columns strictly after Subject and before ZETExp are treated as control columns; each
        ' column's Tag selects the parent plan through ParentPlan.
        If (e.Column.AbsoluteIndex >= view.Columns("Subject").AbsoluteIndex + 1 And e.Column.AbsoluteIndex < view.Columns("ZETExp").AbsoluteIndex) Then
            fModPlan.ChangeControls(fModPlan.ParentPlan(e.Column.Tag), dRow)
        End If

        ' Covers ZET1 and every column after it except Kaf. The ZET test comes first because any
        ' name containing ZET also contains ET; the ET path is taken only for columns tagged 90.
        If (e.Column.AbsoluteIndex >= view.Columns("ZET1").AbsoluteIndex And e.Column.FieldName <> "Kaf") Then
            If InStr(e.Column.Name, "ZET") > 0 Then
                fModPlan.ChangeZET(e.Column.FieldName, dRow, False)

                fModPlan.UpdateZETFact(dRow("ID"), GetValueIsDBNull(dRow("ZETFact")))

            ElseIf InStr(e.Column.Name, "ET") > 0 AndAlso e.Column.Tag = 90 Then
                fModPlan.ChangeET(e.Column.FieldName, dRow)
            Else
                ' A column whose Tag is missing or not convertible throws here, and the hours
                ' change is then made with code 0.
                Dim lCode As Integer = 0
                Try
                    lCode = e.Column.Tag
                Catch ex As Exception

                End Try
                fModPlan.ChangeHours(e.Column.FieldName, dRow, lCode, False)
            End If
            ' After any ZET, ET or hours change, the row's actual totals are propagated to its
            ' parent rows.
            fModPlan.UpdateHoursItogFactWithParent(dRow)
        End If

        If fRUP.EduForm = 7 And fRUP.OST = 3 And e.Column.FieldName = "Name" Then
            'Ускоренная заочная
            fModPlan.SetIndexOfModAndDisc(1, False, False)
        End If

        ' Handlers are reattached before the summary updates below.
        AddHandler_Grid(view.GridControl.MainView, sTag, False)

        ' In VB, And binds tighter than Or. The group summary is refreshed for a non-Name edit
        ' while isLeftOrRight is set, for any edit in a child view, or for a Name edit, where
        ' flagBeginUpdate is always True.
        If (e.Column.FieldName <> "Name" And isLeftOrRight) Or Not view.Equals(view.GridControl.MainView) Or e.Column.FieldName = "Name" And flagBeginUpdate Then : MainGrid.UpdateGroupSummary() : End If
        If e.Column.FieldName = "IDPart" OrElse e.Column.FieldName = "VarAudVar" OrElse e.Column.FieldName = "VarMaxVar" Then
            view.UpdateCurrentRow()
            MainGridFooter.UpdateTotalSummary()
        End If

        ' This closes the BeginUpdate opened by the Name or Subject case and then recalculates the
        ' grid height.
        If flagBeginUpdate Then
            view.EndUpdate()
            UpdateGridHeight(-1, 100000, False)
        End If

        isUpdateCellStyle = True
    End Sub

    'Закрываем редакторы после окончания загрузки планов
    Public Sub EndEdit()
        ' Each view in GridColl has its open editor closed and its current row committed to the
        ' data source.
        For Each view As GridView In GridColl
            view.CloseEditor()
            view.UpdateCurrentRow()
        Next
    End Sub

    ''' <summary>
    ''' The data row comes from the control's focused view, while column positions are measured in
    ''' the sender view.
    ''' </summary>
    Private Sub FGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGridChild3.Click, FGridChild2.Click, FGridChild1.Click, FMainGrid.Click
        Dim view As GridView = TryCast(sender, GridView)
        Dim dRow As DataRow
        dRow = CType(view.GridControl.FocusedView, ColumnView).GetFocusedDataRow
        If dRow Is Nothing Then Exit Sub
        ' Cells strictly between HPlanPrPreparing and ZETPereatt act as click-to-toggle flags, but
        ' only on non-empty rows that are not Psyear or Ychasticmo.
        If view.FocusedColumn.AbsoluteIndex >= view.Columns("HPlanPrPreparing").AbsoluteIndex + 1 AndAlso view.FocusedColumn.AbsoluteIndex < view.Columns("ZETPereatt").AbsoluteIndex AndAlso dRow.Item("IsNotEmpty") AndAlso dRow.Item("TypeObject") <> TypeObject.Psyear AndAlso dRow.Item("TypeObject") <> TypeObject.Ychasticmo Then
            dRow.Item(view.FocusedColumn.FieldName) = Not GetValueIsDBNull(dRow.Item(view.FocusedColumn.FieldName))
            fModPlan.ChangeControlsPereatt(fModPlan.ParentPlan(view.FocusedColumn.Tag), dRow)
            Dim FocusedColumn As GridColumn = view.FocusedColumn
            ' After the value is written in code, focus moves one column right and back; a next
            ' column always exists because the range ends before ZETPereatt.
            view.FocusedColumn = view.Columns(FocusedColumn.AbsoluteIndex + 1)
            view.FocusedColumn = FocusedColumn
        Else
            If view.FocusedColumn.FieldName = "IsSelect" AndAlso Not MasterRowStateChecked Then
                Dim ParentRow As DataRow
                ' The parent is found in fModPlan's table one level up by IDParent; level 1 rows
                ' have no parent.
                ParentRow = If(dRow.Item("LevelNum") > 1,
                               fModPlan(dRow.Item("LevelNum") - 1).Rows.Find(GetValueIsDBNull(dRow.Item("IDParent"))),
                               Nothing)
                'Нельзя выбрать план формы
                If dRow.Item("VidObject") = VidObject.Uch_plan OrElse (ParentRow IsNot Nothing AndAlso
                                                                       dRow.Item("LevelNum") > 1 AndAlso
                                                                       dRow.Item("VidObject") = VidObject.Template_Prakt AndAlso
                                                                       ParentRow.Item("VidObject") = VidObject.Dis_block_m) Then
                    Exit Sub
                End If
                ' The field is IsSelect here, so this proceeds for non-empty rows that are either
                ' unselected or pass IsMultiselect or IsDVnotEquals; a plainly selected row is not
                ' toggled off by a click.
                If Not (view.FocusedColumn.FieldName <> "IsSelect" OrElse
                    (dRow.Item("IsSelect") AndAlso Not fRUP.ModulPlan.IsMultiselect(dRow) AndAlso Not fRUP.ModulPlan.IsDVnotEquals(dRow)) OrElse
                    Not dRow.Item("IsNotEmpty")) Then
                    ' ChangeIsSelect is wrapped in data updates on both the main grid and its
                    ' footer, so each recalculates once.
                    MainGrid.BeginDataUpdate()
                    MainGridFooter.BeginDataUpdate()
                    fModPlan.ChangeIsSelect(dRow)
                    MainGrid.EndDataUpdate()
                    MainGridFooter.EndDataUpdate()

                    ' Focus is bounced through Name and back to IsSelect before the view reloads
                    ' its data.
                    view.FocusedColumn = view.Columns("Name")
                    view.FocusedColumn = view.Columns("IsSelect")
                    view.RefreshData()
                    Exit Sub
                End If
            Else
                ' Any click outside IsSelect, or one made while MasterRowStateChecked is set,
                ' clears the flag, so a set flag swallows exactly one IsSelect click.
                MasterRowStateChecked = False
            End If
        End If
    End Sub

    Private Sub FModGrid_ValidatingEditor(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs) Handles FGridChild3.ValidatingEditor, FGridChild2.ValidatingEditor, FGridChild1.ValidatingEditor, FMainGrid.ValidatingEditor
        Dim view As GridView = TryCast(sender, GridView)
        Dim dRow As DataRow
        dRow = view.GetDataRow(view.FocusedRowHandle)
        ' DBNull is treated as an empty string for the checks below.
        Dim Value As String = CStr(If(IsDBNull(e.Value), "", e.Value))
        Dim bOnlyNumbers As Boolean
        'Только положительные значения
        If (view.FocusedColumn.AbsoluteIndex >= view.Columns("ZETExp").AbsoluteIndex And view.FocusedColumn.AbsoluteIndex < view.Columns("Cmpt").AbsoluteIndex) Or view.FocusedColumn.FieldName = "HinZET" Then
            bOnlyNumbers = view.FocusedColumn.AbsoluteIndex > view.Columns("HoursOstIzuch").AbsoluteIndex And view.FocusedColumn.AbsoluteIndex < view.Columns("Kaf").AbsoluteIndex
            If Value <> "" Then
                ' Commas become dots and minus signs are stripped, so "-5" becomes "5"; empty or
                ' non-numeric input becomes "0".
                Value = Replace(Value, ",", ".")
                Value = Replace(Value, "-", "")
                If Not IsNumeric(Value) Then
                    Value = "0"
                End If
            Else
                Value = "0"
            End If
            ' Columns strictly between HoursOstIzuch and Kaf, and ZET columns other than HinZET,
            ' are rounded to two decimals.
            If bOnlyNumbers Or view.FocusedColumn.FieldName.Contains("ZET") And view.FocusedColumn.FieldName <> "HinZET" Then
                Dim lVal As Single = 0
                Single.TryParse(Value, lVal)

                Value = Math.Round(CDbl(lVal), 2).ToString()
            End If
            ' A zero is stored as DBNull, except in HinZET, where "0" is kept.
            If CDbl(Value) = 0 And view.FocusedColumn.FieldName <> "HinZET" Then 'если ноль, то не сохраняем
                e.Value = DBNull.Value
            Else
                e.Value = Value
            End If
        ElseIf view.FocusedColumn.FieldName = "Name" AndAlso Not fRUP Is Nothing AndAlso Not fRUP.PlanDS Is Nothing AndAlso fRUP.PlanDS.ПланыСтроки.ДисциплинаColumn.MaxLength > 0 Then
            If Value.Length > fRUP.PlanDS.ПланыСтроки.ДисциплинаColumn.MaxLength Then
                e.Value = Value.Substring(0, fRUP.PlanDS.ПланыСтроки.ДисциплинаColumn.MaxLength)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns Код of the first ПланыЦиклы row whose СтарыйКод is 66, or 0 when there is none.
    ''' </summary>
    Private ReadOnly Property GetPPId As Integer
        Get
            Dim rows() As DataRow = fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод=" & 66)
            If rows.Length > 0 Then
                GetPPId = CInt(rows(0)("Код"))
            Else
                GetPPId = 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same lookup with СтарыйКод 60, returning 0 when no row matches.
    ''' </summary>
    Private ReadOnly Property GetOPBlkId As Integer
        Get
            Dim rows() As DataRow = fRUP.PlanDS.ПланыЦиклы.Select("СтарыйКод=" & 60)
            If rows.Length > 0 Then
                GetOPBlkId = CInt(rows(0)("Код"))
            Else
                GetOPBlkId = 0
            End If
        End Get
    End Property

End Class
