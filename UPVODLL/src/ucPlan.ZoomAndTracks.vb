' Toolbar handlers for the plan editor control: generating work-programme documents, importing
' data, clearing contact hours, adding blocks, rebuilding indexes, zooming the plan grids and
' assigning or checking tracks for elective rows. Most handlers start from the focused data row of
' the main plan grid and hand the work to helper classes or dialogs built around myRUP and DesRUP.
' Bulk edits are wrapped in paired begin/end update calls, and the string token returned by the
' begin call must be passed back to the matching end call. Zoom state lives in the shared fields
' curFontSize, newFontSize, sngClContrWidth and sngKoeffRowHeigth, which stay consistent only
' while zooming goes through the zoom combo box.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports SOLBEFEN.dsSOLBEFEN
Imports SOLBEFEN.Global
Imports System.Drawing.Color
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils.Drawing
Imports System.Math
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraBars
Imports DRANOLOR

Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

#Region "Скачаем РПД"
    Private Sub tsbRalmetecRPD_Click(sender As System.Object, e As System.EventArgs) Handles tsbRalmetecRPD.Click
        'Скачаем РПД
        Dim curRow As DataRow = CType(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView).GetFocusedDataRow()
        If IsNothing(curRow) Then Exit Sub
        ' Only a row with IsNotEmpty set and TypeObject equal to Discipline or Practice is
        ' accepted; anything else shows a warning and stops.
        If Not curRow("IsNotEmpty") OrElse (curRow("TypeObject") <> SOLBEFEN.Global.TypeObject.Discipline And curRow("TypeObject") <> SOLBEFEN.Global.TypeObject.Practice) Then
            MsgBox("Перейдите в строку обычной дисциплины или практики!", MsgBoxStyle.Exclamation, "Предупреждение")
            Exit Sub
        End If

        Dim dlgRalmetecRPD_inst As New dlgRalmetecRPD(DesRUP, curRow)
        ' For a practice the dialog is relabelled and the section count control is hidden, though
        ' its value is still passed on below.
        If curRow("TypeObject") = SOLBEFEN.Global.TypeObject.Practice Then
            dlgRalmetecRPD_inst.nRazdel.Visible = False
            dlgRalmetecRPD_inst.Label5.Visible = False
            dlgRalmetecRPD_inst.Label3.Text = "Цель изучения практики:"
            dlgRalmetecRPD_inst.Label4.Text = "Задачи освоения практики:"
            dlgRalmetecRPD_inst.Text = "Создание РПП для OBRILIX"
        End If

        ' OK stays disabled while Label6 is empty or still shows the save-path prompt, so the
        ' dialog cannot be confirmed with that text used as the target path.
        If dlgRalmetecRPD_inst.Label6.Text = "" Or dlgRalmetecRPD_inst.Label6.Text = "Укажите путь сохранения документов" Then
            dlgRalmetecRPD_inst.OK_Button.Enabled = False
        Else
            dlgRalmetecRPD_inst.OK_Button.Enabled = True
        End If

        ' Both branches pass the same dialog values, with Label6.Text as the save path; only the
        ' generator method differs by row type.
        If dlgRalmetecRPD_inst.ShowDialog() = DialogResult.OK Then
            If curRow("TypeObject") = SOLBEFEN.Global.TypeObject.Discipline Then
                myRUP.CreatRPDVGTU(dlgRalmetecRPD_inst.OrigRow, dlgRalmetecRPD_inst.strSelDisc.Text, dlgRalmetecRPD_inst.strZadDisc.Text, dlgRalmetecRPD_inst.nRazdel.Value, dlgRalmetecRPD_inst.Label6.Text, dlgRalmetecRPD_inst.WSOZF, dlgRalmetecRPD_inst.WSZF)

            ElseIf curRow("TypeObject") = SOLBEFEN.Global.TypeObject.Practice Then
                myRUP.CreatVGTURPP(dlgRalmetecRPD_inst.OrigRow, dlgRalmetecRPD_inst.strSelDisc.Text, dlgRalmetecRPD_inst.strZadDisc.Text, dlgRalmetecRPD_inst.nRazdel.Value, dlgRalmetecRPD_inst.Label6.Text, dlgRalmetecRPD_inst.WSOZF, dlgRalmetecRPD_inst.WSZF)
            End If

        End If

    End Sub
