' Handles the plan's profiles on the main form. It creates a new profile through a dialog that
' lists the child programmes of the plan's programme. When the user picks another profile in the
' ribbon editor, it stores the active programme code, reloads the visible tab at once and sets
' need-to-update flags on myRUP so other tabs refresh later. It also provides the title-tab
' editors for activity kinds and professional standards, the collapsible panels, and a
' status/progress helper. Shared state is myRUP (plan data and flags) and DesRUP (tab designers).
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraGrid.Views.Grid
Imports SOLBEFEN.TableAdapterManager
Imports DevExpress.XtraEditors.Controls
Imports SOLBEFEN.UpdateExcelMenager
Imports System.ComponentModel

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form


#Region "Создание нового профиля"
    ''' <summary>
    ''' A profile can only be created under the plan's programme, so a null КодООП stops here with a
    ''' warning before any dialog is built.
    ''' </summary>
    Private Sub AddNewProfile()
        If IsDBNull(myRUP.MyPlanRow("КодООП")) Then
            MsgBox("Невозможно создать профиль, так как не указан код направления.", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If

        Dim frm As New DialogNewProfil
        With frm
            ' Collects the codes of programmes already attached as profiles into a comma list,
            ' e.g. codes 5 and 7 give "5, 7", for the IN clause below.
            Dim DiscFilter As String = ""
            Dim pr As ПланыПрофилиRow
            For Each pr In myRUP.PlanDS.ПланыПрофили.Select
                DiscFilter &= If(DiscFilter = "", "", ", ") & pr.КодООП.ToString
            Next

            ' Shows children of the plan's programme. If any child is marked Используется = 1,
            ' only used children are kept, plus the already attached codes. For parent 12 this
            ' gives "[КодРодительскогоООП]=12 AND [Используется] = 1 OR Код IN (5, 7)", where AND
            ' binds before OR. If no child is used, the attached-code list is not added.
            Dim tmpDV As New DataView(myRUP.PlanDS.ООП)
            tmpDV.RowFilter = "[КодРодительскогоООП]=" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) &
                If(myRUP.PlanDS.ООП.Select("ISNULL(Используется, 0) = 1 AND КодРодительскогоООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП"))).Length > 0, " AND [Используется] = 1" &
                If(DiscFilter <> "", " OR Код IN (" & DiscFilter & ")", ""), "")

            ' For asAspFGT2022 plans with tracks the list is ordered by Шифр.
            If myRUP.asAspFGT2022 AndAlso myRUP.HasTracks Then
                tmpDV.Sort = "Шифр ASC"
            End If

            .GridControl1.DataSource = tmpDV
            .RUP = myRUP
            .PDesRUP = Designer

        End With
        ' Data sources are rebuilt only on OK. The caption, null text and visibility below are
        ' refreshed however the dialog closed.
        If frm.ShowDialog() = DialogResult.OK Then
            ChangeDataSources()
        End If
        frm.Dispose()

        Me.BarEditItemProfil.Caption = myRUP.NameProfil
        Me.BarEditItemProfil.Edit.NullText = "[Не выбран(а) " & LCase(myRUP.NameProfil) & "]"
        Me.txtProfile.Text = Me.BarEditItemProfil.Edit.GetDisplayText(Me.BarEditItemProfil.EditValue)

        'Видимость для профилей
        Me.BarEditItemProfil.Visibility = If(myRUP.PlanDS.ООП.Select("КодРодительскогоООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП"))).Length > 0 AndAlso
            (Not myRUP.asAspFGT2022 OrElse Not myRUP.HasTracks), BarItemVisibility.Always, BarItemVisibility.Never)
        ' The profile editor is visible only when the plan's programme has child rows and the plan
        ' is not an asAspFGT2022 plan with tracks. The options and both check buttons copy that
        ' visibility.
        Me.bbiOptionsProfil.Visibility = Me.BarEditItemProfil.Visibility

        Me.bbPlanCheckProf.Visibility = Me.BarEditItemProfil.Visibility
        Me.bbiPlanCheckProf.Visibility = Me.BarEditItemProfil.Visibility

        ' Only the GYP pivot is refilled here, and only when its tab is the one showing.
        If TabMain.SelectedTab.Name = tpGYP.Name Then
            DesRUP.DGYP.FillPivotTable()
        End If

        ' For asAspFGT2022 plans with tracks the title is rebuilt. It starts with the programme's
        ' "Шифр Название", followed by one line per attached profile. With no programme name, the
        ' first part is empty but the profile lines still follow a leading newline.
        If myRUP.asAspFGT2022 AndAlso myRUP.HasTracks Then
            Dim prname As String = ""
            Dim ooprow As ООПRow = myRUP.MyPlanRow.ООПRowByООП_Планы
            For Each p As ПланыПрофилиRow In myRUP.PlanDS.ПланыПрофили.Rows
                If p.ООПRow IsNot Nothing Then prname += GetStrValueIsDBNull(p.ООПRow("Шифр")) & " " & GetStrValueIsDBNull(p.ООПRow("Название")) + vbNewLine
            Next
            myRUP.MyPlanRow.Титул = If(ooprow Is Nothing OrElse GetStrValueIsDBNull(ooprow("Название")) = "", "",
                                       GetStrValueIsDBNull(ooprow("Шифр")) & " " & GetStrValueIsDBNull(ooprow("Название"))) + If(prname = "", "", vbNewLine & prname)
            If Not myRUP.MyPlanRow.IsТитулNull Then Me.mSpecNameEdit.EditValue = myRUP.MyPlanRow.Титул
        End If

    End Sub

