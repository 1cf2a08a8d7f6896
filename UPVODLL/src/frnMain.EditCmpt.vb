' Handles the main form's commands for competences and their indicators, the GIA tabs, norm
' settings, colour style and session names. Most handlers change a value or flag on myRUP (the
' loaded plan) and then ask a designer object under DesRUP to refill the matching grid or tree.
' Competences are edited in a flat grid when TypeWorkIndicator is 0 and in the tlCmptList tree
' when it is 1 or 2. EditCmpt picks the row, opens the dialog and then decides how much of the
' tree to rebuild. Some tab Enter handlers read needToUpdate/needToRebuild flags set elsewhere, so
' costly refills run only after data changed.
Imports System.ComponentModel

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Imports FlexCell

Imports DRANOLOR

Partial Public Class frnMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The drop-down image is switched to mode 5's picture before ChangeIndicatorMode applies the
    ''' mode itself.
    ''' </summary>
    Private Sub tsmiIndicatorMode5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiIndicatorMode5.Click
        tsddIndicatorMode.Image = IndicatorImage(5)
        ChangeIndicatorMode(5)
    End Sub


    Private Sub tsmiIndicatorMode6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiIndicatorMode6.Click
        ' Leaving mode 5 asks for confirmation, because the current indicator indices will be
        ' recalculated. Answering No leaves both the mode and the image unchanged.
        If (myRUP.IndicatorMode = 5) AndAlso (MessageBox.Show("При переходе с режима редактируемого индекса индикаторов текущие индексы будут изменены. Продолжить?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then Exit Sub
        tsddIndicatorMode.Image = IndicatorImage(6)
        ChangeIndicatorMode(6)
    End Sub

    ''' <summary>
    ''' Sets indicator mode 2. The only differences from tsmiWithoutObject_Click are this mode value
    ''' and the True passed to AddIndicatorForCmpt.
    ''' </summary>
    Private Sub tsmiWithObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWithObject.Click
        myRUP.TypeWorkIndicator = 2
        ' The filter counts competence rows with a non-zero parent code, i.e. indicator rows. If
        ' there are none, the user gives the indicator count (minimum 1, default 3), which is
        ' stored in Norms.MaxCountIndicators before indicators are generated. Otherwise the
        ' existing rows are adjusted with ChangeObjCmpt. Cancelling creates nothing, but the tree
        ' view is still shown below.
        If myRUP.PlanDS.ПланыКомпетенции.Select("IsNull(КодРодителя,0)<>0").Length = 0 Then
            Dim fNewIndC As New dlgSetValue
            fNewIndC.Text = "Количество индикаторов"
            fNewIndC.Height = 140
            fNewIndC.Label1.Visible = True
            fNewIndC.NumericUpDown1.Minimum = 1
            fNewIndC.NumericUpDown1.Value = 3
            If fNewIndC.ShowDialog = Windows.Forms.DialogResult.OK Then
                myRUP.Norms.MaxCountIndicators = CType(fNewIndC.NumericUpDown1.Value, Integer)
                myRUP.ModulPlan.AddIndicatorForCmpt(myRUP.PlanDS, True)
            End If
        Else
            myRUP.ModulPlan.ChangeObjCmpt(myRUP.PlanDS)
        End If
        ' The tree replaces the flat grid, and FillDataForList reloads it honouring ShowAllCmpt.
        DesRUP.DCmpt.TlCmpt.Visible = True
        DesRUP.DCmpt.TlCmpt.Dock = DockStyle.Fill
        DesRUP.DCmpt.GridList.GridControl.Visible = False
        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
    End Sub

    Private Sub tsmiWithoutObject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiWithoutObject.Click
        ' Same flow as the mode 2 handler, with mode 1 and False passed to AddIndicatorForCmpt.
        myRUP.TypeWorkIndicator = 1
        If myRUP.PlanDS.ПланыКомпетенции.Select("IsNull(КодРодителя,0)<>0").Length = 0 Then
            Dim fNewIndC As New dlgSetValue
            fNewIndC.Text = "Количество индикаторов"
            fNewIndC.Height = 140
            fNewIndC.Label1.Visible = True
            fNewIndC.NumericUpDown1.Minimum = 1
            fNewIndC.NumericUpDown1.Value = 3
            If fNewIndC.ShowDialog = Windows.Forms.DialogResult.OK Then
                myRUP.Norms.MaxCountIndicators = CType(fNewIndC.NumericUpDown1.Value, Integer)
                myRUP.ModulPlan.AddIndicatorForCmpt(myRUP.PlanDS, False)
            End If
        Else
            myRUP.ModulPlan.ChangeObjCmpt(myRUP.PlanDS)
        End If
        DesRUP.DCmpt.TlCmpt.Visible = True
        DesRUP.DCmpt.TlCmpt.Dock = DockStyle.Fill
        DesRUP.DCmpt.GridList.GridControl.Visible = False
        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
    End Sub

    Private Sub tsbtHideIndicator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtHideIndicator.Click
        ' Mode 0 returns to the flat competence grid. ChangeObjCmpt runs on the data before the
        ' view is switched and refilled.
        myRUP.TypeWorkIndicator = 0
        myRUP.ModulPlan.ChangeObjCmpt(myRUP.PlanDS)
        DesRUP.DCmpt.TlCmpt.Visible = False
        DesRUP.DCmpt.GridList.GridControl.Visible = True
        DesRUP.DCmpt.FillDataForList(myRUP.ShowAllCmpt)
    End Sub

    ''' <summary>
    ''' Both the toolbar button and the menu item open the dialog in add mode for a plain
    ''' competence.
    ''' </summary>
    Private Sub tsbtAddCmpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAddCmpt.Click, tsmiAddCmpt.Click
        EditCmpt(False)
    End Sub

    Private Sub tsmiAddNewCmpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddNewCmpt.Click
        EditCmpt(False)
    End Sub

    Private Sub tsmiAddNewIndicator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAddNewIndicator.Click
        ' Adding an indicator needs a focused tree node, from which EditCmpt finds the owning
        ' competence.
        EditCmpt(False, True)
    End Sub

    Private Sub tsbtEditCmpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditCmpt.Click, tsmiEditCmpt.Click
        EditCmpt(True)
    End Sub

    ''' <summary>
    ''' With editing True the focused competence or indicator is edited; with False a new row is
    ''' added, and when IsIndicator is set a focused competence is required. AfterNode remembers the
    ''' parent node before the dialog (or the competence node for a new indicator). That lets a row
    ''' moved by the dialog be shown by refreshing only the old and new parent nodes instead of
    ''' rebuilding the tree.
    ''' </summary>
    Private Sub EditCmpt(ByVal editing As Boolean, Optional ByVal IsIndicator As Boolean = False)
        If myRUP Is Nothing Then Exit Sub
        Dim RowCmpt As SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow = Nothing
        Dim AfterNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        If editing Then
            'Определяем какая строка в комптенциях 

            If myRUP.TypeWorkIndicator = 0 Then
                ' In mode 0 the row comes straight from the focused grid row and AfterNode stays
                ' Nothing.
                RowCmpt = CType(GridCompetence.GetFocusedDataRow, SOLBEFEN.dsSOLBEFEN.ПланыКомпетенцииRow)
            Else
                ' Only nodes tagged {Cmpt} or {Indicator} map to a competence row; other nodes,
                ' such as {VD} groups, leave RowCmpt Nothing and lead to the warning below.
                ' IsIndicator is taken from the node tag here, so the caller's value does not
                ' matter when editing in tree mode.
                If tlCmptList.FocusedNode Is Nothing = False Then
                    If (tlCmptList.FocusedNode.Tag = "{Cmpt}" Or tlCmptList.FocusedNode.Tag = "{Indicator}") Then
                        RowCmpt = myRUP.PlanDS.ПланыКомпетенции.FindByКод(tlCmptList.FocusedNode.Item("ID"))
                    End If
                    IsIndicator = (tlCmptList.FocusedNode.Tag = "{Indicator}")
                    ' The parent before the dialog runs; it is compared afterwards with the row's
                    ' parent fields to detect a move.
                    AfterNode = tlCmptList.FocusedNode.ParentNode
                End If
            End If

            If RowCmpt Is Nothing Then
                MessageBox.Show("Перейдите в строку компетенции" & If(myRUP.TypeWorkIndicator = 2, "/индикатора", "") & ", которую требуется отредактировать.", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                ' A row counts as coming from the standard when Источник is 1, or when Источник is
                ' null and КодКомпетенции is positive. Such rows are blocked only when the plan's
                ' TypeOST parameter evaluates to 0.
                If (Not (RowCmpt.IsИсточникNull) AndAlso RowCmpt.Источник = 1) OrElse
                   (RowCmpt.IsИсточникNull AndAlso Not RowCmpt.IsКодКомпетенцииNull AndAlso RowCmpt.КодКомпетенции > 0) Then
                    If GetValueIsDBNull(myRUP.PlanParamRow("TypeOST")) = 0 Then
                        MessageBox.Show("Компетенции стандарта редактировать запрещено!", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            End If
        Else
            If IsIndicator Then
                If tlCmptList.FocusedNode Is Nothing = False Then
                    ' For a new indicator, AfterNode is the competence node: the focused node
                    ' itself if it is a competence, otherwise the parent of the focused indicator.
                    AfterNode = If(tlCmptList.FocusedNode.Tag = "{Cmpt}", tlCmptList.FocusedNode, tlCmptList.FocusedNode.ParentNode)
                End If

                If tlCmptList.FocusedNode Is Nothing = False AndAlso (tlCmptList.FocusedNode.Tag = "{Cmpt}" Or tlCmptList.FocusedNode.Tag = "{Indicator}") Then
                    ' The competence is found through ID on a {Cmpt} node or IDParent on an
                    ' {Indicator} node. With an indicator focused, the new indicator goes to that
                    ' indicator's competence.
                    RowCmpt = myRUP.PlanDS.ПланыКомпетенции.FindByКод(If(tlCmptList.FocusedNode.Tag = "{Cmpt}", tlCmptList.FocusedNode.Item("ID"), tlCmptList.FocusedNode.Item("IDParent")))
                End If

                If RowCmpt Is Nothing Then
                    MessageBox.Show("Перейдите в строку компетенции, для которой требуется добавить индикатор.", "Отмена операции", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
        End If

        ' The dialog receives Not editing as its add flag. When adding a plain competence, RowCmpt
        ' is still Nothing here.
        Dim dlg As New DialogAddUpdateCmpt(myRUP, RowCmpt, (Not editing), IsIndicator)
        dlg.ShowDialog()
        ' In mode 0 the grid is refreshed only when the dialog set needToUpdateCmpt_ListCmpt.
        If myRUP.TypeWorkIndicator = 0 Then
            If myRUP.needToUpdateCmpt_ListCmpt Then GridCompetence.RefreshData()
        Else
            If editing = False Then
                ' Any addition in tree mode rebuilds the whole tree.
                DesRUP.DCmpt.FillDataForTreeList(myRUP.ShowAllCmpt, True)
            Else
                ' This flag for DCmpt is set before the partial node updates below.
                DesRUP.DCmpt.NeedToSaveScrollVert = True
                ' An indicator whose КодРодителя no longer equals the old parent node's ID has
                ' moved to another competence. Both the old parent node and the node of the new
                ' parent competence are then refreshed, and without an old parent node the whole
                ' tree is rebuilt.
                If IsIndicator AndAlso GetValueIsDBNull(RowCmpt("КодРодителя")) <> AfterNode("ID") Then
                    If AfterNode Is Nothing = False Then
                        DesRUP.DCmpt.UpdateChildNode(tlCmptList, AfterNode)
                        DesRUP.DCmpt.UpdateChildNode(tlCmptList, DesRUP.DCmpt.FindNode(DesRUP.DCmpt.TlCmpt, "ID", RowCmpt("КодРодителя"), "{Cmpt}"))
                    Else
                        DesRUP.DCmpt.FillDataForTreeList(myRUP.ShowAllCmpt, True)
                    End If
                Else
                    ' A competence has moved when its КодВидаДеятельности differs from the old
                    ' parent node's ID, or is non-zero where there was no parent node. Example:
                    ' old parent node ID 4, row now holds 7; node 4 is refreshed, a {VD} node for
                    ' 7 is added if missing, then node 7 is refreshed.
                    If IsIndicator = False AndAlso ((AfterNode Is Nothing AndAlso GetValueIsDBNull(RowCmpt("КодВидаДеятельности")) <> 0) OrElse
                    (AfterNode Is Nothing = False AndAlso GetValueIsDBNull(RowCmpt("КодВидаДеятельности")) <> AfterNode("ID"))) Then
                        ' A move to or from the top level (no old parent, or a new code of 0) is
                        ' handled by a full rebuild.
                        If AfterNode Is Nothing OrElse GetValueIsDBNull(RowCmpt("КодВидаДеятельности")) = 0 Then
                            DesRUP.DCmpt.FillDataForTreeList(myRUP.ShowAllCmpt, True)
                        Else
                            DesRUP.DCmpt.UpdateChildNode(tlCmptList, AfterNode)

                            'Для перемещаемой строки
                            If DesRUP.DCmpt.FindNode(DesRUP.DCmpt.TlCmpt, "ID", RowCmpt("КодВидаДеятельности"), "{VD}") Is Nothing Then
                                DesRUP.DCmpt.AddNewNode(Nothing, myRUP.PlanDS.ВидыДеятельности.FindByКод(RowCmpt("КодВидаДеятельности")))
                            End If
                            DesRUP.DCmpt.UpdateChildNode(tlCmptList, DesRUP.DCmpt.FindNode(DesRUP.DCmpt.TlCmpt, "ID", RowCmpt("КодВидаДеятельности"), "{VD}"))
                        End If
                    Else
                        ' When nothing moved, only the focused node's cells are refilled from the
                        ' row.
                        DesRUP.DCmpt.FillNode(tlCmptList.FocusedNode, RowCmpt)
                    End If
                End If
                ' When the dialog changed the indicator index, the node's index is redrawn and
                ' dependent views are flagged to reload later. The plan and distribution flags are
                ' raised only in mode 2.
                If dlg.isChangeIndexIndicator Then
                    DesRUP.DCmpt.UpdateIndexNode(tlCmptList.FocusedNode)
                    If myRUP.TypeWorkIndicator = 2 Then
                        myRUP.needToUpdatePlan_Competence = True
                        myRUP.needToUpdateCmpt_DistrCmpt = True
                    End If
                    myRUP.needToUpdateCmpt_CmptPS = True
                End If
            End If
            ' IDNewCmpt holds the IDs the dialog created; focus goes to the last one, found by a
            ' tag that matches the kind of row added.
            If dlg.IDNewCmpt.Length > 0 Then
                tlCmptList.FocusedNode = DesRUP.DCmpt.FindNode(DesRUP.DCmpt.TlCmpt, "ID", dlg.IDNewCmpt(dlg.IDNewCmpt.Length - 1), If(IsIndicator, "{Indicator}", "{Cmpt}"))
            End If
            ' The name column gets focus so the user can type at once.
            tlCmptList.FocusedColumn = tlCmptList.Columns("Наименование")
        End If
    End Sub

    ''' <summary>
    ''' A step of -1 moves up and 1 moves down, in the grid or in the tree depending on the mode.
    ''' </summary>
    Private Sub tsbCmptUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCmptUp.Click
        If myRUP.TypeWorkIndicator = 0 Then
            DesRUP.DCmpt.MoveCmpt(-1)
        Else
            DesRUP.DCmpt.MoveCmptInTreeList(-1)
        End If
    End Sub

    Private Sub tsbCmptDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCmptDown.Click
        If myRUP.TypeWorkIndicator = 0 Then
            DesRUP.DCmpt.MoveCmpt(1)
        Else
            DesRUP.DCmpt.MoveCmptInTreeList(1)
        End If

    End Sub

    Private Sub tsbCmptAutoSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCmptAutoSort.Click
        DesRUP.DCmpt.AutoSortCmpt()
    End Sub

    ''' <summary>
    ''' The flag is flipped first, then DCmpt shows or hides the notes and the button caption is
    ''' updated to match.
    ''' </summary>
    Private Sub tsbtShowCmptNote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtShowCmptNote.Click
        myRUP.ShowCmptNote = Not myRUP.ShowCmptNote
        DesRUP.DCmpt.ShowHideCmptNote()
        SetTextShowCmptNote()
    End Sub

    ''' <summary>
    ''' The caption names the action the next click will perform: "hide" while notes are shown,
    ''' "show" otherwise.
    ''' </summary>
    Private Sub SetTextShowCmptNote()
        Dim txtShowCmptNote As String = If(myRUP.ShowCmptNote, "Скрыть примечания для компетенций", "Показать примечания для компетенций")
        tsbtShowCmptNote.Text = txtShowCmptNote
    End Sub

    ''' <summary>
    ''' This tab is refilled on every entry, then its groups are expanded and the summary caption is
    ''' shown.
    ''' </summary>
    Private Sub tpKP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpKP.Enter
        DesRUP.DKP.FillData()
        gvKP_KR.ExpandAllGroups()
        VisibleCaptionSumm()
    End Sub

    ''' <summary>
    ''' The dialog is prefilled with the commission counts at indices 1 to 3 and their names. The
    ''' third group is enabled only for EduMag plans. On OK each count is written back through
    ''' NewComisCount with 0 as the third argument, and the matching designer is refilled.
    ''' </summary>
    Private Sub tsbIGAsettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbIGAsettings.Click
        Dim c As New DialogDiplomSettings
        c.numGEK_VKR.Text = myRUP.Diplom.ComisCount(1)
        c.numGEK_GOS.Text = myRUP.Diplom.ComisCount(2)
        c.numGEK_VEx.Text = myRUP.Diplom.ComisCount(3)

        c.GroupBoxGAK.Text = myRUP.Diplom.GAK_Name
        c.GroupBoxGEK.Text = myRUP.Diplom.GEK_Name
        c.GroupBoxVex.Text = myRUP.Diplom.Vex_Name

        c.GroupBoxVex.Enabled = myRUP.EduMag

        If c.ShowDialog() = Windows.Forms.DialogResult.OK Then
            myRUP.Diplom.NewComisCount(1, c.GAK_Comis, 0)
            DesRUP.DIGAGAK.FillData(True)

            myRUP.Diplom.NewComisCount(2, c.GEK_Comis, 0)
            DesRUP.DIGAGEK.FillData(True)

            myRUP.Diplom.NewComisCount(3, c.Vex_Comis, 0)
            DesRUP.DIGAVex.FillData(True)
        End If
    End Sub

    ''' <summary>
    ''' Tab captions and toolbar values for the last diploma semester and student count are
    ''' refreshed before TabGIAEnter decides whether to rebuild.
    ''' </summary>
    Private Sub tpIGA_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpIGA.Enter
        tpIGA_GAK.Text = myRUP.Diplom.GAK_Name
        tpIGA_GEK.Text = myRUP.Diplom.GEK_Name
        tpIGA_VEx.Text = myRUP.Diplom.Vex_Name

        Dim i As Integer
        i = myRUP.GYP.LastSemDiplom
        tsbIGAsem.Text = i
        i = myRUP.GYP.StudOnLastCDiplom
        tsbIGAstud.Text = i
        TabGIAEnter()
    End Sub
    ''' <summary>
    ''' A rebuild implies a refill. After re-running the three designers, needToUpdateGIA is forced
    ''' True so the refill block runs in the same call, and both flags are cleared once done.
    ''' </summary>
    Private Sub TabGIAEnter()
        If (myRUP Is Nothing = False) Then
            If myRUP.needToRebuildGIA Then
                DesRUP.DIGAGAK.RunDesigner()
                DesRUP.DIGAGEK.RunDesigner()
                DesRUP.DIGAVex.RunDesigner()
                myRUP.needToRebuildGIA = False
                myRUP.needToUpdateGIA = True
            End If
            If myRUP.needToUpdateGIA Then
                ' The Diplom collection is cleared before the three designers refill from it.
                myRUP.Diplom.CleanCollection()
                DesRUP.DIGAGAK.FillData(True)
                DesRUP.DIGAGEK.FillData(True)
                DesRUP.DIGAVex.FillData(True)
                myRUP.needToUpdateGIA = False
            End If
        End If
    End Sub

    Private Sub tpSpec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpSpec.Enter
        ' Renumbering runs between BeginDataUpdate and EndDataUpdate so the main grid is not
        ' redrawn for each change. DSpec is refilled on every entry regardless.
        If myRUP.needToUpdatePNumber Then
            DesRUP.DPlanModule.MainGrid.BeginDataUpdate()
            myRUP.ModulPlan.UpdatePNumberObject()
            DesRUP.DPlanModule.MainGrid.EndDataUpdate()
        End If
        DesRUP.DSpec.FillData()
        VisibleCaptionSumm()
    End Sub

    Private Sub tpKaf_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpKaf.Enter
        InvisibleCaptionSumm()
    End Sub

    ''' <summary>
    ''' The wait cursor and the StatusProgress callback are set only for the duration of FillData.
    ''' prgs is cleared afterwards so later fills do not report progress. For SPO plans the view
    ''' combo is set to index 1 before filling.
    ''' </summary>
    Private Sub tpDC_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpDC.Enter
        Dim c As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        DesRUP.DDiagramm.prgs = New CGDDiagramma.ProgressUpd(AddressOf StatusProgress)
        If myRUP.EduSPO Then cmbViewDiagramm.SelectedIndex = 1
        DesRUP.DDiagramm.FillData()
        InvisibleCaptionSumm()
        DesRUP.DDiagramm.prgs = Nothing
        Cursor = c
    End Sub

    Private Sub tpNorms_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpNorms.Enter
        InvisibleCaptionSumm()
    End Sub

    ''' <summary>
    ''' Students per subgroup must be at least 1. On OK the value is stored in the norms and echoed
    ''' in the read-only text box.
    ''' </summary>
    Private Sub btnEditStInPGr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditStInPGr.Click
        Dim fSetValue As New dlgSetValue
        fSetValue.Text = "Студентов в подгруппе"
        fSetValue.NumericUpDown1.Minimum = 1
        fSetValue.NumericUpDown1.Value = myRUP.Norms.StudentovInPGr
        If fSetValue.ShowDialog = Windows.Forms.DialogResult.OK Then
            myRUP.Norms.StudentovInPGr = CType(fSetValue.NumericUpDown1.Value, Integer)
            txtNorm_StInPGr.Text = myRUP.Norms.StudentovInPGr
        End If
    End Sub


    ''' <summary>
    ''' Together with AddHandlerNormHin, this lets code set the three spin edits without writing
    ''' norms or recalculating. Calls must be paired, since a second AddHandler would make each
    ''' change run its handler twice.
    ''' </summary>
    Public Sub RemoveHandlerNormHin()
        RemoveHandler speNorm_HInEx.EditValueChanged, AddressOf speNorm_HInEx_EditValueChanged
        RemoveHandler speNorm_HInZach.EditValueChanged, AddressOf speNorm_HInZach_EditValueChanged
        RemoveHandler speNorm_HInZachO.EditValueChanged, AddressOf speNorm_HInZachO_EditValueChanged
    End Sub

    Public Sub AddHandlerNormHin()
        AddHandler speNorm_HInEx.EditValueChanged, AddressOf speNorm_HInEx_EditValueChanged
        AddHandler speNorm_HInZach.EditValueChanged, AddressOf speNorm_HInZach_EditValueChanged
        AddHandler speNorm_HInZachO.EditValueChanged, AddressOf speNorm_HInZachO_EditValueChanged
    End Sub

    ''' <summary>
    ''' Also fires for SpinEdit3, but always reads speNorm_HInEx. The value is converted to Single
    ''' and compared, so setting the same value again does not trigger a recalculation.
    ''' </summary>
    Private Sub speNorm_HInEx_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speNorm_HInEx.EditValueChanged, SpinEdit3.EditValueChanged
        If myRUP IsNot Nothing Then
            If myRUP.Norms.NormHoursInEx <> Convert.ToSingle(speNorm_HInEx.Value) Then
                myRUP.Norms.NormHoursInEx = Convert.ToSingle(speNorm_HInEx.Value)
                ReCalcValueAfterChangeNorm()
            End If
        End If
    End Sub
    Private Sub speNorm_HInZach_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speNorm_HInZach.EditValueChanged, SpinEdit2.EditValueChanged
        If myRUP IsNot Nothing Then
            If myRUP.Norms.NormHoursInZach <> Convert.ToSingle(speNorm_HInZach.Value) Then
                myRUP.Norms.NormHoursInZach = Convert.ToSingle(speNorm_HInZach.Value)
                ReCalcValueAfterChangeNorm()
            End If
        End If
    End Sub
    Private Sub speNorm_HInZachO_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speNorm_HInZachO.EditValueChanged, SpinEdit1.EditValueChanged
        If myRUP IsNot Nothing Then
            If myRUP.Norms.NormHoursInZachO <> Convert.ToSingle(speNorm_HInZachO.Value) Then
                myRUP.Norms.NormHoursInZachO = Convert.ToSingle(speNorm_HInZachO.Value)
                ReCalcValueAfterChangeNorm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The exam and credit figures are refilled only when CountS is positive. The cursor is
    ''' restored either way.
    ''' </summary>
    Private Sub ReCalcValueAfterChangeNorm()
        If myRUP IsNot Nothing Then
            Dim c As Cursor = Cursor
            Cursor = Cursors.WaitCursor
            If myRUP.CountS > 0 Then
                DesRUP.DNorm.FillExZach()
            End If
            Cursor = c
        End If
    End Sub


    ''' <summary>
    ''' The new flag is derived with GetValueIsDBNull from the row's stored flagExToAud200, not from
    ''' the checkbox state. Audit hours are then refilled.
    ''' </summary>
    Private Sub chkExTo200Aud_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkExTo200Aud.CheckedChanged
        If (myRUP.PlanParamRow Is Nothing = False) AndAlso (DesRUP Is Nothing = False) Then
            If GetValueIsDBNull(myRUP.PlanParamRow("flagExToAud200")) Then
                myRUP.PlanParamRow.flagExToAud200 = False
            Else
                myRUP.PlanParamRow.flagExToAud200 = True
            End If
            DesRUP.DNorm.FillAudHours()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for FlagOnlyAudNinNormZ, after which days and hours are recomputed.
    ''' </summary>
    Private Sub chk200AudN_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk200AudN.CheckedChanged
        If (myRUP.PlanParamRow Is Nothing = False) AndAlso (DesRUP Is Nothing = False) Then
            If GetValueIsDBNull(myRUP.PlanParamRow("FlagOnlyAudNinNormZ")) Then
                myRUP.PlanParamRow.FlagOnlyAudNinNormZ = False
            Else
                myRUP.PlanParamRow.FlagOnlyAudNinNormZ = True
            End If
            DesRUP.DNorm.UpdateDaysAndHours()
        End If
    End Sub

    ''' <summary>
    ''' Grid handlers are detached, with the returned string handed back to AddHandler_Grid, and
    ''' footer updates are suspended while VZWizard runs. Afterwards the handlers and group
    ''' summaries are restored, and the pivot is refilled only if its tab is selected.
    ''' </summary>
    Private Sub bbiVZWizard_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles bbiVZWizard.ItemClick, bbiAddNewVZ.ItemClick
        Dim a As String = Designer.DPlanModule.RemoveHandler_Grid(Designer.DPlanModule.MainGrid, False)
        Designer.DPlanModule.MainGridFooter.BeginDataUpdate()
        VZWizard()
        Designer.DPlanModule.AddHandler_Grid(Designer.DPlanModule.MainGrid, a, False)
        DesRUP.DPlanModule.MainGrid.UpdateGroupSummary()
        Designer.DPlanModule.MainGridFooter.EndDataUpdate()
        If TabMain.SelectedTab.Name = tpPivotTbl.Name Then DesRUP.DPivotTbl.FillData()
    End Sub

    ''' <summary>
    ''' The two style checks stay mutually exclusive. Checking blue unchecks olive, whose handler
    ''' then skips its If and sets blue to True again, which raises no further event. The choice is
    ''' saved as sColorStyle and applied through ApplyParam with group 4.
    ''' </summary>
    Private Sub bchkBlueStyle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bchkBlueStyle.CheckedChanged
        If bchkBlueStyle.Checked And Not (myRUP Is Nothing) Then
            UpVOColorStyle = 1
            myRUP.ParamMng.Item("sColorStyle").Value = UpVOColorStyle.ToString
            myRUP.ParamMng.ApplyParam(New Integer() {4}, True)
            UpdateColorStyle()
        End If
        bchkOliveStyle.Checked = Not bchkBlueStyle.Checked
    End Sub

    Private Sub bchkOliveStyle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bchkOliveStyle.CheckedChanged
        If bchkOliveStyle.Checked And Not (myRUP Is Nothing) Then
            UpVOColorStyle = 2
            myRUP.ParamMng.Item("sColorStyle").Value = UpVOColorStyle.ToString
            myRUP.ParamMng.ApplyParam(New Integer() {4}, True)
            UpdateColorStyle()
        End If
        bchkBlueStyle.Checked = Not bchkOliveStyle.Checked
    End Sub
    ''' <summary>
    ''' Colours are picked by UpVOColorStyle 1 or 2; any other value keeps the previous colour
    ''' fields. Of the plan, course and pivot views, only the one on the selected tab is refreshed
    ''' or refilled here.
    ''' </summary>
    Public Sub UpdateColorStyle()
        Dim c As Cursor = Cursor : Cursor = Cursors.WaitCursor
        Select Case UpVOColorStyle
            Case 1
                cColorGroupRow = Color.FromArgb(255, 169, 240, 250)
                cColorGroupRow2 = Color.FromArgb(255, 244, 254, 255)
                cColorEvenRow = Color.FromArgb(255, 221, 242, 255)
                cColorKafName = Color.FromArgb(255, 243, 237, 248)
            Case 2
                cColorGroupRow = Color.FromArgb(255, 184, 199, 146)
                cColorGroupRow2 = Color.FromArgb(255, 224, 247, 222)
                cColorEvenRow = Color.FromArgb(255, 244, 247, 222)
                cColorKafName = Color.FromArgb(255, 247, 234, 223)
        End Select

        UcPlan1.gridMainModules.Appearance.GroupRow.BackColor = cColorGroupRow
        UcPlan1.gridMainModules.Appearance.GroupRow.BackColor2 = cColorGroupRow2
        UcPlan1.gridMainModules.Appearance.GroupRow.GradientMode = Drawing2D.LinearGradientMode.Vertical
        GridViewReduce.Appearance.GroupRow.BackColor = cColorGroupRow
        GridViewReduce.Appearance.GroupRow.BackColor2 = cColorGroupRow2
        GridViewReduce.Appearance.GroupRow.GradientMode = Drawing2D.LinearGradientMode.Vertical

        gvKP_KR.Appearance.GroupRow.BackColor = cColorGroupRow
        gvKP_KR.Appearance.GroupRow.BackColor2 = cColorGroupRow2
        gvKP_KR.Appearance.GroupRow.GradientMode = Drawing2D.LinearGradientMode.Vertical

        GridPractices.Appearance.GroupRow.BackColor = cColorGroupRow
        GridPractices.Appearance.GroupRow.BackColor2 = cColorGroupRow2
        GridPractices.Appearance.GroupRow.GradientMode = Drawing2D.LinearGradientMode.Vertical
        GridPractices.Appearance.Row.BackColor = cColorEvenRow

        GridCompetence.Appearance.GroupRow.BackColor = cColorGroupRow
        GridCompetence.Appearance.GroupRow.BackColor2 = cColorGroupRow2
        GridCompetence.Appearance.GroupRow.GradientMode = Drawing2D.LinearGradientMode.Vertical
        UcCmptDistr1.TreeListDisc.Refresh()
        Select Case TabMain.TabPages(TabMain.SelectedIndex).Name
            Case tpNewPlan.Name
                UcPlan1.GridControlFooter.Refresh()
            Case tpCourse.Name
                DesRUP.DCourse.FillData()
            Case tpPivotTbl.Name
                DesRUP.DPivotTbl.FillData()
        End Select
        UcKaf1.GridKafedry.Appearance.EvenRow.BackColor = cColorEvenRow
        Cursor = c
    End Sub

    ''' <summary>
    ''' After the session name dialog returns OK, both the plan grid band captions and the GYP view
    ''' take the new names.
    ''' </summary>
    Private Sub bbiSessionName_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles bbiSessionName.ItemClick
        Dim fNameSes As New DialogNameSes(myRUP)
        If fNameSes.ShowDialog() = DialogResult.OK Then
            DesRUP.DPlanModule.ChangeBandSessionName()
            DesRUP.DGYP.ChangeSessionName()
        End If
    End Sub
End Class