#End Region

#Region "Импортируем данные"
    Private Sub tsbImportInfoForBeltaRen_Click(sender As System.Object, e As System.EventArgs) Handles tsbImportInfoForBeltaRen.Click
        Dim dlgBeltaRen_inst As New dlgBeltaRen(myRUP)

        If dlgBeltaRen_inst.ShowDialog() = DialogResult.OK Then
            ' flagOK reports overall success; otherwise FileList holds the files that could not be
            ' changed, and each is listed on its own tab-indented line.
            If dlgBeltaRen_inst.flagOK Then
                MessageBox.Show("Процесс успешно завершен", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim str As String = ""
                For Each s As String In dlgBeltaRen_inst.FileList
                    str += vbTab & "- " & s & vbLf
                Next
                MessageBox.Show("Ошибка при попытке внести изменения в следующие файлы: " & vbLf + str, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        ' The dialog is disposed whatever the result, after its flagOK and FileList have been
        ' read.
        dlgBeltaRen_inst.Dispose()
    End Sub
#End Region

#Region "Обнуление контактных часов"
    Private Sub tsbClearKontactH_Click(sender As System.Object, e As System.EventArgs) Handles tsbClearKontactH.Click
        Dim sCode As String = GetIndividualNumber()
        Dim cur_cursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        Form.tsStatus.Text = "Выполняется процесс..."
        Update()
        Dim s_updates As String = ""
        ' The footer update begins before the other grids are suspended, and the two are resumed
        ' in reverse order below.
        DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
        s_updates = DesRUP.DPlanModule.AllGridBeginUpdates()
        Dim klKontHour As New clDistrKontactHours(myRUP, sCode, myRUP.PlanDS)
        ' Only the listed individual numbers lead to clearing, and 2985 uses its own variant; any
        ' other number still suspends and resumes the grids but changes nothing.
        Select Case sCode
            Case "2711", "4419", "2498", "3471", "3498", "3003", "2681", "5005"
                klKontHour.ClearKontactHours()
            Case "2985"
                klKontHour.ClearKontactHoursELTATEC()
        End Select
        DesRUP.DPlanModule.AllGridEndUpdates(s_updates, False)
        DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()


        Form.tsStatus.Text = "Готово"
        Cursor = cur_cursor
    End Sub
#End Region

#Region "Добавление новых блоков ФТД, Адаптация"
    Private Sub tsbAddNewBlockForCALTANIX_Click(sender As Object, e As EventArgs) Handles tsbAddNewBlockForCALTANIX.Click
        GetIndividualNumber()

        Dim cur_cursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        Form.tsStatus.Text = "Выполняется процесс..."
        Update()
        Dim s_updates As String = ""
        DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
        s_updates = DesRUP.DPlanModule.AllGridBeginUpdates()
        Dim klAddNewBlock As New clCALTANIX(DesRUP, myRUP)
        klAddNewBlock.AddNewBlocks()

        DesRUP.DPlanModule.AllGridEndUpdates(s_updates, False)
        DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()

        Form.tsStatus.Text = "Готово"
        Cursor = cur_cursor
    End Sub

#End Region

#Region "Обновление индексов"

    Private Sub tsbUpdateIndex_Click(sender As System.Object, e As System.EventArgs) Handles tsbUpdateIndex.Click
        Dim cur_cursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        Form.tsStatus.Text = "Выполняется процесс..."
        Update()
        ' The scroll position is saved because the forced index rebuild can reset it; the grid is
        ' then moved up by the restored value so it matches the scroll bar.
        Dim i As Integer = VScrollBar1.Value
        DesRUP.DPlanModule.UpdateIndexForcibly()

        'Возвращаем прокрутку
        VScrollBar1.Value = i
        GridControlPlan.Location = New Point(GridControlPlan.Location.X, -1 * VScrollBar1.Value)

        Form.tsStatus.Text = "Готово"
        Cursor = cur_cursor

    End Sub
#End Region

#Region "Масштабирование таблицы"

    ''' <summary>
    ''' Applies a relative scale factor to the footer, header and module grids and returns True only
    ''' if the footer zoom succeeded. Example: going from 100% to 125% gives curDelta 1.25, so
    ''' sngClContrWidth grows by 1.25 and the row height factor becomes 1.25, while going to 75%
    ''' gives 0.75 multiplied by sngZoomKoeff.
    ''' </summary>
    Private Function ZoomGridViews(ByVal curDelta As Single) As Boolean

        Try

            ' A zero factor is treated as 1 so the widths below are never multiplied to zero.
            curDelta = If(curDelta = 0, 1, curDelta)

            'Меняем размер шрифта в таблице
            If ZoomFontInGridView(MainGridFooter, curDelta, Nothing, Nothing, Nothing, False, newFontSize < 1 OrElse curFontSize < 1, True, True) = True Then

                ' The header grids are scaled only after the footer succeeds, so a failed footer
                ' zoom leaves every grid and the stored width unchanged.
                sngClContrWidth *= curDelta

                ' At exactly 100% the row height factor resets to 1 instead of accumulating
                ' ratios.
                sngKoeffRowHeigth = If(newFontSize = 1, 1,
                                       curDelta * If(newFontSize < 1, sngZoomKoeff, 1))

                DesRUP.DPlanModule.ClContrWidth = sngClContrWidth

                Me.UseWaitCursor = True

                'Пробуем получить синхронный скроллинг
                ZoomFontInGridView(MainGridHeader, curDelta, Nothing, Nothing, Nothing, False, newFontSize < 1 OrElse curFontSize < 1, True, True)

                ZoomFontInGridViewWithHeader(MainGridHeader,
                                            gridMainModules,
                                            curDelta,
                                            gridDiscChild1, gridDiscChild2, gridDiscChild3, True,
                                            DesRUP.DPlanModule.sngGlobalKoeffMax,
                                            DesRUP.DPlanModule.memo,
                                            DesRUP.DPlanModule.memo2,
                                            True)

                Me.UseWaitCursor = False

                'необходимо обновление позиции
                DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)

                ' Called with -1 and a large bound, which recomputes the grid height after the new
                ' row heights.
                GridControlPlan.Focus()

                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Ctrl with the wheel moves the zoom combo one step per event; changing its SelectedIndex
    ''' triggers the zoom handler, so the wheel and the combo share a single path.
    ''' </summary>
    Private Sub gridMainModules_MouseWheel(sender As Object, e As MouseEventArgs) _
        Handles gridDiscChild1.MouseWheel,
        gridDiscChild2.MouseWheel,
        gridMainModules.MouseWheel


        Try

            If My.Computer.Keyboard.CtrlKeyDown Then

                If e.Delta = 0 Then Exit Sub
                'Меняем масштаб

                Dim comboIndex As Integer = ToolStripComboBoxZoomPercent.SelectedIndex

                ' Indexes are kept within 0 to 10; a step beyond either end is ignored.
                If (comboIndex + IIf(e.Delta > 0, 1, -1) > 10) Or (comboIndex + IIf(e.Delta > 0, 1, -1) < 0) Then Exit Sub

                ToolStripComboBoxZoomPercent.SelectedIndex = comboIndex + IIf(e.Delta > 0, 1, -1)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Converts the selected percent item into a scale and zooms by its ratio to the current scale.
    ''' Example: with curFontSize 1 and item "150%", newFontSize becomes 1.5 and curDelta 1.5.
    ''' </summary>
    Private Sub ToolStripComboBoxZoomPercent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxZoomPercent.SelectedIndexChanged

        'Не в запланированный момент не отрабатываем
        'Например при генерации самого элемента управления
        If isInitialize = False Then
            Exit Sub
        End If

        ' The handler is detached during its own work so selection changes made meanwhile do not
        ' re-enter it, and it is reattached on both exit paths.
        RemoveHandler ToolStripComboBoxZoomPercent.SelectedIndexChanged, AddressOf ToolStripComboBoxZoomPercent_SelectedIndexChanged

        ToolStripComboBoxZoomPercent.BeginUpdate()

        Try

            newFontSize = Int(Replace(ToolStripComboBoxZoomPercent.SelectedItem, "%", "")) / 100

            ' Picking the current zoom again does nothing apart from restoring the handler and the
            ' combo update state.
            If curFontSize = newFontSize Then

                AddHandler ToolStripComboBoxZoomPercent.SelectedIndexChanged, AddressOf ToolStripComboBoxZoomPercent_SelectedIndexChanged
                ToolStripComboBoxZoomPercent.EndUpdate()

                Exit Sub

            End If

            curDelta = newFontSize / curFontSize

            If ZoomGridViews(curDelta) Then

                ' curFontSize advances only when the zoom succeeded, so the next ratio is measured
                ' from the scale actually applied.
                curFontSize = newFontSize
            End If

        Catch ex As Exception

        End Try

        ToolStripComboBoxZoomPercent.EndUpdate()
        AddHandler ToolStripComboBoxZoomPercent.SelectedIndexChanged, AddressOf ToolStripComboBoxZoomPercent_SelectedIndexChanged

    End Sub
#End Region

    Private Sub ucPlan_Load(sender As Object, e As EventArgs)
        ToolStripComboBoxZoomPercent.SelectedIndex = defSelIndexZoom
        isInitialize = True
    End Sub
    ''' <summary>
    ''' Outlines the focused row of the focused view with a rectangle inset by one pixel, so bounds
    ''' of (0,0,100,20) become (1,1,98,18), then draws separator lines over gridMainModules.
    ''' </summary>
    Private Sub GridControlPlan_Paint(sender As Object, e As PaintEventArgs)
        Dim View As GridView = TryCast(TryCast(sender, GridControl).FocusedView, GridView)
        Dim vi As GridViewInfo = TryCast(View.GetViewInfo(), GridViewInfo)
        Dim ri As GridRowInfo = vi.GetGridRowInfo(View.FocusedRowHandle)
        If ri IsNot Nothing Then
            Dim r As New Rectangle()
            r = ri.Bounds
            If r <> Rectangle.Empty Then
                r.X += 1
                r.Y += 1
                r.Height -= 2
                r.Width -= 2
                e.Graphics.DrawRectangle(Pens.Salmon, r)
            End If
        End If


        vi = TryCast(gridMainModules.GetViewInfo(), GridViewInfo)
        If vi.RowsInfo IsNot Nothing Then
            Dim cell As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridDataRowInfo = Nothing
            For Each rowInfo As GridRowInfo In vi.RowsInfo
                ' Group rows with non-blank text get a bottom line that starts further right for
                ' deeper levels, e.g. row level 1 starts 41 pixels from the row's left edge; data
                ' rows get lines at the top and bottom of every cell.
                If rowInfo.IsGroupRow AndAlso gridMainModules.GetGroupRowDisplayText(rowInfo.RowHandle).Trim <> "" Then
                    e.Graphics.DrawLine(Pens.Black, New Point(rowInfo.Bounds.X + gridMainModules.GetRowLevel(rowInfo.RowHandle) * 21 + 20, rowInfo.Bounds.Bottom), New Point(rowInfo.Bounds.Right, rowInfo.Bounds.Bottom))
                Else
                    If Not rowInfo.IsGroupRow Then
                        cell = TryCast(rowInfo, GridDataRowInfo)
                        If cell IsNot Nothing Then
                            For Each c As GridCellInfo In cell.Cells
                                e.Graphics.DrawLine(Pens.Black, New Point(c.Bounds.Left, c.Bounds.Top), New Point(c.Bounds.Right, c.Bounds.Top))
                                e.Graphics.DrawLine(Pens.Black, New Point(c.Bounds.Left, c.Bounds.Bottom), New Point(c.Bounds.Right, c.Bounds.Bottom))
                            Next
                        End If
                    End If
                End If
            Next
        End If
    End Sub

#Region "Назначение трека выборной дисциплине"

    Private Sub tsbTracks_Click(sender As Object, e As EventArgs) Handles tsbTracks.Click
        Dim dr As DataRow = CType(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView).GetFocusedDataRow()
        If IsNothing(dr) Then Exit Sub
        ' The grid row is matched to its ПланыСтроки record through its ID, and nothing happens if
        ' no record is found.
        Dim dr_row As ПланыСтрокиRow = myRUP.PlanDS.ПланыСтроки.FindByКод(dr("ID"))

        If dr_row Is Nothing = False Then

            ' Rows whose object kind is the plain discipline kind are refused, since only elective
            ' kinds can be tied to tracks.
            If GetValueIsDBNull(dr_row("ВидОбъекта")) = VidObject.Дисциплина Then
                MsgBox("Закреплять за треками можно только выборные дисциплины/практики/ГИА.", MsgBoxStyle.Exclamation, "Внимание!")
                Exit Sub
            End If

            ' Rows marked to be counted without credit units, or flagged as physical education,
            ' are refused as well.
            If GetValueIsDBNull(dr_row("СчитатьБезЗЕТ")) OrElse GetValueIsDBNull(dr_row("ПризнакФизкультуры")) Then
                MsgBox("Дисциплина """ & dr_row.Дисциплина & """ не может быть закрепелена за треками.", MsgBoxStyle.Exclamation, "Внимание!")
                Exit Sub
            End If

            ' The same dialog is opened in check mode by tsbCheckTracks with Nothing and True.
            Dim dlgTrackCALVOVIO_inst As New dlgTrackCALVOVIO(myRUP, dr_row, False)
            dlgTrackCALVOVIO_inst.ShowDialog()
            dlgTrackCALVOVIO_inst.Dispose()

        End If

    End Sub

    Private Sub tsbCheckTracks_Click(sender As Object, e As EventArgs) Handles tsbCheckTracks.Click

        Dim dlg_check_tracks = New dlgTrackCALVOVIO(myRUP, Nothing, True)

        Dim dlgResult As DialogResult = dlg_check_tracks.ShowDialog()
        dlg_check_tracks.Dispose()
        If dlgResult = DialogResult.OK Then
            ' Action 1 always shows the check results; action 2 shows them only when errors are
            ' found and otherwise opens a new plan window for the selected track.
            Select Case dlg_check_tracks.actionCode
                Case 1
                    '1 - закрытие
                    Dim checkCalvovio As New clCALVOVIO(myRUP, myRUP.PlanDS)
                    checkCalvovio.CheckTracks()
                    ' The results form is created before the errors are written out and shown only
                    ' afterwards.
                    Dim frmRezult As New frmRezultGlobalCheck(myRUP, False, False, True, True)
                    checkCalvovio.WriteXMLError()
                    frmRezult.Show()

                Case 2

                    '2 - построение плана глобальной проверки
                    Dim checkCalvovio As New clCALVOVIO(myRUP, myRUP.PlanDS)
                    checkCalvovio.CheckTracks()

                    If Not checkCalvovio.isGoodCheck Then
                        'Найдены ошибки
                        Dim frmRezult As New frmRezultGlobalCheck(myRUP, False, False, True, True)
                        checkCalvovio.WriteXMLError()
                        frmRezult.Show()
                        Exit Sub
                    End If

                    Dim directoryNameRUP As String = IO.Path.GetDirectoryName(myRUP.FullFileName)
                    ' When the plan's directory part is "[DB]", empty or a bare backslash, the
                    ' plan's Код is used in place of the full path. Example: track 5 and file
                    ' C:\Plans\a.plx give "&newplantrack5|C:\Plans\a.plx".
                    file_name = "&newplantrack" & dlg_check_tracks.selIdTrack.ToString & "|" & If(directoryNameRUP = "[DB]" Or directoryNameRUP = "" Or directoryNameRUP = "\", (myRUP.MyPlanRow.Код).ToString, myRUP.FullFileName)
                    collSelVZ = Nothing

                    Dim cur_cursor As Cursor = Cursor
                    Cursor = Cursors.WaitCursor

                    ' file_name and collSelVZ are set before the new main window is constructed.
                    Dim frnGraphMain_inst As New frnMain()

                    With frnGraphMain_inst.Designer.DPlanModule
                        ' Grid handlers on the new window are detached while column visibility
                        ' changes and then reattached with the returned token.
                        Dim s_DeleteUpdates As String = .RemoveHandler_Grid(frnGraphMain_inst.Designer.DPlanModule.MainGrid, False)
                        If frnGraphMain_inst.Designer.DPlanModule.ChangeVisibleItogoColumns() Then
                            frnGraphMain_inst.Designer.DPlanModule.ChangeVisibleColumnsInGrid("", True)
                            frnGraphMain_inst.Designer.DCmpt.ChangeVisiblePartColumnInTList()
                        End If
                        frnGraphMain_inst.Designer.DPlanModule.AddHandler_Grid(frnGraphMain_inst.Designer.DPlanModule.MainGrid, s_DeleteUpdates, False)

                        frnGraphMain_inst.Designer.DTitle.FillDataGlobal() 'Заполним поля ввода на титульном листе

                        frnGraphMain_inst.Show()
                        collSelVZ = Nothing
                        Form.tsStatus.Text = "Готово"
                        Cursor = cur_cursor

                    End With

            End Select
        End If


    End Sub

    ''' <summary>
    ''' Toggles elective status on the focused row after two refusals: a parent row that is already
    ''' elective, and an elective lock recorded for the row.
    ''' </summary>
    Private Sub tsbtElectiveDisc_Click(sender As Object, e As EventArgs) Handles tsbtElectiveDisc.Click
        Dim curRow As DataRow = CType(DesRUP.DPlanModule.MainGrid.GridControl.FocusedView, GridView).GetFocusedDataRow()

        If IsNothing(curRow) Then Exit Sub

        'Данная проверка сделана, т.к. при назначении элективности подчиненной строке в топовой не проставляется коэф. 1.07
        If curRow("LevelNum") > 1 Then   'Проверка на уровень строки, для разрешения только для модулей и не главных дисциплин/практик
            ' The parent is reached through the relation named after the level above, so a row at
            ' LevelNum 3 uses "Children_2".
            Dim LastRow As DataRow = curRow.GetParentRow("Children_" & curRow("LevelNum") - 1)
            If Not LastRow Is Nothing AndAlso Not LastRow.IsNull("Elective") Then
                If LastRow("Elective") = True Then
                    MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                    Exit Sub
                End If
            End If
        End If

        ' A matching row in ПланыСтрокиЗапрет with the elective lock code blocks the operation.
        Dim cntRows() As DataRow = myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & curRow("ID") & " and КодЗапрета=" & LockType.ElectiveLock)
        If cntRows.Length > 0 Then
            MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
            Exit Sub
        End If

        ' Grid handlers are detached while SetElective edits the data, then restored with the same
        ' token.
        Dim s_updates As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        myRUP.ModulPlan.SetElective(curRow)

        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, s_updates, False)

        ' Group and total summaries are refreshed afterwards so the footer totals reflect the
        ' changed row.
        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

    End Sub
#End Region

End Class
