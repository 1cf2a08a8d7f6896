' Saving checks, window title, status-bar progress and printing for the main plan form, as one
' part of the partial frnMain class. PreSaveToDB runs an ordered chain of guards before a plan
' goes to the database and returns False at the first one that fails, usually after telling the
' user why. SaveToFile writes the plan to a file and wires UpdateProgress in as the plan's
' progress callback for the length of the save. Status-bar progress runs as StartProgress, then
' UpdateProgress calls, then FinishProgress. The print handler walks the sections picked in
' DialogPrint once per copy, switching tabs so each section's data is filled, while the pPrint
' panel shows progress and the CancelPrint flag, set by the cancel button, stops the loop.
Imports SOLBEFEN.DB
Imports SOLBEFEN.Docs
Imports DRANOLOR
Imports SOLBEFEN
Imports MMISReporting
Imports UPVODLL.rupDB
Imports UPVODLL.PlanModule
Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every pre-save check passes, and False at the first check that fails.
    ''' The checks run in this order: plan objects exist, the database connection is up, the plan
    ''' has a worksheet and an academic year, the DataSet constraints hold, the database version is
    ''' current, a changed year is confirmed, access is allowed, no concurrent edit blocks the save,
    ''' and handbooks are dealt with. expert only controls whether the handbook-sync prompt is
    ''' offered. The rising StatusProgress values from 24 to 52 mark each stage as it is passed.
    ''' </summary>
    Private Function PreSaveToDB(ByVal expert As Boolean) As Boolean
        ' Any missing link in the myRUP → PlanDS → MyPlanRow chain aborts silently, with no
        ' message, because every later check dereferences these objects.
        If Me.myRUP Is Nothing OrElse Me.myRUP.PlanDS Is Nothing OrElse Me.myRUP.MyPlanRow Is Nothing Then
            Return False
        End If

        Dim sErr As String = ""

        ' Every database failure message below also points the user to saving to a file, since
        ' only the database route is blocked.
        If Not SOLBEFEN.[Global].ChkConnect() Then
            MessageBox.Show("База данных недоступна, попробуйте переподключиться и повторить сохранение плана." & vbNewLine _
                            & "Вы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.", "Ошибка подключения", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Me.StatusProgress(24, "", 0)
        If Me.myRUP.MyWS Is Nothing Then
            MessageBox.Show("Критическая ошибка. Объект плана не содержит данных", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        ' A blank or whitespace-only year counts as missing. The user is moved to the title tab
        ' and the year editor is focused so the field can be filled straight away.
        If Me.myRUP.MyPlanRow.IsУчебныйГодNull OrElse Me.myRUP.MyPlanRow.УчебныйГод.Trim = "" Then
            MessageBox.Show("Не заполнено поле 'Учебный год'", "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If Me.TabMain.SelectedTab.Name <> "tpTitle" Then
                Me.TabMain.SelectedTab = Me.tpTitle
            End If
            Me.txtUchYearEdit.Focus()
            Return False
        End If
        Me.StatusProgress(28, "", 0)
        ' Turning EnforceConstraints on makes ADO.NET validate the whole DataSet and throw if any
        ' row breaks a constraint. This is how invalid plan data is caught before the save.
        Try
            Me.myRUP.PlanDS.EnforceConstraints = True
        Catch ex As Exception
            Dim crs As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            ' While CheckConstrains runs, a wait cursor is shown and the previous cursor is
            ' restored afterwards. The error text is shown only when CheckConstrains returns True,
            ' but the save is aborted in both cases.
            If DRANOLOR.[Global].CheckConstrains(Me.myRUP.PlanDS, 1) Then
                MessageBox.Show("Не удаётся сохранить план в базу." & vbNewLine & ex.Message & vbNewLine _
                                & "Вы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Me.Cursor = crs
            Return False
        End Try
        Me.StatusProgress(30, "", 0)
        If Not SOLBEFEN.[Global].CheckVerDB() Then
            MessageBox.Show("Структура базы данных 'Деканат' устарела, для корректной работы требуется её обновление." & vbNewLine _
                            & "Пожалуйста, проведите обновление структуры базы на сервере при помощи программы UserManager" & vbNewLine _
                            & "Вы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Me.StatusProgress(32, "", 0)
        ' This check runs only in TrustMode, for a row that already has an Original version (one
        ' loaded from the database rather than newly added), and only when the year in the Current
        ' version differs from the Original one. Object.Equals handles DBNull on either side.
        If Me.myRUP.TrustMode AndAlso Me.myRUP.MyPlanRow.HasVersion(DataRowVersion.Original) AndAlso Not Object.Equals(Me.myRUP.MyPlanRow.Item("УчебныйГод", DataRowVersion.Current), Me.myRUP.MyPlanRow.Item("УчебныйГод", DataRowVersion.Original)) Then
            ' Looks for an existing plan with the same file name in the new year. Single quotes
            ' are doubled so that names such as O'Neil stay inside the SQL string literal.
            Dim oldPlan As DataTable = SOLBEFEN.[Global].FillDT("SELECT * FROM Планы WHERE " & If(Me.myRUP.MyPlanRow.IsУчебныйГодNull, "УчебныйГод is null", "УчебныйГод = '" & Me.myRUP.MyPlanRow.УчебныйГод.Replace("'", "''") & "'") & " AND ИмяФайла = '" & Me.myRUP.MyPlanRow.ИмяФайла.Replace("'", "''") & "'")
            sErr = "В плане был изменен учебный год." & vbNewLine _
                & "ВНИМАНИЕ! Это приведет к созданию дубликата текущего плана в указанном учебном году." _
                & "Оригинальный план при этом изменен не будет! При необходимости, Вы можете удалить его позже через Конфигуратор ПО."
            ' If such a plan exists, the user must press OK to overwrite it or Cancel to abort. If
            ' none exists, the duplicate warning is shown for information only and the save goes
            ' on.
            If oldPlan.Rows.Count > 0 Then                '(по имени существует др. файл)
                If MessageBox.Show(sErr & vbNewLine & vbNewLine & "Но план с именем '" & Me.myRUP.MyPlanRow.ИмяФайла & "' уже имеется" & If(Me.myRUP.MyPlanRow.IsУчебныйГодNull, "", " в учебном году '" & Me.myRUP.MyPlanRow.УчебныйГод & "'") & "." & vbNewLine & "Хотите перезаписать его (ОК)? Иначе измените имя плана и повторите операцию.", "Внимание", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = vbCancel Then
                    Return False
                End If
            Else
                MessageBox.Show(sErr, "Внимание", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        Me.StatusProgress(34, "", 0)
        ' A row that is still Added is checked for insertion and any other state for modification.
        ' On refusal, sErr comes back filled with the reason, which is then shown to the user.
        If Not DRANOLOR.[Global].ChkAccessPlanEx(Me.myRUP.MyPlanRow, If(Me.myRUP.MyPlanRow.RowState = DataRowState.Added, DataRowState.Added, DataRowState.Modified), sErr, True) Then
            MessageBox.Show(sErr, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If Me.myRUP.TrustMode Then
            Me.StatusProgress(36, "", 0)
            ' Error aborts the save. Editing asks the user to confirm, and on Yes the save goes on
            ' with TrustMode turned off for this plan. Any other status passes through with no
            ' prompt.
            Select Case Me.myRUP.MyWS.WasEditedOther(sErr)
                Case SOLBEFEN.[Global].SaveStatus.Error
                    MessageBox.Show(sErr, "Отказ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Case SOLBEFEN.[Global].SaveStatus.Editing
                    If MessageBox.Show(sErr, "Внимание", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.Yes Then
                        Return False
                    End If
                    Me.myRUP.TrustMode = False
            End Select
        End If

        ' Any exception thrown while checking or syncing handbooks is routed through the same
        ' constraint diagnosis as before, using mode 2 instead of 1, and the save is aborted.
        Try
            'Проверка расхождения между справочниками плана и базой при сохранении плана
            Dim ansSyncHandb As DialogResult = DialogResult.Cancel
            ' When expert is False, the prompt is never shown and this method leaves the handbooks
            ' as they are.
            If expert AndAlso Me.myRUP.MyWS.NeedSyncHandbooks Then
                ansSyncHandb = MessageBox.Show("Один или несколько справочников не синхронизированы!" & vbNewLine & _
                                                "Нажмите Да, если хотите самостоятельно синхронизировать справочники? (для экспертов)" & vbNewLine & _
                                                "Нажмите Нет, если хотите, чтобы программа сама попыталась синхронизировать справочники (рекомендуется)" & vbNewLine & _
                                                "Нажмите Отмена, чтобы отменить операцию сохранения.", "Запрос подтверждения", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                ' Yes replaces each handbook table that needs syncing with the database copy over
                ' the shared connection. No does nothing here and lets the save continue. Cancel,
                ' or closing the dialog, aborts the save.
                If ansSyncHandb = Windows.Forms.DialogResult.Yes Then
                    For Each tbl As System.Data.DataTable In Me.myRUP.MyWS.HandbooksForSync(False)
                        SOLBEFEN.[Global].UseHandbookFromDB(tbl, DRANOLOR.[Global].cnn)
                    Next
                ElseIf ansSyncHandb = Windows.Forms.DialogResult.No Then
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Dim crs As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            If DRANOLOR.[Global].CheckConstrains(Me.myRUP.PlanDS, 2) Then
                MessageBox.Show("Не удаётся сохранить план в базу." & vbNewLine & ex.Message & vbNewLine _
                                    & "Вы можете сохранить план в файл, а когда проблема будет устранена, сохранить его в базу.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Me.Cursor = crs
            Return False
        End Try
        Me.StatusProgress(52, "", 0)
        Return True
    End Function
    ''' <summary>
    ''' Builds the window caption from the plan's education flags and file name, and does nothing
    ''' when no plan is loaded. When OST is 3, NPO takes precedence over SPO, and anything else
    ''' gives ВПО. Otherwise the checks run SPO_NPO, then DPO, then the default ВО. For example,
    ''' with OST = 3, EduSPO True and EduNPO False, the caption becomes "УП СПО (EduText, OSTText) "
    ''' followed by the file name.
    ''' </summary>
    Private Sub SetHeaderText()
        If Me.myRUP Is Nothing Then Exit Sub
        Me.Text = "УП "
        If Me.myRUP.OST = 3 Then
            If Me.myRUP.EduNPO Then
                Me.Text = Me.Text & "НПО"
            ElseIf Me.myRUP.EduSPO Then
                Me.Text = Me.Text & "СПО"
            Else
                Me.Text = Me.Text & "ВПО"
            End If
        ElseIf Me.myRUP.EduSPO_NPO Then
            Me.Text = Me.Text & "СПО"
        ElseIf Me.myRUP.EduDPO Then
            Me.Text = Me.Text & "ДО"
        Else
            Me.Text = Me.Text & "ВО"
        End If

        ' Assistantship replaces everything built so far with a fixed caption, and only the file
        ' name is appended after it. DPO plans get no bracketed part. The comma is added only when
        ' EduText is non-empty, giving "(OSTText)" on its own when there is no EduText.
        If Me.myRUP.EduAssist Then
            Me.Text = "УП ВПО (АССИСТЕНТУРА-СТАЖИРОВКА)"
        Else
            If Not Me.myRUP.EduDPO Then
                Me.Text = Me.Text & " (" & Me.myRUP.EduText & If(Me.myRUP.EduText <> "", ", ", "") & Me.myRUP.OSTText & ") "
            End If
        End If
        Me.Text = Me.Text & Me.myRUP.FileName
    End Sub

    ''' <summary>
    ''' Resets the status-bar progress to its minimum and shows it. An empty text falls back to a
    ''' generic "operation in progress" message.
    ''' </summary>
    Private Sub StartProgress(Optional ByVal text As String = "")
        If text = "" Then
            text = "Выполняется операция..."
        End If
        Me.tsStatus.Text = text
        Me.tsStatusProgress.Value = Me.tsStatusProgress.Minimum
        Me.tsStatusProgress.Visible = True
        ' Refresh repaints the status bar at once, so the message appears before the long
        ' operation blocks the UI thread.
        Me.StatusBar.Refresh()
    End Sub
    ''' <summary>
    ''' Sets the bar to full and then hides it, leaving "Готово" in the status text until the next
    ''' StartProgress call.
    ''' </summary>
    Private Sub FinishProgress()
        Me.tsStatus.Text = "Готово"
        Me.tsStatusProgress.Value = Me.tsStatusProgress.Maximum
        Me.tsStatusProgress.Visible = False
        Me.StatusBar.Refresh()
    End Sub
    ''' <summary>
    ''' Maps a 0–100 percentage onto the upper half of the bar. For example, incr = 50 gives 50 + 25
    ''' = 75, and incr = 100 gives 100.
    ''' </summary>
    Private Sub AddProgressAfter50(ByVal incr As Integer)
        Me.UpdateProgress(50 + 50 * incr / 100, "")
    End Sub
    ''' <summary>
    ''' incr is read as a percentage of the bar's range and clamped to Minimum..Maximum. For
    ''' example, with a 0–100 bar, incr = 75 gives 100 * 75 / 100 = 75, and incr = 130 is clamped to
    ''' 100. A non-empty txt also replaces the status text.
    ''' </summary>
    Private Sub UpdateProgress(ByVal incr As Integer, Optional ByVal txt As String = "")
        If txt <> "" Then
            Me.tsStatus.Text = txt
        End If
        Dim max As Integer = Me.tsStatusProgress.Maximum
        Dim min As Integer = Me.tsStatusProgress.Minimum
        Dim val As Integer = 0
        val = (max - min) * incr / 100
        If val > max Then
            val = max
        End If
        If val < min Then
            val = min
        End If
        Me.tsStatusProgress.Value = val
        Me.StatusBar.Refresh()
        ' DoEvents lets the form repaint and handle input while the save or other caller keeps the
        ' UI thread busy.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns False only when there is no plan, or when both the direct save and the Save As
    ''' fallback fail. When the re-attestation tab is open and HasReduceChange(0) returns Cancel,
    ''' the method returns True without saving anything.
    ''' </summary>
    Private Function SaveToFile(ByVal rup As CRUP, ByVal filename As String) As Boolean
        If rup Is Nothing Then
            Return False
        End If
        If Me.TabMain.SelectedTab.Name = Me.tpPerezachet.Name Then
            If Me.HasReduceChange(0) = Windows.Forms.DialogResult.Cancel Then
                Return True
            End If
        End If
        ' The plan reports save progress through this callback. It is cleared after the save, so
        ' the plan keeps no reference to the form between saves.
        rup.Progress = AddressOf Me.UpdateProgress
        Me.StartProgress("Сохранение плана...")
        Dim res As Boolean = rup.SaveToFile(filename)
        ' If writing to the given path fails, the user is offered Save As, and its result becomes
        ' the return value.
        If Not res Then
            res = Me.SaveAs(False)
        End If
        rup.Progress = Nothing
        Me.FinishProgress()
        Return res
    End Function

    ''' <summary>
    ''' Prints or previews the sections chosen in DialogPrint, once per copy. Any pending edit is
    ''' committed first, so the printed data matches what is on screen. The tab open before printing
    ''' is restored at the end, and the progress panel is hidden and the dialog disposed whether or
    ''' not the user pressed OK.
    ''' </summary>
    Private Sub tsbMainPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bbiMainPrint.ItemClick, bbMainPrint.ItemClick

        If Main.NotLegalMsg(Me.myRUP.IsLegal, "Печать недоступна.") Then
            Exit Sub
        End If
        If Me.DesRUP Is Nothing Then
            Exit Sub
        End If
        Me.EndEdit()
        Dim dlg As DialogPrint = New DialogPrint(Me.DesRUP, Me.TabMain.SelectedTab.Name, 0, "")
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CancelPrint = False
            Dim selTab As System.Windows.Forms.TabPage = Me.TabMain.SelectedTab
            Me.pPrintShow()
            Dim isPreview As Boolean = dlg.PrintPreview
            Dim copy_count As Integer = dlg.Copy
            Dim pos_num As Integer = 0
            ' A copy count below 1 is raised to 1, so at least one pass runs.
            If copy_count < 1 Then
                copy_count = 1
            End If
            Dim pos_count As Integer = dlg.Options.Count
            ' Only the first copy can be a preview; copies 2 and later always print.
            For copy_num As Integer = 1 To copy_count
                If copy_num > 1 Then
                    isPreview = False
                End If
                pos_num = 0
                If dlg.Options.PrintTitle Then
                    pos_num = pos_num + 1
                    ' Each section updates the progress panel before it prints. pPrintProgress
                    ' calls DoEvents, so a click on the cancel button can set CancelPrint here,
                    ' and Exit For then ends the current copy and every remaining copy.
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Титул...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DTitle.Print(isPreview, 0, "", 0)
                End If
                If dlg.Options.PrintGYP Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки График...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DGYP.Print(isPreview, 0, "")
                End If
                ' The OP structure section is printed only for plans with EduSPO4p set, even if it
                ' was ticked in the dialog.
                If dlg.Options.PrintOPStruct AndAlso Me.DesRUP.RUP.EduSPO4p Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Структура ОП...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DOPStruct.FillData()
                    Me.DesRUP.DOPStruct.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintPlan Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки План...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    ' The plan section is printed from the plan tab, so that tab is selected
                    ' first. When the form is hidden, selecting a tab may not fill it, so
                    ' TabPlanEnter is called directly to load the data.
                    If Me.TabMain.SelectedTab.Name <> Me.tpNewPlan.Name Then
                        Me.TabMain.SelectedTab = Me.tpNewPlan
                    End If
                    If Not Me.Visible Then
                        Me.TabPlanEnter()
                    End If
                    ' Empty rows are hidden only for the duration of the print and then shown
                    ' again. The True argument in the next section's Print call selects the
                    ' educational-activity part of the plan.
                    Me.DesRUP.DPlanModule.VisEmptyRows = False
                    Me.DesRUP.DPlanModule.Print(isPreview, 0, "", False)
                    Me.DesRUP.DPlanModule.VisEmptyRows = True
                End If
                ' The educational and research activity parts are printed only when asAspFGT2022
                ' is set.
                If dlg.Options.PrintPlanEduPart AndAlso Me.DesRUP.RUP.asAspFGT2022 Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать плана образовательной деятельности...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    If Me.TabMain.SelectedTab.Name <> Me.tpNewPlan.Name Then
                        Me.TabMain.SelectedTab = Me.tpNewPlan
                    End If
                    If Not Me.Visible Then
                        Me.TabPlanEnter()
                    End If
                    Me.DesRUP.DPlanModule.VisEmptyRows = False
                    Me.DesRUP.DPlanModule.Print(isPreview, 0, "", True)
                    Me.DesRUP.DPlanModule.VisEmptyRows = True
                End If
                If dlg.Options.PrintPlanNIPart AndAlso Me.DesRUP.RUP.asAspFGT2022 Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать плана научной деятельности...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DNIRAsp.FillData()
                    Me.DesRUP.DNIRAsp.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintPrPrep Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Практическая подготовка...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    If Me.TabMain.SelectedTab.Name <> Me.tpPrPreparing.Name Then
                        Me.TabMain.SelectedTab = Me.tpPrPreparing
                    End If
                    ' When the form is hidden, the practical-training data is filled explicitly
                    ' with the plan's ShowAllPrPrep setting.
                    If Not Me.Visible Then
                        Me.DesRUP.DPrPreparing.FillData(Me.myRUP.ShowAllPrPrep)
                    End If

                    Me.DesRUP.DPrPreparing.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintPractices Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Практики...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    If Me.TabMain.SelectedTab.Name <> Me.tpPractices.Name Then
                        Me.TabMain.SelectedTab = Me.tpPractices
                    End If
                    If Not Me.Visible Then
                        Me.DesRUP.DPractice.FillData(False)
                    End If

                    Me.DesRUP.DPractice.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintIGA Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки ГИА...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    ' All state-attestation tables are filled before any of them is printed. The
                    ' GEK table is skipped for asAspFGT2022 plans, and the Vex table is used only
                    ' for EduMag plans.
                    Me.DesRUP.DIGAGAK.FillData(True)
                    If Not Me.myRUP.asAspFGT2022 Then
                        Me.DesRUP.DIGAGEK.FillData(True)
                    End If
                    If Me.myRUP.EduMag Then
                        Me.DesRUP.DIGAVex.FillData(True)
                    End If
                    Me.DesRUP.DIGAGAK.Print(isPreview, 0, "")
                    If Not Me.myRUP.asAspFGT2022 Then
                        Me.DesRUP.DIGAGEK.Print(isPreview, 0, "")
                    End If
                    If Me.myRUP.EduMag Then
                        Me.DesRUP.DIGAVex.Print(isPreview, 0, "")
                    End If
                End If
                If dlg.Options.PrintSpec Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Спец...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DSpec.FillData()

                    Me.DesRUP.DSpec.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintCourses Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Курсы...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DCourse.FillData()

                    ' Plans with flagForMINOTIX set use a separate print routine for the courses
                    ' section.
                    If Me.myRUP.flagForMINOTIX Then
                        Me.DesRUP.DCourse.PrintForMINOTIX(isPreview, 0, "")
                    Else
                        Me.DesRUP.DCourse.Print(isPreview, 0, "")
                    End If
                End If
                If dlg.Options.PrintCmpt Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Справочник компетенций...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    ' The competence list is refilled and its sub-tab selected only when it is not
                    ' already on screen. If it is on screen, the data already shown is printed as
                    ' is. The next three competence sections follow the same rule, each with its
                    ' own sub-tab.
                    If Me.TabMain.SelectedTab.Name <> "tpCompetence" Or (Me.TabMain.SelectedTab.Name = "tpCompetence" And Me.tabCmpt.SelectedTab.Name <> "tabpCmptMng") Then
                        Me.DesRUP.DCmpt.FillDataForList(Me.myRUP.ShowAllCmpt)
                        Me.TabMain.SelectedTab = Me.tpCompetence
                        Me.tabCmpt.SelectedTab = Me.tabCmpt.TabPages("tabpCmptMng")
                    End If
                    Me.DesRUP.DCmpt.PrintCmpt(isPreview, 0, "")
                End If
                If dlg.Options.PrintCmptDistr Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Распределение компетенций...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    If Me.TabMain.SelectedTab.Name <> "tpCompetence" Or (Me.TabMain.SelectedTab.Name = "tpCompetence" And Me.tabCmpt.SelectedTab.Name <> "tabpCmptDisc") Then
                        Me.DesRUP.DCmpt.FillDataForDisc()
                        Me.TabMain.SelectedTab = Me.tpCompetence
                        Me.tabCmpt.SelectedTab = Me.tabCmpt.TabPages("tabpCmptDisc")
                    End If
                    Me.DesRUP.DCmpt.PrintDistr(isPreview, 0, "")
                End If
                If dlg.Options.PrintCmptPS Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Проф.стандарты...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    If Me.TabMain.SelectedTab.Name <> "tpCompetence" Or (Me.TabMain.SelectedTab.Name = "tpCompetence" And Me.tabCmpt.SelectedTab.Name <> "tabpCmptPS") Then
                        Me.DesRUP.DCmpt.FillDataCmptPS(True)
                        Me.TabMain.SelectedTab = Me.tpCompetence
                        Me.tabCmpt.SelectedTab = Me.tabCmpt.TabPages("tabpCmptPS")
                    End If
                    Me.DesRUP.DCmpt.PrintPS(isPreview, 0, "")
                End If
                If dlg.Options.PrintPSCmpt Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Компетенции - Проф.стандарты...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    If Me.TabMain.SelectedTab.Name <> "tpCompetence" Or (Me.TabMain.SelectedTab.Name = "tpCompetence" And Me.tabCmpt.SelectedTab.Name <> "tabpPSCmpt") Then
                        Me.DesRUP.DCmpt.FillDataForPSCmpt(Me.myRUP.ShowAllCmpt)
                        Me.TabMain.SelectedTab = Me.tpCompetence
                        Me.tabCmpt.SelectedTab = Me.tabCmpt.TabPages("tabpPSCmpt")
                    End If
                    Me.DesRUP.DCmpt.PrintPSCmpt(isPreview, 0, "")
                End If
                If dlg.Options.PrintKP Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Курсовые...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    ' The coursework data is refilled only when its tab is not the current one,
                    ' because the open tab already holds loaded data. The diagram section below
                    ' follows the same rule.
                    If Me.TabMain.SelectedTab.Name <> "tpKP" Then
                        Me.DesRUP.DKP.FillData()
                    End If
                    Me.DesRUP.DKP.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintPivotTbl Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Свод...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DPivotTbl.FillData()
                    Me.DesRUP.DPivotTbl.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintCD Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Диаграмма...")
                    If Me.CancelPrint Then
                        Exit For
                    End If

                    If Me.TabMain.SelectedTab.Name <> "tpDC" Then
                        Me.DesRUP.DDiagramm.FillData()
                    End If
                    Me.DesRUP.DDiagramm.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintReduceTbl Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Переаттестация...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    ' The re-attestation data is filled and its tab selected only when that tab is
                    ' not already open.
                    If Me.TabMain.SelectedTab.Name <> Me.tpPerezachet.Name Then
                        Me.DesRUP.DReduceNew.FillData(True)
                        Me.TabMain.SelectedTab = Me.tpPerezachet
                    End If
                    Me.DesRUP.DReduceNew.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintKaf Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Кафедры...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DKaf.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintAuds Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Кабинеты...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.UcAuds1.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintNorms Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Нормы...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.DesRUP.DNorm.Print(isPreview, 0, "")
                End If
                If dlg.Options.PrintNote Then
                    pos_num = pos_num + 1
                    Me.pPrintProgress(copy_num, copy_count, pos_num, pos_count, "Печать вкладки Примечания...")
                    If Me.CancelPrint Then
                        Exit For
                    End If
                    Me.UcNote1.PrintNote(isPreview, 0, "")
                End If
            Next
            ' Switches back to the tab that was selected before printing, since the sections above
            ' may have changed it.
            If Not (selTab Is Nothing) And (Me.TabMain.SelectedTab Is Nothing OrElse Not Me.TabMain.SelectedTab.Equals(selTab)) Then
                Me.TabMain.SelectedTab = selTab
            End If
        End If

        Me.pPrintHide()
        dlg.Dispose()
        dlg = Nothing
    End Sub

    ''' <summary>
    ''' Sets the flag that the print loop checks at its next section and hides the panel. The
    ''' section currently printing is not interrupted.
    ''' </summary>
    Private Sub btnCancelPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelPrint.Click
        Me.CancelPrint = True
        Me.pPrintHide()
    End Sub

    ''' <summary>
    ''' Centres the fixed 553×108 progress panel on the form. For example, on a 1000×600 form, x =
    ''' CInt(500 − 276.5) = 224 and y = 300 − 54 = 246.
    ''' </summary>
    Private Sub pPrintShow()
        Dim w As Integer = 553, h As Integer = 108
        Dim x As Integer = CInt(Me.Width / 2 - w / 2)
        Dim y As Integer = CInt(Me.Height / 2 - h / 2)
        Me.pPrint.SetBounds(x, y, w, h)
        Me.pPrint.Visible = True
    End Sub
    ''' <summary>
    ''' The bar shows progress at the start of the current step, with each copy taking an equal
    ''' share of 100 split evenly among the positions. For example, copy 2 of 2 at position 3 of 4
    ''' gives 50 + 2 * 50 / 4 = 75. When either count is 0, the bar is left unchanged, and the
    ''' result is clamped to the bar's range.
    ''' </summary>
    Private Sub pPrintProgress(ByVal copy_num As Integer, ByVal copy_count As Integer, ByVal pos_num As Integer, ByVal pos_count As Integer, ByVal text As String)
        Me.lblPrintCopy.Text = "Копия " & copy_num.ToString & " из " & copy_count.ToString
        Me.lblPrintPosition.Text = text
        If copy_count > 0 And pos_count > 0 Then
            Dim val As Integer = CInt((copy_num - 1) * 100 / copy_count + (pos_num - 1) * (100.0 / copy_count) / pos_count)
            If val < Me.progrPrint.Minimum Then
                val = Me.progrPrint.Minimum
            End If
            If val > Me.progrPrint.Maximum Then
                val = Me.progrPrint.Maximum
            End If
            Me.progrPrint.Value = val
        End If
        ' Update repaints the panel, and DoEvents then lets the cancel button's click be handled
        ' while printing continues.
        Me.pPrint.Update()
        Application.DoEvents()
    End Sub
    Private Sub pPrintHide()
        Me.pPrint.Visible = False
    End Sub

#Region "Excel copy"

    ''' <summary>
    ''' Opens the export dialog modally once the plan passes the legality check, and disposes the
    ''' dialog after it closes.
    ''' </summary>
    Private Sub bbiMoreExcelCopy_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiMoreExcelCopy.ItemClick, tsmiMoreExcelCopy.ItemClick

        If Main.NotLegalMsg(Me.myRUP.IsLegal, "Создание копии недоступно.") Then
            Exit Sub
        End If

        Dim dlg As frmExport = New frmExport()
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Mode 1 is the Excel copy; the PDF command below passes mode 2 to the same ExportPDForExcel
    ''' routine.
    ''' </summary>
    Private Sub CreateExcelCopy(ByVal sender As Object, ByVal e As EventArgs) Handles bbiExcelCopy.ItemClick, bbExcelCopy.ItemClick
        Me.ExportPDForExcel(1, "", Nothing)
    End Sub

    Private Sub tsbPdfCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bbiPdfCopy.ItemClick, bbPdfCopy.ItemClick
        Me.ExportPDForExcel(2, "", Nothing)
    End Sub

#End Region

End Class
