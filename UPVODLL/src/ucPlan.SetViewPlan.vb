' Handles the toolbar of the module plan grid: the view settings dialog, the base/all control
' columns switch, the block parameters dialog, Excel export, GIA detail, the hours percentage
' window and the search panel. Handlers that rebuild the grid share one sequence.
' DPlanModule.RemoveHandler_Grid detaches the grid's event handlers and returns a string, which
' must later be passed to AddHandler_Grid. Group and footer summaries are then recomputed. Zoom is
' reapplied whenever curFontSize is not 1.0.
Imports SOLBEFEN

Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    ' Arguments of ModulPlan.AddNewModInTable for a module added in a cycle (AddModuleSPO): no parent
    ' module, level 1 (the new row is then ModulPlan.Row(cBlock, ID_Module)), ordinary VidObject and
    ' content type 1, which gives the module its first child row.
    Private Const cIsNoVariativ As Integer = 0
    Private Const cIsBasic As Integer = 1
    Private Const cBlock As Integer = 1
    Private Const cIsVariativeObj As Integer = 1
    Private Const cModuleSPO As Integer = 1

#Region " Классы модуля (не из пространства имен) "

#End Region
#Region "Кнопки панели инструментов и др."

    ''' <summary>
    ''' Shows DialogSetViewPlan modally, and only applies its result when the user presses OK.
    ''' Applying means syncing the toolbar toggles with the DPlanModule flags, re-importing
    ''' hours-per-week data and rebuilding columns and footer summaries. Handler reattachment,
    ''' summary updates, disposal and zoom run on both OK and cancel.
    ''' </summary>
    Private Sub tsbSetViewPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSetViewPlan.Click
        Dim myFormSetView As New DialogSetViewPlan(myRUP.ModulPlan, DesRUP.DPlanModule)

        Dim SaveFilter As String = DesRUP.DPlanModule.MainGrid.ActiveFilterString

        Dim savedCursor As Cursor = Me.Cursor
        myFormSetView.ShowDialog()

        ' Detached after the dialog closes, so grid events stay off during the rebuild. The
        ' returned string is needed at the AddHandler_Grid call below, which runs on both paths.
        Dim handl As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        If myFormSetView.DialogResult = Windows.Forms.DialogResult.OK Then

            Me.Cursor = Cursors.WaitCursor
            Form.tsStatus.Text = "Выполняется процесс..."
            Application.DoEvents()

            DesRUP.DPlanModule.IsVZChange = False

            Try
                ' Each CheckedChanged handler is removed while Checked is set from code, so
                ' syncing the button does not run its click handler and flip the mode again. The
                ' empty Catch lets the remaining buttons still be synced.
                RemoveHandler tsbtHours.CheckedChanged, AddressOf tsbtHours_Click
                ' The two hours buttons are exclusive: tsbtHours is checked exactly when
                ' IsHoursInW is False, and tsbtHoursInW when it is True.
                tsbtHours.Checked = Not DesRUP.DPlanModule.IsHoursInW
                AddHandler tsbtHours.CheckedChanged, AddressOf tsbtHours_Click
            Catch
            End Try
            Try
                RemoveHandler tsbtHoursInW.CheckedChanged, AddressOf tsbtHoursInW_Click
                tsbtHoursInW.Checked = DesRUP.DPlanModule.IsHoursInW
                AddHandler tsbtHoursInW.CheckedChanged, AddressOf tsbtHoursInW_Click
            Catch
            End Try
            Try
                RemoveHandler tsbtOnCourse.CheckedChanged, AddressOf tsbtOnCourse_Click
                tsbtOnCourse.Checked = DesRUP.DPlanModule.IsFilterCourse
                tsbtOnCourse.Image = If(DesRUP.DPlanModule.IsFilterCourse, My.Resources.green_r, My.Resources.grayR)
                AddHandler tsbtOnCourse.CheckedChanged, AddressOf tsbtOnCourse_Click
            Catch
            End Try


            Try
                RemoveHandler tsbtOnImestr.CheckedChanged, AddressOf tsbtOnImestr_Click
                tsbtOnImestr.Checked = DesRUP.DPlanModule.IsFilterImestr
                tsbtOnImestr.Image = If(DesRUP.DPlanModule.IsFilterImestr, My.Resources.green_r, My.Resources.grayR)
                AddHandler tsbtOnImestr.CheckedChanged, AddressOf tsbtOnImestr_Click
            Catch
            End Try


            ' The course filter button is disabled while hours are shown per week.
            tsbtOnCourse.Enabled = Not DesRUP.DPlanModule.IsHoursInW

            tsbtHours.Image = If(Not DesRUP.DPlanModule.IsHoursInW, My.Resources.green_r, My.Resources.grayR)
            tsbtHoursInW.Image = If(DesRUP.DPlanModule.IsHoursInW, My.Resources.green_r, My.Resources.grayR)

            ' Wrapping the import in BeginDataUpdate/EndDataUpdate lets the grid process the
            ' changed data in one pass.
            If DesRUP.DPlanModule.IsHoursInW Then
                DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
                myRUP.ModulPlan.HinWImportData()
                DesRUP.DPlanModule.MainGrid.EndDataUpdate()
            End If
            ' Detail rows are hidden while columns are rebuilt. They are shown again only if they
            ' were visible before.
            Dim IsViewDetail As Boolean = DesRUP.DPlanModule.VisDetailRows
            DesRUP.DPlanModule.VisDetailRows = False
            DesRUP.DPlanModule.VisInfoOnCourses = DesRUP.DPlanModule.IsFilterCourse
            DesRUP.DPlanModule.ChangeVisibleColumnsInGrid("", True)

            If DesRUP.DPlanModule.IsFilterImestr Or DesRUP.DPlanModule.IsFilterSession Then DesRUP.DPlanModule.UpdateSummaryName(DesRUP.DPlanModule.MainGridFooter)

            ' Session totals go into the footer only when the plan has sessions (CountS > 0) and
            ' CountI equals 1.
            If myRUP.CountS > 0 And myRUP.CountI = 1 Then
                DesRUP.DPlanModule.ItogSummaryOfSession(DesRUP.DPlanModule.MainGridFooter, True)
            End If

            If IsViewDetail Then DesRUP.DPlanModule.VisDetailRows = IsViewDetail

            Call UpdateHeaderHeight()

            DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, True)

        End If

        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, handl, False)

        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()

        myFormSetView.Close()
        myFormSetView.Dispose()
        ' Restores the zoomed layout after the grid has been rebuilt.
        If curFontSize <> 1.0 Then Call ZoomGridViews(0)

        ' Status text and cursor are reset whether or not the dialog was confirmed.
        Form.tsStatus.Text = "Готово"
        Me.Cursor = savedCursor

    End Sub

    ''' <summary>
    ''' Switches to base control columns. SetEnableControlsButtonsMod then disables whichever button
    ''' matches the current mode, so only the other mode can be chosen.
    ''' </summary>
    Private Sub tsbModuleBaseControls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbModuleBaseControls.Click
        DesRUP.DPlanModule.VisAllControls = False

        SetEnableControlsButtonsMod()
        If curFontSize <> 1.0 Then Call ZoomGridViews(0)
    End Sub

    Private Sub tsbModuleAllControls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbModuleAllControls.Click
        DesRUP.DPlanModule.VisAllControls = True
        SetEnableControlsButtonsMod()
        If curFontSize <> 1.0 Then Call ZoomGridViews(0)
    End Sub
    Private Sub SetEnableControlsButtonsMod()
        Dim vis As Boolean = DesRUP.DPlanModule.VisAllControls

        tsbModuleBaseControls.Enabled = vis
        tsbModuleAllControls.Enabled = Not vis
    End Sub
    ''' <summary>
    ''' Grid handlers are detached before DialogParamBlocks opens. On OK the flagged blocks are
    ''' restored, part columns are shown or hidden, and data is refreshed. Reattaching, the group
    ''' summary update and the height update happen on both results.
    ''' </summary>
    Private Sub tsbParamBlocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsbParamBlocks.Click
        Dim handl As String = DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

        Dim FormParamBlock As New DialogParamBlocks(myRUP.ModulPlan)
        If FormParamBlock.ShowDialog = Windows.Forms.DialogResult.OK Then
            If FormParamBlock.IsRecoverBlockOOP Then Call RecoverBlockOOP()
            If FormParamBlock.IsRecoverBlockBasePartAsp Then Call RecoverBlockBasePartAsp()

            DesRUP.DPlanModule.ChangeVisiblePartColumns(True)

            DesRUP.DPlanModule.MainGrid.RefreshData()
        End If
        FormParamBlock.Dispose()

        DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, handl, False)

        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()

        DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)

    End Sub
    ''' <summary>
    ''' Finds the current plan's cycle whose СтарыйКод is 63. If that cycle already has any row with
    ''' ТипОбъекта 1, nothing is added, so repeated runs create the three modules only once.
    ''' Numbering is refreshed after all three modules exist, so it covers every new module.
    ''' </summary>
    Private Sub RecoverBlockOOP()
        Dim PartRow As dsSOLBEFEN.ПланыЦиклыRow

        Dim drs As DataRow() = myRUP.PlanDS.ПланыЦиклы.Select("КодПлана = " & myRUP.MyPlanRow.Код & " AND СтарыйКод = " & 63)

        PartRow = Nothing
        If drs.Length > 0 Then PartRow = CType(drs(0), dsSOLBEFEN.ПланыЦиклыRow)

        If PartRow Is Nothing Then Exit Sub

        If myRUP.PlanDS.ПланыСтроки.Select("КодБлока = " & PartRow.Код & " AND ТипОбъекта = " & 1).Length <> 0 Then Exit Sub
        Call AddModuleSPO(PartRow, "Базовые дисциплины")
        Call AddModuleSPO(PartRow, "Профильные дисциплины")

        Call AddModuleSPO(PartRow, "Предлагаемые ОО")

        myRUP.ModulPlan.UpdateNumberBlockObject(PartRow.Код, True, False, False, Nothing)
        myRUP.ModulPlan.UpdatePNumberObject()

    End Sub
    ''' <summary>
    ''' Adds one module under the cycle, using the cycle's parent code and own code and the plan's
    ''' active OOP code. It then looks up the new row by ModulPlan.ID_Module at level cBlock. If
    ''' found, the row gets an index when it has none, is focused and expanded in the grid, and is
    ''' marked not collapsed.
    ''' </summary>
    Private Sub AddModuleSPO(ByVal PartRow As dsSOLBEFEN.ПланыЦиклыRow, ByVal moduleName As String)
        myRUP.ModulPlan.AddNewModInTable(cIsNoVariativ, cIsBasic, PartRow.КодРодителя, PartRow.Код, cBlock, cIsVariativeObj, cModuleSPO, GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")), moduleName)
        Dim idD As DataRow = myRUP.ModulPlan.Row(cBlock, myRUP.ModulPlan.ID_Module)
        If Not idD Is Nothing Then
            ' OrElse keeps a DBNull Index from reaching the string comparison.
            If idD.IsNull("Index") OrElse idD("Index") = "" Then idD("Index") = myRUP.ModulPlan.NewIndex(idD("ID"), idD("LevelNum"), False)


            With DesRUP.DPlanModule
                ' The row's position in its level table is turned into a grid row handle. GridColl
                ' is indexed by the row's LevelNum.
                Dim Row_Index As Integer = myRUP.ModulPlan(idD("LevelNum")).Rows.IndexOf(idD)
                With .GridColl(idD("LevelNum"))

                    .Focus()
                    .FocusedRowHandle = .GetRowHandle(Row_Index)
                    .ExpandMasterRow(.FocusedRowHandle)

                End With

            End With

            idD("IsCollapse") = False
        End If


    End Sub

    ''' <summary>
    ''' Same pattern as RecoverBlockOOP, for the cycle whose СтарыйКод is 1, adding a single module
    ''' when the cycle has no rows with ТипОбъекта 1.
    ''' </summary>
    Private Sub RecoverBlockBasePartAsp()
        Dim PartRow As dsSOLBEFEN.ПланыЦиклыRow

        Dim drs As DataRow() =
            myRUP.PlanDS.ПланыЦиклы.Select("КодПлана = " & myRUP.MyPlanRow.Код & " AND СтарыйКод = " & 1)

        PartRow = Nothing
        If drs.Length > 0 Then PartRow = CType(drs(0), dsSOLBEFEN.ПланыЦиклыRow)

        If PartRow Is Nothing Then Exit Sub

        If myRUP.PlanDS.ПланыСтроки.Select("КодБлока = " & PartRow.Код & " AND ТипОбъекта = " & 1).Length <> 0 _
        Then Exit Sub


        Call AddModuleSPO(PartRow, "Факультативные дисциплины")

        myRUP.ModulPlan.UpdateNumberBlockObject(PartRow.Код, True, False, False, Nothing)
        myRUP.ModulPlan.UpdatePNumberObject()

    End Sub
    ''' <summary>
    ''' An empty file name from the save dialog means cancel.
    ''' </summary>
    Private Sub tsbExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExportExcel.Click

        Dim fn As String = ShowSaveFileDialog("Microsoft Excel Document", "Microsoft Excel|*.xlsx", myRUP.FileName)
        If fn = String.Empty Then
            Exit Sub
        End If

        ' Reads the installed Excel version through COM automation and takes its major number. For
        ' example, "16.0" gives 16 > 11, so the file is written as .xlsx; "11.0" gives 11, so it
        ' is written as .xls.
        Dim excelVersion As String = CreateObject("Excel.application").version
        If CDbl(excelVersion.Substring(0, excelVersion.IndexOf("."))) > 11 Then
            DesRUP.DPlanModule.MainGrid.ExportToXlsx(fn)
        Else
            DesRUP.DPlanModule.MainGrid.ExportToXls(fn)
        End If

        MsgBox("Экспорт в Excel завершен.")
        Call OpenFile(fn)
    End Sub
    ''' <summary>
    ''' Asks first. It then opens the file with the shell "open" verb, so the application associated
    ''' with its extension is used. Any failure to start shows an error box instead of propagating.
    ''' </summary>
    Private Sub OpenFile(ByVal fileName As String)
        If MsgBox("Открыть файл для работы с ним?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Экспорт в Excel") = MsgBoxResult.No Then Exit Sub

        Try
            Dim started As New System.Diagnostics.Process()

            Dim processInfo As New System.Diagnostics.ProcessStartInfo
            processInfo.FileName = fileName
            processInfo.Verb = "open"
            processInfo.WindowStyle = ProcessWindowStyle.Normal

            started.StartInfo = processInfo
            started.Start()
        Catch
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Cannot find an application on your system suitable for openning the file with exported data.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turning GIA detail on is refused while the plan parameter OnlyGinGYP is set. Turning it off
    ''' is always allowed, because the check requires DetailGiA to be False.
    ''' </summary>
    Private Sub tsbDetailGIA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDetailGIA.Click
        If myRUP.PlanParamRow.OnlyGinGYP And Not myRUP.DetailGiA Then
            MsgBox("Для того чтобы включить детализацию ГИА, нужно отключить в настройках параметров плана опцию ""Отображать в графике только один символ Г - ГИА""", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        myRUP.DetailGiA = Not myRUP.DetailGiA

        myRUP.ModulPlan.ChangeDetailGIA()

        ' Image and text describe the action the next click will perform.
        tsbDetailGIA.Image = If(myRUP.DetailGiA, My.Resources.NotDeatailGIA, My.Resources.DetailGIA)
        tsbDetailGIA.Text = If(myRUP.DetailGiA, "Отключить", "Включить") & " детализацию блока ГИА"
    End Sub


    Private Sub tsbHoursPercent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHoursPercent.Click
        Dim frmHours As New frmInfoHoursPercent(myRUP.ModulPlan)
        frmHours.ShowDialog()
    End Sub

    ''' <summary>
    ''' The search panel is rebound to DesRUP on the "Name" field on every click, its visibility is
    ''' toggled, and focus goes to its text box.
    ''' </summary>
    Private Sub tsbtSearchPanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsbtSearchPanel.Click
        UcSearchPanel1.SetParam(DesRUP, "Name")
        UcSearchPanel1.Visible = Not UcSearchPanel1.Visible
        UcSearchPanel1.ActiveControl = UcSearchPanel1.txtSearchDisc.Control
    End Sub

#End Region

End Class
