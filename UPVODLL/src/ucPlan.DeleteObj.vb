' Toolbar handlers of the plan control that delete plan rows, change a row's control or contact
' settings, import disciplines and load another plan's competences. Deletion refuses rows listed
' in ПланыСтрокиЗапрет and, for modules and blocks, rows whose direct children are listed there.
' It then detaches the grid handlers, deletes through myRUP.ModulPlan.DeleteObject, renumbers the
' plan and reattaches the handlers. Most handlers save VScrollBar1.Value first and afterwards set
' GridControlPlan's top to minus that value, so the view stays scrolled where the user left it.
Imports System.Data.OleDb
Imports System.Windows.Forms

Imports SOLBEFEN.Global
Imports SOLBEFEN.dsSOLBEFEN
Imports System.IO
Imports SOLBEFEN
Imports VBRichEdit
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Xml.Serialization
Imports SOLBEFEN.messages

Partial Public Class ucPlan
    Inherits System.Windows.Forms.UserControl

    ' TypeObject of the grid row being deleted, as tsbtDeleteObj_Click names it.
    Private Const cnModule As Integer = SOLBEFEN.Global.TypeObject.Module
    ''' <summary>
    ''' Only Module and Block rows are treated as parents whose children, the rows with КодРодителя
    ''' equal to their ID, are checked for locks.
    ''' </summary>
    Private Const cnBlock As Integer = SOLBEFEN.Global.TypeObject.Block
    Private Const cnDiscipline As Integer = SOLBEFEN.Global.TypeObject.Discipline
    Private Const cnPractic As Integer = SOLBEFEN.Global.TypeObject.Practice
    Private Const cnGIA As Integer = SOLBEFEN.Global.TypeObject.GIA

    ''' <summary>
    ''' Serves both toolbar buttons. It deletes either every selected row or only the focused row,
    ''' then refreshes numbering, columns, summaries, focus and scroll position.
    ''' </summary>
    Private Sub tsbtDeleteObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDeleteBlockAltD.Click, tsbtDeleteObj.Click
        Dim MG As GridView
        ' Whichever view currently has focus is used, so the focused and selected rows come from
        ' that view.
        MG = DesRUP.DPlanModule.MainGrid.GridControl.FocusedView

        Dim RW As DataRow = MG.GetFocusedDataRow
        Dim FocusedRow As Integer = MG.FocusedRowHandle
        Dim OldValue As Integer = VScrollBar1.Value

        If Not RW Is Nothing Then
            ' Any lock row for the focused row ends the handler, even when several other rows are
            ' selected.
            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & RW("ID")).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            Dim TT As Integer

            ' Only direct children are examined here. For example, a locked discipline inside a
            ' block stops deletion of that block.
            If RW("TypeObject") = cnModule Or RW("TypeObject") = cnBlock Then
                Dim Drs() As DataRow = myRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & RW("ID"))
                For Each Dr As dsSOLBEFEN.ПланыСтрокиRow In Drs
                    If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & Dr.Код).Length > 0 Then
                        MsgBox("Данная операция недоступна для выбранного " & If(RW("TypeObject") = cnModule, "модуля", "блока") & ", так как в нем есть строки с запретом на редактирование.", MsgBoxStyle.Exclamation, "Сообщение")
                        Exit Sub
                    End If
                Next
            End If

            ' The string returned here must reach AddHandler_Grid further down. No Exit Sub lies
            ' between the two calls, so the handlers are always reattached.
            Dim s As String = Me.DesRUP.DPlanModule.RemoveHandler_Grid(DesRUP.DPlanModule.MainGrid, False)

            ' Matched by EndUpdate after the summaries are updated. The grid is not redrawn in
            ' between.
            DesRUP.DPlanModule.MainGrid.BeginUpdate()

            TT = 0
            ' If reading the selection throws, TT stays 0 and the focused-row branch runs.
            Try
                TT = MG.GetSelectedRows.Length
            Catch ex As Exception

            End Try

            Dim isDeleteStr As Boolean = False
            Dim isLabUp4 As Boolean = False
            ' Starts at CountLevel and drops to the smallest LevelNum that is deleted. For
            ' example, deleting rows at levels 3 and 2 leaves 2. SetIndexOfModAndDisc then
            ' renumbers from that level.
            Dim maxLevelDel As Integer = myRUP.CountLevel

            If TT > 1 Then
                If MsgBox("Вы действительно хотите удалить выделенные строки?", MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then
                    ' The selection is copied into DataRow objects before anything is deleted, so
                    ' the loop no longer depends on grid row handles. Handles without a data row,
                    ' such as group rows, leave a Nothing slot that is skipped below.
                    Dim Rows(MG.GetSelectedRows.Length - 1) As Global.System.Data.DataRow
                    Dim RowH As Integer = 0
                    For Each LineNumber As Integer In MG.GetSelectedRows
                        Dim DRow As System.Data.DataRow = MG.GetDataRow(LineNumber)
                        If Not DRow Is Nothing Then
                            Rows(RowH) = DRow
                        End If
                        RowH += 1
                    Next

                    ' Locked rows are only reported, one line each; the unlocked rows in the same
                    ' selection are still deleted.
                    Dim MsgStrZapret As String = ""

                    For Each DataRow As DataRow In Rows
                        If Not DataRow Is Nothing Then
                            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & DataRow("ID")).Length > 0 OrElse HasLockedChild(DataRow) Then
                                MsgStrZapret &= If(MsgStrZapret <> "", vbNewLine, "") & "Операция удаления недоступна для строки: " & DataRow("Index") & " " & Chr(34) & DataRow("Name") & Chr(34)
                            Else
                                If maxLevelDel > DataRow("LevelNum") Then
                                    maxLevelDel = DataRow("LevelNum")
                                End If

                                ' isDeleteStr becomes True if at least one DeleteObject call
                                ' reports success.
                                If myRUP.ModulPlan.DeleteObject(DataRow) Then
                                    isDeleteStr = True
                                End If
                            End If

                        End If
                    Next

                    If MsgStrZapret <> "" Then
                        MessageBox.Show(MsgStrZapret, "Сообщение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                End If

            Else
                ' Single-row path. The confirmation text depends on TypeObject; unknown types get
                ' a generic prompt.
                Dim c As String = ""
                Select Case RW("TypeObject")
                    Case cnModule
                        Try
                            ' Marks a module whose block has ТипБлока 4. If the block lookup
                            ' fails, the exception is swallowed and the flag stays False.
                            isLabUp4 = myRUP.PlanDS.ПланыЦиклы.FindByКод(RW("IDBlock")).ТипБлока = 4
                        Catch ex As Exception

                        End Try


                        c = "Вы действительно хотите удалить модуль " & Chr(34) & RW("Name") & Chr(34) & " со всеми его компонентами?"
                    Case cnBlock
                        c = "Вы действительно хотите удалить блок " & Chr(34) & RW("Name") & Chr(34) & " со всеми его компонентами?"
                    Case cnDiscipline
                        c = "Вы действительно хотите удалить дисциплину " & Chr(34) & RW("Name") & "?"
                    Case cnPractic
                        c = "Вы действительно хотите удалить практику " & Chr(34) & RW("Name") & "?"
                    Case cnGIA
                        c = "Вы действительно хотите удалить строку ГИА " & Chr(34) & RW("Name") & "?"
                    Case Else
                        c = "Вы действительно хотите удалить " & Chr(34) & RW("Name") & "?"
                End Select
                If MsgBox(c, MsgBoxStyle.YesNo, "Предупреждение") = MsgBoxResult.Yes Then

                    If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & RW("ID")).Length > 0 Then
                        MessageBox.Show("Операция удаления недоступна для строки: " & RW("Index") & " " & Chr(34) & RW("Name") & Chr(34), "Сообщение", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        ' With one row, the renumbering starts at that row's own level.
                        maxLevelDel = RW("LevelNum")
                        isDeleteStr = myRUP.ModulPlan.DeleteObject(RW)
                    End If



                End If

            End If

            ' Renumbering, profile checks and column changes run only when something was actually
            ' deleted.
            If isDeleteStr = True Then
                myRUP.needToUpdatePNumber = True

                myRUP.ModulPlan.SetIndexOfModAndDisc(maxLevelDel, False, False)

                ' Called with two empty arrays.
                DesRUP.DSpec.CheckProfileFK(New Integer() {}, New Integer() {})
                ' Flag read elsewhere to refresh competence data later.
                myRUP.needToUpdateCmpt_DistrCmpt = True

                ' After deleting a module from a type-4 block, the IDPart column is hidden once
                ' the first type-4 block has no rows left. The import handler shows it again under
                ' the opposite condition.
                If isLabUp4 Then
                    Dim mm() As dsSOLBEFEN.ПланыЦиклыRow = myRUP.PlanDS.ПланыЦиклы.Select("ТипБлока =" & 4)

                    If mm.Length > 0 Then
                        If mm(0).GetПланыСтрокиRows.Length = 0 Then
                            With DesRUP.DPlanModule
                                .ColumnsColl("IDPart").IsVisible = False
                                .ChangeVisibleColumnsInGrid("IDPart", True)
                            End With

                        End If
                    End If


                End If
            End If

            Me.DesRUP.DPlanModule.AddHandler_Grid(DesRUP.DPlanModule.MainGrid, s, False)

            ' A failure while summing is shown to the user but does not stop EndUpdate and the
            ' restore steps below.
            Try
                DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            DesRUP.DPlanModule.MainGrid.EndUpdate()

            DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
            ' FocusedRow is the old row handle. After a deletion it may point at a different row.
            MG.FocusedRowHandle = FocusedRow
            MG.FocusedColumn = MG.Columns("Name")
            MG.RefreshEditor(True)

            ' Restores the scroll position saved on entry and moves the grid control to match it.
            VScrollBar1.Value = OldValue
            Me.GridControlPlan.Location = New Point(Me.GridControlPlan.Location.X, -1 * VScrollBar1.Value)
        End If
    End Sub

    ''' <summary>
    ''' Here only a lock of type НеТестируется blocks the action; deletion is blocked by any lock
    ''' row.
    ''' </summary>
    Private Sub tsbtPlanIncludeDiscControls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtPlanIncludeDiscControls.Click
        Dim MG As GridView
        MG = DesRUP.DPlanModule.MainGrid.GridControl.FocusedView
        Dim RW As Global.System.Data.DataRow = MG.GetFocusedDataRow
        Dim OldValue As Integer = VScrollBar1.Value
        If Not RW Is Nothing Then
            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & RW("ID") & " and КодЗапрета=" & LockType.НеТестируется).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If

            myRUP.ModulPlan.IncludeDiscControls(RW)
            DesRUP.DPlanModule.RefreshGrid(MG)
            ' Footer totals are recomputed only for EduSPO_NPO plans with the control footer
            ' shown.
            If myRUP.EduSPO_NPO AndAlso DesRUP.DPlanModule.showCtrlFooter Then DesRUP.DPlanModule.UpdateTotalAndGroupSummaryItog()

            VScrollBar1.Value = OldValue
            Me.GridControlPlan.Location = New Point(Me.GridControlPlan.Location.X, -1 * VScrollBar1.Value)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the controls handler, with IncludeDiscKontact and no footer update.
    ''' </summary>
    Private Sub tsbtPlanIncludeDiscKontakt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtPlanIncludeDiscKontakt.Click

        Dim MG As GridView
        MG = DesRUP.DPlanModule.MainGrid.GridControl.FocusedView
        Dim RW As Global.System.Data.DataRow = MG.GetFocusedDataRow
        Dim OldValue As Integer = VScrollBar1.Value
        If Not RW Is Nothing Then
            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & RW("ID") & " and КодЗапрета=" & LockType.НеТестируется).Length > 0 Then
                MsgBox("Данная операция недоступна для выбранной строки.", MsgBoxStyle.Exclamation, "Сообщение")

                Exit Sub
            End If

            myRUP.ModulPlan.IncludeDiscKontact(RW)
            DesRUP.DPlanModule.RefreshGrid(MG)

            VScrollBar1.Value = OldValue
            Me.GridControlPlan.Location = New Point(Me.GridControlPlan.Location.X, -1 * VScrollBar1.Value)
        End If

    End Sub

    ''' <summary>
    ''' Import rights are checked only when not working with OfflineDB.
    ''' </summary>
    Private Sub tsbImportObject_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbImportObject.Click
        If Not OfflineDB Then
            If Not AccessPlan(myRUP.MyPlanRow).AllowImportDisc Then
                MessageBox.Show("У вашей учетной записи нет прав на выполнение данной операции." + vbNewLine +
                                "По вопросам выделения прав обращайтесь к администратору системы",
                                "Отмена операции",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        Dim frmImport As New frmImportDisc(Me.Form, Me.myRUP)
        Dim isCorectIsLab As Boolean = False


        With DesRUP.DPlanModule

            ' Detail rows are switched off after a successful import and switched back on only if
            ' they were visible beforehand.
            Dim needRestore As Boolean = .VisDetailRows
            ' Both grids stay in data-update mode until EndDataUpdate, which runs whether the
            ' dialog returned OK or not.
            .MainGrid.BeginDataUpdate()
            .MainGridFooter.BeginDataUpdate()
            If frmImport.ShowDialog = DialogResult.OK Then
                .VisDetailRows = False


                ' After import, a type-4 block in a plan that is not SPO/NPO needs the IDPart
                ' column. It is made visible in the plan grid and in the competence list, and
                ' isCorectIsLab requests a re-zoom below.
                If myRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & 4).Length > 0 And Not DesRUP.DPlanModule.MainGrid.Columns("IDPart").Visible And Not DesRUP.RUP.EduSPO_NPO Then
                    isCorectIsLab = True

                    With DesRUP.DPlanModule
                        .ColumnsColl("IDPart").IsVisible = True
                        .ChangeVisibleColumnsInGrid("IDPart", True)
                    End With

                    DesRUP.DCmpt.ChangeVisiblePartColumnInTList()
                End If

                myRUP.needToUpdateCmpt_DistrCmpt = True

                If needRestore Then .VisDetailRows = True
                myRUP.needToExpendRows = True
            End If

            .MainGrid.EndDataUpdate()
            .MainGridFooter.EndDataUpdate()
            frmImport.Dispose()

            .UpdateGridHeight(-1, 100000, False)

            ' ZoomGridViews(0) runs only when the column was just shown and the font size is not
            ' 1.
            If isCorectIsLab And Not Main.curFontSize = 1 Then
                ZoomGridViews(0)
            End If

            ' Consistency check: every row held in PlanMod(1) to PlanMod(4) must match a
            ' ПланыСтроки record. Each missing code produces its own message box.
            For I As Integer = 1 To 4
                For Each Dr As Global.System.Data.DataRow In .PlanMod(I).Rows
                    If myRUP.PlanDS.ПланыСтроки.FindByКод(Dr("ID")) Is Nothing Then
                        MsgBox("Код " & Dr("ID") & " отсутствует!")
                    End If
                Next
            Next
            ' The reduced and individual plan check boxes are switched on to match the settings
            ' after import, never off.
            If myRUP.Settings.Sokr AndAlso Not Me.Form.CheckBoxReducedSO.Checked Then
                Form.CheckBoxReducedSO.Checked = True
            End If
            If myRUP.Settings.Indiv AndAlso Not Me.Form.chkIndividPlan.Checked Then
                Form.chkIndividPlan.Checked = True
                Me.Form.txtFIO.Visible = True
            End If
            If myRUP.Settings.Sokr OrElse myRUP.Settings.Indiv Then
                ' The re-credit tab is inserted right after tpNewPlan, in both TabPages and
                ' ListTabPages, only if it is not already present.
                If Form.TabMain.TabPages(Me.Form.tpPerezachet.Name) Is Nothing Then
                    Form.TabMain.TabPages.Insert(Form.TabMain.TabPages.IndexOf(Form.tpNewPlan) + 1, Me.Form.tpPerezachet)
                    Form.ListTabPages.Insert(Form.ListTabPages.IndexOf(Form.tpNewPlan) + 1, Me.Form.tpPerezachet)
                    Me.Form.tsReduce.Visible = True
                    Me.Form.UcPlanCourse1.GUI_Tuning()
                    If Not DesRUP Is Nothing Then
                        DesRUP.DPlanModule.VisSokrColumn(False) = True
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Requires competences in the current plan, then lets the user pick another plan file and
    ''' loads it into a separate workspace.
    ''' </summary>
    Private Sub tsbImportCmptFromPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbImportCmptFromPlan.Click
        Dim OpenDialog As New OpenFileDialog

        OpenDialog.Filter = Main.FilterOpenFile
        OpenDialog.Title = "Выберите файл учебного плана ВО"
        If myRUP.PlanDS.ПланыКомпетенции.Rows.Count = 0 Then
            MsgBox("В учебном плане отсутствуют компетенции. Заполните список во вкладке Компетенции", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            If MsgBox("Вы действительно хотите перенести компетенции из выбранного плана?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return

            Dim RI As New SOLBEFEN.RUPInfo(OpenDialog.FileName, Nothing, False, False)
            ' A read error or missing document ends the handler without a message.
            If RI.FError Or (RI.Document Is Nothing) Then Return

            Dim WS As New SOLBEFEN.clsWorkSpace(True, RI.EduForm, RI.GOS, CorPath("Dat\CompetenceTbl.mdb"), CorPath("Dat\DepNames.dat"), "", OfflineDB, Nothing)
            ' This local myRUP hides the control's myRUP field for the rest of the block.
            Dim myRUP As New CRUP(WS, RI.EduForm, RI.FormType, RI.GOS, RI.CountC, RI.CountI, RI.CountD, RI.CountS, RI.MagM3, False, System.IO.Path.GetExtension(OpenDialog.FileName).ToUpper = ".PLX", RI.Military, False, False, 0, 0)
            ' .PLX files are loaded with LoadFromFile; any other extension goes through
            ' ImportXML_VPO.
            If System.IO.Path.GetExtension(OpenDialog.FileName).ToUpper = ".PLX" Then
                myRUP.MyWS.LoadFromFile(OpenDialog.FileName)
            Else
                myRUP.MyWS.ImportXML_VPO(OpenDialog.FileName, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a Module or Block row has a direct child listed in ПланыСтрокиЗапрет. Any
    ''' other row type returns False without a lookup.
    ''' </summary>
    Private Function HasLockedChild(ByVal Row As DataRow) As Boolean
        If Row("TypeObject") <> cnModule AndAlso Row("TypeObject") <> cnBlock Then Return False
        For Each Dr As dsSOLBEFEN.ПланыСтрокиRow In myRUP.PlanDS.ПланыСтроки.Select("КодРодителя=" & Row("ID"))
            If myRUP.PlanDS.ПланыСтрокиЗапрет.Select("КодСтроки=" & Dr.Код).Length > 0 Then Return True
        Next
        Return False
    End Function
End Class
