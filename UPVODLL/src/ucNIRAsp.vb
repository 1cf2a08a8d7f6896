' Shows a tree of plan items, sections (themes) and their period components, and lets the user
' add, edit, delete, reorder and import them. Most of the data work is done by the DNIRAsp object
' inside the CGD_RUP passed to Init, so Init must run before anything else. Add and edit open
' dlgAddTheme; ApplyChanges then merges the dialog's changed rows into RUP.PlanDS and the
' NIRTheme/NIRComponent objects, and DNIRAsp.UpdateData refreshes the view. Each menu toggle flips
' a DNIRAsp flag and then re-syncs its check mark and column band. Imports go through
' RUP.MyWS.ImportAspNIR and then refill the tree.
Imports SOLBEFEN
Imports DRANOLOR

Public Class ucNIRAsp
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' RUP and DNIRAsp both read through DesRUP, so they can only be used after Init has stored it.
    ''' </summary>
    Private ReadOnly Property RUP() As CRUP
        Get
            Return DesRUP.RUP
        End Get
    End Property
    Private ReadOnly Property DNIRAsp As CGDNIRAsp
        Get
            Return DesRUP.DNIRAsp
        End Get
    End Property
    Private DesRUP As CGD_RUP
    ''' <summary>
    ''' Set while this control changes its own controls or settings, so
    ''' rbByPeriodOrTheme_CheckedChanged and SetTrudMode ignore the events this causes.
    ''' </summary>
    Dim in_progress As Boolean = False

    Public Sub Init(ByVal DesRUP As CGD_RUP)
        ' in_progress must be set before the radio buttons are checked below; otherwise the
        ' CheckedChanged handler would write ViewMode and call FillData halfway through Init.
        in_progress = True
        Me.DesRUP = DesRUP

        bndC.Visible = False
        bndSem.Visible = False

        ' ViewMode 0 selects the by-period view and 1 the by-theme view; any other value leaves
        ' both buttons unchecked.
        rbByPeriod.Checked = (DNIRAsp.ViewMode = 0)
        rbByTheme.Checked = (DNIRAsp.ViewMode = 1)
        tsmiImportNIRFromDB.Visible = Not OfflineDB
        ShowIndex()
        ShowTrudEx()
        ShowSrokEx()
        ShowResultsEx()
        tsmiTrudMenu.Visible = Not DesRUP.RUP.IsWithoutZE
        tsmiTrud.Checked = DesRUP.RUP.PlanParamRow.nirShowTrud
        DNIRAsp.CorrectionData()
        in_progress = False
    End Sub
    Public Sub FillData()
        ' Returns without filling anything when there is no RUP.
        If RUP Is Nothing Then Return
        DNIRAsp.FillData()
    End Sub

    ''' <summary>
    ''' The focused node may be a plan item, a theme or a component, and each is walked up to its
    ''' NIRPlanItem (component → Theme → PlanItem). t starts as Nothing and is passed ByRef, so
    ''' ApplyChanges can set it to the theme created from an added section row; UpdateData then
    ''' receives that theme, or Nothing if none was set.
    ''' </summary>
    Private Sub tsbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click
        Dim fn As DevExpress.XtraTreeList.Nodes.TreeListNode = tNIR.FocusedNode
        Dim t As NIRTheme = Nothing
        If fn Is Nothing OrElse fn.Tag Is Nothing OrElse Not (TypeOf fn.Tag Is NIRPlanItem OrElse TypeOf fn.Tag Is NIRComponent OrElse TypeOf fn.Tag Is NIRTheme) Then
            MessageBox.Show("Выберите объект, для которого хотите добавить раздел")
            Exit Sub
        Else
            Dim plItem As NIRPlanItem = Nothing
            If TypeOf fn.Tag Is NIRPlanItem Then
                plItem = TryCast(fn.Tag, NIRPlanItem)
            ElseIf TypeOf fn.Tag Is NIRTheme Then
                plItem = TryCast(fn.Tag, NIRTheme).PlanItem
            ElseIf TypeOf fn.Tag Is NIRComponent Then
                plItem = TryCast(fn.Tag, NIRComponent).Theme.PlanItem
            End If
            If plItem IsNot Nothing Then
                Dim dlg As New dlgAddTheme(plItem, DesRUP)
                ' Changes are merged only when the user confirms with OK and the dialog reports
                ' changes; the dialog is disposed in both cases.
                If dlg.ShowDialog() = DialogResult.OK AndAlso dlg.HasChanges Then
                    Dim bDs As dsSOLBEFEN = dlg.Data
                    ApplyChanges(bDs, plItem, t)
                    DNIRAsp.UpdateData(t)
                End If
                dlg.Dispose()
            End If
        End If

    End Sub

    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        Dim fn As DevExpress.XtraTreeList.Nodes.TreeListNode = tNIR.FocusedNode
        If fn Is Nothing OrElse fn.Tag Is Nothing OrElse Not (TypeOf fn.Tag Is NIRComponent OrElse TypeOf fn.Tag Is NIRTheme) Then
            MessageBox.Show("Выберите раздел, который необходимо изменить")
            Exit Sub
        Else
            EditNode(fn)
        End If
    End Sub


    ''' <summary>
    ''' Uses the node under the mouse pointer, not the focused node. EditNode does nothing for nodes
    ''' whose Tag is neither a theme nor a component, such as plan items.
    ''' </summary>
    Private Sub tNIR_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tNIR.MouseDoubleClick
        Dim p As Point = tNIR.PointToClient(MousePosition)
        Dim hi As DevExpress.XtraTreeList.TreeListHitInfo = tNIR.CalcHitInfo(p)
        If hi.Node IsNot Nothing Then EditNode(hi.Node)
    End Sub

    ''' <summary>
    ''' A component resolves to its owning theme, so the dialog always edits the whole theme. The
    ''' theme's own PlanItem is the target for any rows the dialog adds.
    ''' </summary>
    Private Sub EditNode(ByVal fn As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim t As NIRTheme = Nothing
        If TypeOf fn.Tag Is NIRTheme Then
            t = TryCast(fn.Tag, NIRTheme)
        ElseIf TypeOf fn.Tag Is NIRComponent Then
            t = TryCast(fn.Tag, NIRComponent).Theme
        End If
        If t IsNot Nothing Then
            Dim dlg As New dlgAddTheme(t, DesRUP)
            If dlg.ShowDialog() = DialogResult.OK AndAlso dlg.HasChanges Then

                ApplyChanges(dlg.Data, t.PlanItem, t)
                DNIRAsp.UpdateData(t)
            End If
            dlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' A theme node is removed from its plan item, deleted and taken out of the tree. A component
    ''' is deleted on its own only if its section still has other period rows; otherwise the whole
    ''' theme goes.
    ''' </summary>
    Private Sub tsbDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDel.Click
        Dim fn As DevExpress.XtraTreeList.Nodes.TreeListNode = tNIR.FocusedNode
        If fn Is Nothing OrElse Not (TypeOf fn.Tag Is NIRComponent OrElse TypeOf fn.Tag Is NIRTheme) Then
            MessageBox.Show("Выберите запись, которую необходимо удалить")
            Exit Sub
        Else
            If MessageBox.Show("Вы действительно хотите удалить выбранную запись?", "Подтвердите операцию", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                If TypeOf fn.Tag Is NIRTheme Then
                    Dim t As NIRTheme = TryCast(fn.Tag, NIRTheme)
                    t.PlanItem.Themes.Remove(t)
                    t.Delete()
                    tNIR.DeleteNode(fn)
                ElseIf TypeOf fn.Tag Is NIRComponent Then
                    Dim c As NIRComponent = TryCast(fn.Tag, NIRComponent)
                    ' Counts the other period rows of the same section. For example, with
                    ' КодРаздела = 5 and Код = 12, the filter "КодРаздела = 5 AND Код <> 12"
                    ' returning no rows means this is section 5's last period, so section 5 is
                    ' deleted.
                    If RUP.PlanDS.ПланыРазделыПериоды.Select("КодРаздела = " & c.ThemePeriod.КодРаздела & " AND Код <> " & c.ThemePeriod.Код).Length = 0 Then
                        c.Theme.PlanItem.Themes.Remove(c.Theme)
                        c.Theme.Delete()
                        Dim pfn As DevExpress.XtraTreeList.Nodes.TreeListNode = fn.ParentNode
                        ' If the component's parent node is not a theme node, only the component's
                        ' own node is removed.
                        If pfn IsNot Nothing AndAlso TypeOf pfn.Tag Is NIRTheme Then
                            tNIR.DeleteNode(pfn)
                        Else
                            tNIR.DeleteNode(fn)
                        End If
                    Else
                        c.Theme.Components.Remove(c)
                        c.Delete()
                        tNIR.DeleteNode(fn)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works in two passes: section rows (ПланыРазделы) first, then section period rows
    ''' (ПланыРазделыПериоды). The order matters because an added period is attached to th, which
    ''' the first pass sets. Added rows are imported and wrapped in new objects, modified rows are
    ''' copied onto the row with the same Код, and deleted rows are found by their original Код.
    ''' GetChanges returns Nothing when a table has no changes, which is why both passes check for
    ''' it.
    ''' </summary>
    Private Sub ApplyChanges(ByVal plds As dsSOLBEFEN, ByVal pi As NIRPlanItem, ByRef th As NIRTheme)
        Dim thdt As dsSOLBEFEN.ПланыРазделыDataTable = plds.ПланыРазделы.GetChanges
        If thdt IsNot Nothing Then
            For Each r As dsSOLBEFEN.ПланыРазделыRow In thdt.Rows
                If r.RowState = DataRowState.Added Then
                    RUP.PlanDS.ПланыРазделы.ImportRow(r)
                    ' th is overwritten by each added section row, so when several sections are
                    ' added, the last one receives every added period row.
                    th = New NIRTheme(RUP.PlanDS.ПланыРазделы.FindByКод(r.Код), pi)
                ElseIf r.RowState = DataRowState.Modified Then
                    Dim r0 As dsSOLBEFEN.ПланыРазделыRow = RUP.PlanDS.ПланыРазделы.FindByКод(r.Код)
                    If r0 IsNot Nothing Then
                        ImportDataRow(r, r0, Nothing, False, False)
                    End If
                ElseIf r.RowState = DataRowState.Deleted AndAlso r.HasVersion(DataRowVersion.Original) Then
                    Dim mcp As Integer = 0
                    ' A deleted row only has its original version, so Код is read from it. If the
                    ' value does not parse, mcp stays 0. For example, an original Код of "17"
                    ' deletes PlanDS row 17 and removes the theme whose Theme.Код is 17 from
                    ' pi.Themes.
                    Dim t As String = r("Код", DataRowVersion.Original)
                    Int32.TryParse(t, mcp)
                    Dim r0 As dsSOLBEFEN.ПланыРазделыRow = RUP.PlanDS.ПланыРазделы.FindByКод(mcp)
                    ' th becomes the theme being deleted, or Nothing if there is no match, and the
                    ' period pass below uses this value.
                    th = pi.Themes.FirstOrDefault(Function(t1) t1.Theme.Код = mcp)
                    If th IsNot Nothing Then pi.Themes.Remove(th)
                    If r0 IsNot Nothing Then
                        r0.Delete()
                    End If
                End If
            Next
        End If

        Dim thpds As dsSOLBEFEN.ПланыРазделыПериодыDataTable = plds.ПланыРазделыПериоды.GetChanges
        If thpds IsNot Nothing Then
            For Each r As dsSOLBEFEN.ПланыРазделыПериодыRow In thpds.Rows
                If r.RowState = DataRowState.Added Then
                    ' Added period rows are imported only when a theme is known; otherwise they
                    ' are dropped.
                    If th IsNot Nothing Then
                        RUP.PlanDS.ПланыРазделыПериоды.ImportRow(r)
                        Dim newComp As New NIRComponent(th, RUP.PlanDS.ПланыРазделыПериоды.FindByКод(r.Код))
                    End If
                ElseIf r.RowState = DataRowState.Modified Then
                    Dim r0 As dsSOLBEFEN.ПланыРазделыПериодыRow = RUP.PlanDS.ПланыРазделыПериоды.FindByКод(r.Код)
                    If r0 IsNot Nothing Then
                        ImportDataRow(r, r0, Nothing, False, False)
                    End If
                ElseIf r.RowState = DataRowState.Deleted AndAlso r.HasVersion(DataRowVersion.Original) Then
                    Dim mcp As Integer = 0
                    Dim t As String = r("Код", DataRowVersion.Original)
                    Int32.TryParse(t, mcp)
                    Dim r0 As dsSOLBEFEN.ПланыРазделыПериодыRow = RUP.PlanDS.ПланыРазделыПериоды.FindByКод(mcp)
                    ' Skips removing a component when there is no theme or when th's section row
                    ' is already marked Deleted.
                    If th IsNot Nothing AndAlso th.Theme.RowState <> DataRowState.Deleted Then
                        Dim nc As NIRComponent = th.Components.FirstOrDefault(Function(it As NIRComponent) it.ThemePeriod.Код = mcp)
                        If nc IsNot Nothing Then th.Components.Remove(nc)
                    End If
                    If r0 IsNot Nothing Then
                        r0.Delete()
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Each toggle handler follows the same pattern: flip the flag in DNIRAsp, then apply it with
    ''' the matching Show method. Init calls those same methods, so the UI starts out matching the
    ''' stored settings.
    ''' </summary>
    Private Sub tsmiTrud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrud.Click
        DNIRAsp.ShowTrud = Not DNIRAsp.ShowTrud
        ShowTrudEx()
    End Sub
    ''' <summary>
    ''' The ZE band appears only when TrudInZE is set. The hours band and column shrink from 100 to
    ''' 50 so that the ZE band has room.
    ''' </summary>
    Private Sub ShowTrudEx()
        tsmiTrud.Checked = DNIRAsp.ShowTrud
        bndTrud.Visible = DNIRAsp.ShowTrud
        bndZE.Visible = DNIRAsp.TrudInZE
        bndHours.Width = If(DNIRAsp.TrudInZE, 50, 100)
        tclHours.Width = If(DNIRAsp.TrudInZE, 50, 100)
    End Sub

    Private Sub tsmiSrok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSrok.Click
        DNIRAsp.ShowSrok = Not DNIRAsp.ShowSrok
        ShowSrokEx()
    End Sub
    Private Sub ShowSrokEx()
        tsmiSrok.Checked = DNIRAsp.ShowSrok
        bndSrok.Visible = DNIRAsp.ShowSrok
    End Sub

    Private Sub tsmiShowResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiShowResults.Click
        DNIRAsp.ShowResults = Not DNIRAsp.ShowResults
        ShowResultsEx()
    End Sub
    Private Sub ShowResultsEx()
        tsmiShowResults.Checked = DNIRAsp.ShowResults
        bndResults.Visible = DNIRAsp.ShowResults
    End Sub

    Private Sub tsmiShowIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiShowIndex.Click
        DNIRAsp.ShowIndex = Not DNIRAsp.ShowIndex
        ShowIndex()
    End Sub
    Private Sub ShowIndex()
        tsmiShowIndex.Checked = DNIRAsp.ShowIndex
        bndIndex.Visible = DNIRAsp.ShowIndex
    End Sub


    ''' <summary>
    ''' Both radio buttons share this handler. ViewMode is taken from rbByPeriod alone: 0 if it is
    ''' checked, otherwise 1.
    ''' </summary>
    Private Sub rbByPeriodOrTheme_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbByPeriod.CheckedChanged, rbByTheme.CheckedChanged
        If in_progress OrElse DesRUP Is Nothing Then Return
        DNIRAsp.ViewMode = If(rbByPeriod.Checked, 0, 1)
        Me.FillData()
    End Sub

    ''' <summary>
    ''' 0 means labour is shown as in the plan, and 1 means it is shown in hours. Calls made before
    ''' Init, during Init or from inside this method are ignored. The two menu checks are set here
    ''' because ShowTrudEx does not touch them.
    ''' </summary>
    Private Sub SetTrudMode(ByVal value As Integer)
        If DesRUP Is Nothing OrElse in_progress Then Return
        in_progress = True
        DNIRAsp.TrudMode = value
        tsmiTrudLikePlan.Checked = (value = 0)
        tsmiTrudInHours.Checked = (value = 1)
        ShowTrudEx()
        in_progress = False
    End Sub

    Private Sub tsmiTrudLikePlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrudLikePlan.Click
        SetTrudMode(0)
    End Sub

    Private Sub tsmiTrudInHours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTrudInHours.Click
        SetTrudMode(1)
    End Sub

    ''' <summary>
    ''' A tooltip is produced only for cells in the ZE or Hours column of plan-item rows.
    ''' GetErrorInfo receives the node's term and True for the ZE column; for any other cell, e.Info
    ''' is left unset and no tooltip appears.
    ''' </summary>
    Private Sub ttInfo_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ttInfo.GetActiveObjectInfo
        If TypeOf e.SelectedControl Is DevExpress.XtraTreeList.TreeList Then
            With CType(e.SelectedControl, DevExpress.XtraTreeList.TreeList)
                Dim hi As DevExpress.XtraTreeList.TreeListHitInfo = .CalcHitInfo(e.ControlMousePosition)
                If hi.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Then
                    If hi.Column.FieldName = "ZE" OrElse hi.Column.FieldName = "Hours" Then
                        If TypeOf hi.Node.Tag Is NIRPlanItem Then
                            Dim plItem As NIRPlanItem = TryCast(hi.Node.Tag, NIRPlanItem)
                            If plItem IsNot Nothing Then
                                Dim objInfo As New DevExpress.XtraTreeList.ViewInfo.TreeListCellToolTipInfo(hi.Node, hi.Column, Nothing)
                                Dim toolTipText As String
                                toolTipText = plItem.GetErrorInfo(DNIRAsp.GetTerm(hi.Node), hi.Column.FieldName = "ZE")
                                e.Info = New DevExpress.Utils.ToolTipControlInfo(objInfo, toolTipText)
                            End If
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moving is left entirely to DNIRAsp; no node check is made here.
    ''' </summary>
    Private Sub tsbThemeUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbThemeUp.Click
        DNIRAsp.MoveThemeUp()
    End Sub

    Private Sub tsbThemeDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbThemeDown.Click
        DNIRAsp.MoveThemeDown()
    End Sub
    ''' <summary>
    ''' The wait cursor is shown while the import and the refill run, and then the previous cursor
    ''' is put back.
    ''' </summary>
    Private Sub tsmiImportNIRFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImportNIRFromFile.Click
        Dim FD As New OpenFileDialog
        FD.Filter = FilterOpenFile
        FD.Title = "Выберите файл учебного плана ВО"
        If FD.ShowDialog = DialogResult.OK Then
            Dim ocrs As Cursor = Me.Cursor
            Me.Cursor = Cursors.WaitCursor
            RUP.MyWS.ImportAspNIR(FD.FileName, True, OfflineDB)
            FillData()
            Me.Cursor = ocrs
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens if no plan is returned; if several are, only the first one's Код is
    ''' imported.
    ''' </summary>
    Private Sub tsmiImportNIRFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiImportNIRFromDB.Click
        Dim Frm As New DRANOLOR.frmPlans(False)
        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim RR() As DataRow = Frm._GetPlans
            If RR.Length > 0 Then
                Dim ocrs As Cursor = Me.Cursor
                Me.Cursor = Cursors.WaitCursor
                RUP.MyWS.ImportAspNIR(Int(RR(0).Item("Код")), True)
                FillData()
                Me.Cursor = ocrs
            End If
        End If
    End Sub

End Class
