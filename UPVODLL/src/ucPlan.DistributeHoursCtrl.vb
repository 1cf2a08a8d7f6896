' Event handlers for a plan user control: a menu that picks which grid band is fixed to the left,
' two imports of department links (from a file or from another plan), a contact-hours distribution
' chosen by the code returned from GetIndividualNumber, and a filter panel that fills the
' DPlanModule filter lists before applying them. Most long actions follow one pattern: save the
' cursor, show the wait cursor and a status text, call Me.Update so the status is painted, do the
' work, then write "Готово" and restore the cursor. Work on the data goes through myRUP, and work
' on the grids goes through DesRUP.DPlanModule.
Imports SOLBEFEN.EnumPub
Imports System.Data.OleDb
Imports SOLBEFEN
Imports DRANOLOR
Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The dropdown is rebuilt each time it opens, so it always matches the bands that are visible
    ''' at that moment. Each item's Tag holds the band name that the click handler passes to
    ''' FixedColumns.
    ''' </summary>
    Private Sub tsmiFixedColumns_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFixedColumns.DropDownOpening

        If DesRUP IsNot Nothing Then
            Dim nmFixedBand As String = ""
            tsmiFixedColumns.DropDownItems.Clear()
            With DesRUP.DPlanModule
                ' Only bands before grCourseBand1 are offered. For example, if that band has index
                ' 4, bands 0 to 3 are listed, and hidden ones among them are skipped.
                For i As Integer = 0 To .MainGrid.Bands("grCourseBand1").Index - 1
                    If .MainGrid.Bands(i).Visible Then
                        Dim ctrl As New ToolStripMenuItem
                        ctrl.Name = "tssi" & .MainGrid.Bands(i).Name
                        ctrl.Tag = .MainGrid.Bands(i).Name
                        ctrl.Text = .MainGrid.Bands(i).Caption
                        ' A band whose caption is just "-" would give an unreadable menu item, so
                        ' the caption of its first column is shown instead.
                        If Trim(ctrl.Text) = "-" Then
                            ctrl.Text = .MainGrid.Bands(i).Columns(0).Caption
                        End If
                        tsmiFixedColumns.DropDownItems.Add(ctrl)
                        ' If several listed bands are fixed to the left, the last one overwrites
                        ' nmFixedBand, so only that item gets the check mark.
                        If .MainGrid.Bands(i).Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Then
                            nmFixedBand = ctrl.Name
                        End If
                    End If
                Next
                ' The check mark is set only when the lookup by name finds an item. If no band is
                ' fixed to the left, nothing is checked.
                If tsmiFixedColumns.DropDownItems(nmFixedBand) IsNot Nothing Then CType(tsmiFixedColumns.DropDownItems(nmFixedBand), ToolStripMenuItem).Checked = True
            End With
        End If

    End Sub

    Private Sub tsmiFixedColumns_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsmiFixedColumns.DropDownItemClicked
        Dim ctrl As ToolStripMenuItem = TryCast(e.ClickedItem, ToolStripMenuItem)
        ' Both the dropdown and its owning strip are closed before the blocking work, so they do
        ' not stay drawn over the grid while the wait cursor shows.
        tsmiFixedColumns.DropDown.Hide()
        tsmiFixedColumns.Owner.Hide()
        Dim crBlock As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Form.tsStatus.Text = "Выполняется процесс..."
        Me.Update()
        ' The chosen band name is saved in the plan parameters under "NameFixedBand" before it is
        ' applied to the grid.
        myRUP.PlanParamRow.Item("NameFixedBand") = ctrl.Tag
        DesRUP.DPlanModule.FixedColumns(ctrl.Tag)
        Form.tsStatus.Text = "Готово"
        Me.Cursor = crBlock
    End Sub


    ''' <summary>
    ''' One handler serves both menu items. The access check is skipped when OfflineDB is True.
    ''' </summary>
    Private Sub tsmiImportLinkOfKaf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImportLinkOfKaf.Click, tsmiImportLinkOfKafFromFile.Click
        If Not OfflineDB AndAlso Not AccessPlan(myRUP.MyPlanRow).AllowImportKafLinks Then
            MessageBox.Show("У вашей учетной записи нет прав на выполнение данной операции." & vbCrLf & "По вопросам выделения прав обращайтесь к администратору системы", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim cdlg As New OpenFileDialog
        cdlg.Filter = FilterOpenFile
        cdlg.Title = "Выберите файл учебного плана ВО"
        If cdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim crBlock As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            ' The Yes/No answer becomes the replace flag: Yes overwrites the department links
            ' already in the plan, and No keeps them. OfflineDB is passed on to the import as
            ' well.
            myRUP.MyWS.ImportLinkOfKaf(cdlg.FileName, MessageBox.Show("Заменять имеющиеся в текущем плане закрепления за кафедрами (Да), или оставить без изменения (Нет)?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes, OfflineDB)
            ' The import changes the plan data first, then the department fields are refreshed
            ' from it, and only then is the grid redrawn; the grid would show stale departments if
            ' this order changed.
            myRUP.ModulPlan.UpdateAllKafedraFromPLDS()
            DesRUP.DPlanModule.RefreshGrid(Nothing)
            Me.Cursor = crBlock
        End If
    End Sub
    ''' <summary>
    ''' Same access rule as the file import, but the source is a plan chosen in frmPlans.
    ''' </summary>
    Private Sub tsmiImportLinkOfKafFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImportLinkOfKafFromDB.Click
        If Not OfflineDB AndAlso Not AccessPlan(myRUP.MyPlanRow).AllowImportKafLinks Then
            MessageBox.Show("У вашей учетной записи нет прав на выполнение данной операции." & vbCrLf & "По вопросам выделения прав обращайтесь к администратору системы", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim dlg As New frmPlans(False)
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim ArR() As DataRow = dlg._GetPlans
            ' An empty selection leaves the plan unchanged. When several plans are selected, only
            ' the first row's "Код", truncated by Int, is imported.
            If ArR.Length > 0 Then
                Dim crBlock As Cursor = Me.Cursor
                Me.Cursor = Cursors.WaitCursor
                Dim isReplace As Boolean = MessageBox.Show("Заменять имеющиеся в текущем плане закрепления за кафедрами (Да), или оставить без изменения (Нет)?", "Запрос", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                myRUP.MyWS.ImportLinkOfKaf(Int(ArR(0).Item("Код")), isReplace)
                myRUP.ModulPlan.UpdateAllKafedraFromPLDS()
                DesRUP.DPlanModule.RefreshGrid(Nothing)
                Me.Cursor = crBlock
            End If
        End If
    End Sub
    ''' <summary>
    ''' The dialog is modal and gets the same myRUP instance, so its changes act on the open plan.
    ''' </summary>
    Private Sub tsmiPercentKaf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiPercentKaf.Click
        Dim frmPersentKaf As New frmPersentKafed(myRUP)
        frmPersentKaf.ShowDialog()
    End Sub

    ''' <summary>
    ''' The code used to choose the distribution is GetIndividualNumber(), or "MINOTIX" whenever
    ''' myRUP.flagForMINOTIX is set. "4530" and a fixed list of codes are handled here, and any
    ''' other code opens DialogDistribKontakt.
    ''' </summary>
    Private Sub tsbtDistributeHoursCtrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtDistributeHoursCtrl.Click
        Dim codeInst As String
        'Код кафедры для персонализации
        codeInst = GetIndividualNumber()
        'Код для персонализации
        If myRUP.flagForMINOTIX Then
            codeInst = "MINOTIX"
        End If


        Select Case codeInst
            Case "4530"
                Dim ddh As New clDistrKontactHours(myRUP, codeInst, myRUP.PlanDS)
                ' IsNotKontactColumn is checked before any grid update begins, so leaving here
                ' needs no EndUpdate calls.
                If ddh.IsNotKontactColumn() Then Exit Select
                DesRUP.DPlanModule.MainGridFooter.BeginUpdate()

                ' The state string returned by AllGridBeginUpdates must be handed back to
                ' AllGridEndUpdates below, and MainGridFooter.BeginUpdate is paired with
                ' EndUpdate.
                Dim myGridsState As String = DesRUP.DPlanModule.AllGridBeginUpdates()
                Dim crBlock As Cursor = Me.Cursor
                Me.Cursor = Cursors.WaitCursor
                Form.tsStatus.Text = "Выполняется процесс..."
                Me.Update()

                ' Hours are distributed first. ImportInfoInMyTables and then FillParentRows follow
                ' so the derived tables and parent totals reflect the new hours before the grids
                ' resume.
                ddh.DistributeKontactHours()
                myRUP.ModulPlan.ImportInfoInMyTables(False, False, False)
                myRUP.ModulPlan.FillParentRows(True, False)
                DesRUP.DPlanModule.AllGridEndUpdates(myGridsState, False)
                DesRUP.DPlanModule.MainGridFooter.EndUpdate()
                Form.tsStatus.Text = "Готово"
                Me.Cursor = crBlock
            ' Every code in this list is treated as having a single contact-work column.
            Case "2711", "3064", "3080", "2960", "2985", "3577", "4419", "2498", "3471", "0000", "MINOTIX", "3465", "3003", "2681", "5005"
                ''Случаи с одной колонкой контактной работы
                Dim nameinstG As String = ""

                ' nameinstG is used only in the confirmation text.
                Select Case codeInst
                    Case "0000"
                        nameinstG = "организации «Альфа»"
                    Case "2711"
                        nameinstG = "организации «Бета»"
                    Case "3064"
                        nameinstG = "организации «Гамма»"
                    Case "3080"
                        nameinstG = "организации «Дельта»"
                    Case "2960"
                        nameinstG = "организации «Эпсилон»"
                    Case "2985"
                        nameinstG = "организации «Дзета»"
                    Case "3577"
                        nameinstG = "организации «Эта»"
                    Case "4419"
                        nameinstG = "организации «Тета»"
                    Case "2498"
                        nameinstG = "организации «Йота»"
                    Case "3471"
                        nameinstG = "организации «Каппа»"
                    Case "MINOTIX"
                        nameinstG = "организации «Лямбда»"
                    Case "3465"
                        nameinstG = "организации «Мю»"
                    Case "3003"
                        nameinstG = "организации «Ню»"
                    Case "2681"
                        nameinstG = "организации «Кси»"
                    Case "5005"
                        nameinstG = "организации «Омикрон»"

                End Select
                ' Answering No leaves before anything is changed.
                If MessageBox.Show("Выполнить распределение контактной работы для " & nameinstG, "ООО «Пример»", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Select
                ' For 3003, 2681 and 5005 the distribution needs rows in ПланыНормативы. With
                ' none, the method returns before BeginDataUpdate, so no update pairing is left
                ' open.
                If ((codeInst = "3003") Or (codeInst = "2681") Or (codeInst = "5005")) _
                    And (myRUP.PlanDS.ПланыНормативы.Count = 0) Then
                    MsgBox("Необходимо заполнить нормы часов контактной работы во вкладке """"Нормы""", MsgBoxStyle.Exclamation, "Предупреждение")
                    Exit Sub
                End If
                ' BeginDataUpdate is closed by EndDataUpdate near the end of this branch, and the
                ' saved grid state is restored by AllGridEndUpdates.
                DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()

                Dim myGridsState As String = DesRUP.DPlanModule.AllGridBeginUpdates()

                Dim oneKh As New clDistrKontactHours(myRUP, codeInst, myRUP.PlanDS)
                Dim crBlock As Cursor = Me.Cursor
                Me.Cursor = Cursors.WaitCursor
                Form.tsStatus.Text = "Выполняется процесс..."
                Me.Update()
                ' When the flag is set, codeInst is "MINOTIX", so DeleteColumn runs for that code
                ' only.
                If myRUP.flagForMINOTIX Then
                    oneKh.DeleteColumn()
                Else
                End If
                ' Code-specific cleanup of columns and hours is done before any column is added.
                ' Codes not listed here skip it.
                Select Case codeInst
                    Case "2985"
                        oneKh.ClearKontactHoursELTATEC()
                        oneKh.DeleteColumnELTATEC()
                    Case "3577"
                        oneKh.DeleteColumnCALTANIX()
                    Case "2960"
                        oneKh.DeleteColumnBeltaRen()
                    Case "3465"
                        oneKh.DeleteColumnZENVILIA()
                End Select

                ' Every case unbinds the three grids before the plan's columns or norms change.
                ' ChangeNormy runs only if the matching object exists.
                Select Case codeInst
                    Case "5005"
                        DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing
                        If myRUP.ClFENNOTO IsNot Nothing Then myRUP.ClFENNOTO.ChangeNormy()
                    Case "3003"
                        DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing
                        If myRUP.ClZALVEREN IsNot Nothing Then myRUP.ClZALVEREN.ChangeNormy()
                    Case "2681"
                        DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing
                        If myRUP.ClAlteDex IsNot Nothing Then myRUP.ClAlteDex.ChangeNormy()
                    ' Every code in this group except 5005, 3003 and 2681 comes here, including
                    ' 0000 and MINOTIX.
                    Case Else
                        '' Случай с двумя колонками контактной работы
                        oneKh.AddVZColumn()
                        DesRUP.DPlanModule.MainGrid.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridHeader.GridControl.DataSource = Nothing
                        DesRUP.DPlanModule.MainGridFooter.GridControl.DataSource = Nothing
                        myRUP.AddColumnVZ()
                End Select

                ' The distribution runs only after the columns for this code are in place.
                oneKh.DistributeKontactHours()
                ' This export depends on flagForZALVEREN, not on codeInst, so it can run for any
                ' code in this group.
                If myRUP.flagForZALVEREN Then
                    myRUP.ClZALVEREN.ExportSRShoursIntoIFR()
                End If

                ' The tables and parent rows are refilled before the grids are rebuilt, and the
                ' module is filtered again by the plan's active "КодАктивногоООП". Only after that
                ' are the saved grid states restored, the heights recalculated and the group
                ' summaries refreshed.
                myRUP.ModulPlan.ImportInfoInMyTables(False, False, False)
                myRUP.ModulPlan.FillParentRows(True, False)
                DesRUP.DPlanModule.Rebuild()
                DesRUP.DPlanModule.FilterData(CInt(GetValueIsDBNull(myRUP.MyPlanRow.Item("КодАктивногоООП"))))
                DesRUP.DCourse.Rebuild()
                DesRUP.DPlanModule.AllGridEndUpdates(myGridsState, False)
                DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
                DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
                DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()
                Form.tsStatus.Text = "Готово"
                Me.Cursor = crBlock
            Case Else

                ' Any other code gets the general interactive dialog, with no confirmation or grid
                ' handling done here.
                Dim distKH As New DialogDistribKontakt(DesRUP, myRUP)
                distKH.ShowDialog()

                Exit Select
        End Select

    End Sub

    ''' <summary>
    ''' The panel is hidden without applying its settings.
    ''' </summary>
    Private Sub tsbFiltExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbFiltExit.Click
        pFilter.Visible = False
    End Sub

    ''' <summary>
    ''' All inputs are cleared, and then the filter is applied at once so the grid matches the
    ''' cleared panel.
    ''' </summary>
    Private Sub tsbFiltReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbFiltReset.Click
        chkCmbCourse.EditValue = DBNull.Value
        chkCmbPeriod.EditValue = DBNull.Value
        ChkCmbKafedra.EditValue = DBNull.Value
        chkNoFilterData.Checked = False
        chkAllProfiles.Checked = False
        SetFilter()
    End Sub

    Private Sub tsbFiltOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbFiltOK.Click
        SetFilter()
    End Sub
    ''' <summary>
    ''' The three DPlanModule lists are cleared and refilled from the checked values, with
    ''' duplicates skipped, before DPlanModule.SetFilter applies them. Courses are read only when
    ''' the course radio button is checked, and periods only when the period radio button is
    ''' checked, while departments are read whenever their combo has a value.
    ''' </summary>
    Private Sub SetFilter()
        Dim crBlock As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
        Form.tsStatus.Text = "Выполняется процесс..."
        Me.Update()
        Dim id As Integer = 0
        DesRUP.DPlanModule.FListC.Clear()
        If rbtFilterCourse.Checked AndAlso chkCmbCourse.EditValue.ToString <> "" Then
            For Each x In chkCmbCourse.Properties.GetItems.GetCheckedValues
                ' id is reused across all three loops, and each checked value is converted through
                ' GetValueIsDBNull.
                id = GetValueIsDBNull(x)
                If Not DesRUP.DPlanModule.FListC.Contains(id) Then DesRUP.DPlanModule.FListC.Add(id)
            Next
        End If
        DesRUP.DPlanModule.FListI.Clear()
        If rbtFilterPeriod.Checked AndAlso chkCmbPeriod.EditValue.ToString <> "" Then
            For Each x In chkCmbPeriod.Properties.GetItems.GetCheckedValues
                id = GetValueIsDBNull(x)
                If Not DesRUP.DPlanModule.FListI.Contains(id) Then
                    DesRUP.DPlanModule.FListI.Add(id)
                End If
            Next
        End If

        ' The two check boxes are copied as flags and take effect in the same
        ' DPlanModule.SetFilter call.
        DesRUP.DPlanModule.NoFilterDataForPeriod = chkNoFilterData.Checked
        DesRUP.DPlanModule.FilterDataAllProfiles = chkAllProfiles.Checked

        DesRUP.DPlanModule.FListKaf.Clear()
        If ChkCmbKafedra.EditValue.ToString <> "" Then
            For Each x In ChkCmbKafedra.Properties.GetItems.GetCheckedValues
                id = GetValueIsDBNull(x)
                If Not DesRUP.DPlanModule.FListKaf.Contains(id) Then DesRUP.DPlanModule.FListKaf.Add(id)
            Next
        End If
        DesRUP.DPlanModule.SetFilter()

        Form.tsStatus.Text = "Готово"
        Me.Cursor = crBlock
    End Sub
    ''' <summary>
    ''' The panel's right edge is placed at the horizontal middle of the filter button. For example,
    ''' a button at X = 400 with width 24 and a panel 300 wide gives 400 − 300 + 12 = 112.
    ''' </summary>
    Private Sub tsbFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbFilter.Click
        Dim mX As Integer = CInt(tsbFilter.Bounds.Location.X - pFilter.Width + tsbFilter.Bounds.Width / 2)
        ' If the panel would start past the left edge, it is right-aligned to the control instead.
        If mX < 0 Then mX = Me.Width - pFilter.Width
        Dim mY As Integer = CInt(tsbFilter.Bounds.Location.Y + tsbFilter.Bounds.Height / 2)
        ' With at most one profile row, the profile group is hidden, its check box is cleared so
        ' it cannot affect the filter, and the panel is shortened to 125.
        If myRUP.PlanDS.ПланыПрофили.Rows.Count <= 1 Then

            GroupBox2.Visible = False
            chkAllProfiles.Checked = False
            pFilter.Height = 125
        End If
        pFilter.Location = New System.Drawing.Point(mX, mY)
        ' Each click toggles the panel, and its position is recalculated every time.
        pFilter.Visible = Not pFilter.Visible
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons, so only the combo that matches the checked button can
    ''' be edited.
    ''' </summary>
    Private Sub rbtFilterCourse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtFilterPeriod.CheckedChanged, rbtFilterCourse.CheckedChanged
        chkCmbCourse.Enabled = rbtFilterCourse.Checked
        chkCmbPeriod.Enabled = rbtFilterPeriod.Checked
    End Sub
End Class