#End Region


#Region "Редиакторы на вкладке Титул/Базовые данные"
    Private Sub btnVDedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVDedit.Click
        If Not myRUP Is Nothing Then
            If myRUP.MyPlanRow.IsКодООПNull Then
                ' Static keeps one ToolTip per handler across clicks, so repeated clicks reuse it
                ' instead of creating new ones.
                Static tool As New ToolTip
                tool.Show("Не указан код направления/специальности. Редактор видов деятельности недоступен.", Me.btnVDedit)
                Exit Sub
            End If
            Dim dVD As New DialogVidDeyat(myRUP)
            dVD.ShowDialog()
            dVD.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Needs a plan with КодООП. On OK the standards list on the title tab is refilled, and the
    ''' competence/standards link is flagged for rebuilding.
    ''' </summary>
    Private Sub btnPSedit_Click(sender As System.Object, e As System.EventArgs) Handles btnPSedit.Click
        If Not myRUP Is Nothing Then
            If myRUP.MyPlanRow.IsКодООПNull Then
                Static tool As New ToolTip
                tool.Show("Не указан код направления/специальности. Выбор профессиональных стандартов недоступен.", Me.btnPSedit)
                Exit Sub
            End If
            ' The previous cursor is saved so it can be restored after the dialog, whatever it
            ' was.
            Dim cs As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Dim DialogPS As New DialogPSList(myRUP)
            If DialogPS.ShowDialog = Windows.Forms.DialogResult.OK Then
                DesRUP.DTitle.FillPS()
                myRUP.needToUpdateCmpt_CmptPS = True
            End If
            DialogPS.Dispose()
            Me.Cursor = cs
        End If
    End Sub

    ''' <summary>
    ''' Each link toggles its panel and then swaps the link icon to match the new state.
    ''' </summary>
    Private Sub linkVD_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles linkVD.LinkClicked
        gcVD.Visible = Not gcVD.Visible
        SetImageLinkVD()
    End Sub
    Private Sub linkPS_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles linkPS.LinkClicked
        tListPS.Visible = Not tListPS.Visible
        SetImageLinkPS()
    End Sub
    Private Sub linkMil_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles linkMil.LinkClicked
        pTitMilitary.Visible = Not pTitMilitary.Visible
        SetImageLinkMil()
    End Sub

    ''' <summary>
    ''' Shows the collapse icon while the panel is visible and the expand icon while it is hidden.
    ''' The same rule applies to the two helpers below.
    ''' </summary>
    Private Sub SetImageLinkVD()
        If gcVD.Visible Then
            Me.linkVD.Image = My.Resources.collaps
        Else
            Me.linkVD.Image = My.Resources.expand
        End If
    End Sub
    Private Sub SetImageLinkPS()
        If tListPS.Visible Then
            Me.linkPS.Image = My.Resources.collaps
        Else
            Me.linkPS.Image = My.Resources.expand
        End If
    End Sub
    Private Sub SetImageLinkMil()
        If pTitMilitary.Visible Then
            Me.linkMil.Image = My.Resources.collaps
        Else
            Me.linkMil.Image = My.Resources.expand
        End If
    End Sub

#End Region

#Region "Обновления при изменении профиля"

    ''' <summary>
    ''' Runs only when both the plan and its designers exist. Every refresh below depends on the
    ''' КодАктивногоООП value written first.
    ''' </summary>
    Private Sub BarEditItemProfil_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarEditItemProfil.EditValueChanged
        If Not myRUP Is Nothing AndAlso Not DesRUP Is Nothing Then
            Dim cs As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Me.tsStatus.Text = "Выполнение операции... Пожалуйста, подождите..."
            ' Forces a repaint so the wait text appears before the long work starts.
            Me.Update()
            'Принудительная установка кода активного ООП на Код ООП, если значение в Профиле не указано (пользователь выбрал пустое значение)
            If IsDBNull(Me.BarEditItemProfil.EditValue) Then
                ' An empty selection makes the plan's own programme the active one, and the box
                ' shows the editor's null text.
                myRUP.MyPlanRow("КодАктивногоООП") = GetValueIsDBNull(myRUP.MyPlanRow("КодООП"))
                Me.txtProfile.Text = Me.BarEditItemProfil.Edit.NullText
            Else
                myRUP.MyPlanRow("КодАктивногоООП") = Me.BarEditItemProfil.EditValue
                Me.txtProfile.Text = Me.BarEditItemProfil.Edit.GetDisplayText(Me.BarEditItemProfil.EditValue)
            End If

            ' l holds the grid handlers taken off before the plan is touched. It is non-null only
            ' on the path that removes them, and is used to restore them at the end.
            Dim l As SortedDictionary(Of String, String) = Nothing
            Dim updind As Integer = 0

            Call UpdateKafDataSrc()

            If Me.TabMain.SelectedTab.Name <> tpNewPlan.Name Then
                'Особенность с блокировкой! Для избежание ненужных блокировок - сначала снимаем блокировку, а потом затрагиваем план
                l = Me.DesRUP.DPlanModule.RemoveAllHandler_Grid(False)
                myRUP.ModulPlan.ChangeEmptyProfil(GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")), updind, True)
            Else
                ' On the plan tab, a first pass with False runs outside a data-update bracket. The
                ' value of updind afterwards decides whether a second pass with True runs between
                ' BeginDataUpdate and EndDataUpdate. Later steps also branch on updind, e.g. 6
                ' triggers the specification key change and the detail-row handling.
                myRUP.ModulPlan.ChangeEmptyProfil(GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")), updind, False)
                If updind <> 0 Then
                    Me.DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
                    myRUP.ModulPlan.ChangeEmptyProfil(GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")), updind, True)
                    Me.DesRUP.DPlanModule.MainGrid.EndDataUpdate()
                End If
            End If

            ' When the plan parameter UpdIndex is 1, objects and modules are renumbered. This runs
            ' inside one grid data update so the grid redraws once.
            If GetValueIsDBNull(myRUP.PlanParamRow("UpdIndex")) = 1 Then
                Me.DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
                myRUP.ModulPlan.UpdateNumberObject(False, False)
                myRUP.ModulPlan.UpdatePNumberObject()
                myRUP.ModulPlan.SetIndexOfModAndDisc(1, False, True)
                Me.DesRUP.DPlanModule.MainGrid.EndDataUpdate()
            End If

            If updind = 6 Then
                DesRUP.DSpec.ChangeProfileFK(0, GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
            End If

            ' Competence data is flagged for refill when its tab is not showing. It is also
            ' flagged when the tab shows a sub-tab other than tabpCmptDisc and the negated
            ' IsEqualsCmpt value is true.
            If (TabMain.SelectedTab.Name <> tpCompetence.Name OrElse
                (TabMain.SelectedTab.Name = tpCompetence.Name AndAlso
                tabCmpt.SelectedTab.Name <> "tabpCmptDisc" AndAlso CBool(Not GetValueIsDBNull(myRUP.PlanParamRow("IsEqualsCmpt"))))) Then
                myRUP.needToFillCmpt = True
                myRUP.needToUpdateCmpt_DistrCmpt = True
            End If
            ' The standards link is flagged unless its own sub-tab is on screen.
            If (TabMain.SelectedTab.Name <> tpCompetence.Name OrElse
                (TabMain.SelectedTab.Name = tpCompetence.Name AndAlso
                tabCmpt.SelectedTab.Name <> "tabpCmptPS")) Then
                myRUP.needToUpdateCmpt_CmptPS = True
            End If

            ' Off the plan tab the competence list is rebuilt now. On the plan tab the same
            ' rebuild happens inside the grid update below. Either way the flag is cleared.
            If TabMain.SelectedTab.Name <> tpNewPlan.Name Then
                myRUP.ModulPlan.UpdateAllCmptList(False)
                myRUP.needToUpdatePlan_Competence = False
            End If

            If TabMain.SelectedTab.Name <> tpIGA.Name Then
                myRUP.needToUpdateGIA = True
            End If


            ' Only the visible tab is reloaded now. The other tabs rely on the flags set above.
            Select Case TabMain.SelectedTab.Name
                Case tpTitle.Name
                    FillTitle()
                Case tpGYP.Name
                    DesRUP.DGYP.FillPivotTable()
                Case tpNewPlan.Name
                    ' The current detail-row state is saved. When updind is 6 and detail rows are
                    ' shown, they are switched off during the refill and restored afterwards.
                    Dim nextstate As Boolean = Me.DesRUP.DPlanModule.VisDetailRows
                    If updind = 6 And nextstate Then
                        Me.DesRUP.DPlanModule.VisDetailRows = False
                    End If

                    Me.DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
                    Me.DesRUP.DPlanModule.MainGridFooter.BeginDataUpdate()
                    myRUP.ModulPlan.UpdateAllCmptList(False)
                    myRUP.needToUpdatePlan_Competence = False
                    Me.DesRUP.DPlanModule.FilterData(GetValueIsDBNull(myRUP.MyPlanRow("КодАктивногоООП")))
                    ' Combined module rows are rebuilt only when the plan has module-type blocks
                    ' and more than one profile row.
                    If myRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=" & CInt(Main.GroupType.[Module])).Length > 0 AndAlso myRUP.PlanDS.ПланыПрофили.Rows.Count > 1 Then
                        myRUP.ModulPlan.FillComplexModRows(True, False)
                    End If
                    Me.DesRUP.DPlanModule.MainGridFooter.UpdateTotalSummary()
                    If nextstate And updind = 6 Then
                        Me.DesRUP.DPlanModule.VisDetailRows = nextstate
                    End If
                    ' When needToExpendRows is set, the saved detail-row state is reapplied even
                    ' if updind was not 6.
                    If myRUP.needToExpendRows Then
                        Me.DesRUP.DPlanModule.VisDetailRows = nextstate
                    End If

                    Me.DesRUP.DPlanModule.MainGrid.EndDataUpdate()
                    Me.DesRUP.DPlanModule.MainGridFooter.EndDataUpdate()
                    Me.DesRUP.DPlanModule.UpdateGridHeight(-1, 100000, False)
                Case tpCompetence.Name
                    If Not GetValueIsDBNull(myRUP.PlanParamRow("IsEqualsCmpt")) Then
                        myRUP.ModulPlan.FillProfilCmpt()
                    End If

                    Me.DesRUP.DCmpt.FillDataForDisc()
                    Me.DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
                    If tabCmpt.SelectedTab.Name = "tabpCmptPS" Then
                        DesRUP.DCmpt.FillDataCmptPS(False)
                    End If
                Case tpPivotTbl.Name
                    Me.DesRUP.DPivotTbl.FillData()
                Case (tpCourse.Name)
                    Me.DesRUP.DCourse.FillData()
                Case (tpDC.Name)
                    Me.DesRUP.DDiagramm.FillData()
                Case tpIGA.Name
                    If DesRUP.DIGAGAK IsNot Nothing Then DesRUP.DIGAGAK.FillData(True)
                    If DesRUP.DIGAGEK IsNot Nothing Then DesRUP.DIGAGEK.FillData(True)
                    If DesRUP.DIGAVex IsNot Nothing Then
                        DesRUP.DIGAVex.FillData(True)
                        ' The title is refilled only when the DIGAVex designer exists.
                        FillTitle()
                    End If
                Case tpSpec.Name
                    DesRUP.DSpec.FillData()
            End Select
            ' Handlers removed on the non-plan-tab path are put back only after all refills, so
            ' refilling does not fire them.
            If l IsNot Nothing Then Me.DesRUP.DPlanModule.AddAllHandler_Grid(l)
            Me.tsStatus.Text = "Готово"
            Me.Cursor = cs
            Me.Update()
        End If
    End Sub

    Private Sub WorkWithSRSandCtrl(ByVal correction As Boolean)
        If Not DesRUP Is Nothing Then
            Dim cs As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            Me.Cursor = cs
        End If

    End Sub
#End Region

    ''' <summary>
    ''' status 1 shows the bar and sets the given text, or a default wait text when the text is
    ''' empty. status 2 ends the operation. Any other value only updates the value and text.
    ''' </summary>
    Public Sub StatusProgress(ByVal value As Integer, ByVal text As String, ByVal status As Integer)
        'status = 0 - ничего не делается, = 1 - начало операции, = 2 - конец операции
        If status = 1 Then
            tsStatusProgress.Visible = True
            Me.tsStatus.Text = If(text <> "", text, "Выполнение операции. Пожалуйста, подождите...")
        End If
        ' A non-empty text replaces the status text whenever it differs.
        If (text <> "") And (text <> Me.tsStatus.Text) Then Me.tsStatus.Text = text
        ' The value is clamped to the bar's range, e.g. 150 with Maximum 100 becomes 100.
        If value > Me.tsStatusProgress.Maximum Then
            value = Me.tsStatusProgress.Maximum
        End If
        If value < Me.tsStatusProgress.Minimum Then
            value = Me.tsStatusProgress.Minimum
        End If
        Me.tsStatusProgress.Value = value
        ' On completion the bar is set to 100, the text reads Готово, and the bar is hidden.
        If status = 2 Then
            Me.tsStatusProgress.Value = 100
            Me.tsStatus.Text = "Готово"
            Me.tsStatusProgress.Visible = False
        End If
        Me.Update()
        ' The pu callback, when set, receives the clamped value and the given text. DoEvents then
        ' lets the UI process pending messages so progress shows during long loops.
        If Not pu Is Nothing Then pu(value, text, "")
        Application.DoEvents()
    End Sub

    Private Sub tabCmpt_Click(sender As Object, e As EventArgs) Handles tabCmpt.Click
        ' The distribution grid is refreshed, expanded and reset only when its flag is set. The
        ' flag is not cleared here. The discipline filter is reapplied on every click.
        If myRUP.needToUpdateCmpt_DistrCmpt Then
            GridCompetence.RefreshData()
            GridCompetence.ExpandAllGroups()
            DesRUP.DCmpt.ShowCmptDiscList(-1)
        End If
        DesRUP.DCmpt.ApplyDiscFilter()
    End Sub

#Region "Редиакторы на вкладке Титул/Базовые данные"
    '''
    ''' Настраиваем CheckBox IsSelect в гриде справочника вид ДЕЯТЕЛЬНОСТИ
    ''' Если ли галочка Используется, то выбранный вид деятельности будет приязан к
    ''' текущему ОП(П)
    ''' 
    Private Sub gvVD_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles gvVD.CellValueChanging

        ' The cell is toggled by hand from the row's current value rather than taken from the
        ' editor. BeginEdit and EndEdit commit the related changes together.
        Dim row As DataRow = TryCast(sender, GridView).GetDataRow(e.RowHandle)
        If Not row Is Nothing Then
            row.BeginEdit()
            If e.Column.FieldName = "IsSelect" Then
                row("IsSelect") = Not row("IsSelect")
                ' Unchecking an activity kind also clears its Основной mark, because Основной can
                ' only be set on a selected row.
                If Not row("IsSelect") Then row("Основной") = False

                'Проверяем есть ли у записи значение ВидДеятельности и ОПОП или ОПП
                Dim findRow() As DataRow
                ' Checking it marks the same activity kind selected on the row for the plan's
                ' programme, if such a row exists.
                If CBool(row("IsSelect")) Then
                    findRow = myRUP.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) & " and КодВидаДеятельности=" & row("КодВидаДеятельности"))
                    If findRow.Length > 0 Then
                        findRow(0)("IsSelect") = True
                    End If
                Else
                    'Если была снята галка: Проверяем есть ли дочерние его виды деятельности к которым можно обратиться
                    findRow = myRUP.PlanDS.ПланыВидыДеятельности.Select("КодООП<>" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) & " and КодООП<>" & GetValueIsDBNull(row("КодООП")) & " and КодВидаДеятельности=" & row("КодВидаДеятельности") & " and IsSelect=true")
                    ' On uncheck, the plan-level row is cleared only if no other programme still
                    ' has this activity kind selected. Here "other" means neither the plan's
                    ' programme nor this row's programme.
                    If findRow.Length = 0 Then
                        findRow = myRUP.PlanDS.ПланыВидыДеятельности.Select("КодООП=" & GetValueIsDBNull(myRUP.MyPlanRow("КодООП")) & " and КодВидаДеятельности=" & row("КодВидаДеятельности"))
                        If findRow.Length > 0 Then
                            findRow(0)("IsSelect") = False
                            findRow(0)("Основной") = False
                        End If
                    End If
                End If
                ' Competence and standards lists are flagged for rebuilding after any change to
                ' the selection.
                myRUP.needToUpdateCmpt_ListCmpt = True
                myRUP.needToUpdateCmpt_PSCmpt = True

            End If
            If e.Column.FieldName = "Основной" Then
                row("Основной") = Not row("Основной")
            End If
            row.EndEdit()
        End If
    End Sub

    Private Sub gvVD_ShowingEditor(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles gvVD.ShowingEditor
        Dim gv As GridView = TryCast(sender, GridView)
        Dim row As DataRow = CType(gv.GridControl.FocusedView, DevExpress.XtraGrid.Views.Base.ColumnView).GetFocusedDataRow
        ' The Основной editor opens only on rows whose IsSelect is true, keeping the main mark on
        ' selected kinds only.
        If gv.FocusedColumn.FieldName = "Основной" And Not row Is Nothing Then
            e.Cancel = Not row("IsSelect")
        End If
    End Sub

#End Region

End Class
