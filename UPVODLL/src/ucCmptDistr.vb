' A user control that edits how the competence distribution of a plan is shown. Init must run
' first: it stores DesRUP, and every handler reads DesRUP, its RUP and its DCmpt through it.
' GUI_Tuning copies the stored options from DCmpt onto the toolbar items. Each view handler writes
' its option back into DCmpt. Most of them then call UpdateInfoCmptDistr, which recomputes all
' competence lists through ModulPlan and refills the discipline data under a wait cursor.
Imports System.Windows.Forms
Imports SOLBEFEN

Public Class ucCmptDistr
    Private DesRUP As CGD_RUP = Nothing
    ''' <summary>
    ''' Returns Nothing until Init has supplied a DesRUP.
    ''' </summary>
    Private ReadOnly Property RUP() As CRUP
        Get
            Return If(DesRUP Is Nothing, Nothing, DesRUP.RUP)
        End Get
    End Property

    ''' <summary>
    ''' Keeps the passed object and immediately syncs the toolbar to it, so it must be called before
    ''' any toolbar event can fire.
    ''' </summary>
    Public Sub Init(ByVal DesRUP As CGD_RUP)
        Me.DesRUP = DesRUP
        GUI_Tuning()
    End Sub

    Private Sub bbSelByChildsContent_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles bbSelByChildsContent.ItemClick
        ' The current cursor is kept and put back after the rebuild below.
        Dim cur As Cursor = Cursor : Cursor = Cursors.WaitCursor
        RUP.ModulPlan.UpdateInfoCmptForParentStructureByChildsContent()
        ' Both refresh flags are raised on RUP before the profile competences and discipline data
        ' are refilled.
        RUP.needToUpdatePlan_Competence = True
        RUP.needToUpdateCmpt_ListCmpt = True
        RUP.ModulPlan.FillProfilCmpt()
        DesRUP.DCmpt.FillDataForDisc()
        Cursor = cur
    End Sub

    Public Sub GUI_Tuning()
        If DesRUP IsNot Nothing Then
            ' The detail, block and GIA-only items are visible only when TypeWorkIndicator equals
            ' 2.
            bbViewCmpt.Visibility = If(RUP.TypeWorkIndicator = 2, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
            bbViewCmptBlock.Visibility = If(RUP.TypeWorkIndicator = 2, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
            bchkGIACmpt.Visibility = If(RUP.TypeWorkIndicator = 2, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
            bchkVDforProfMod.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            ' Without a DCmpt the item values are left untouched.
            If DesRUP.DCmpt IsNot Nothing Then
                bbViewCmpt.EditValue = DesRUP.DCmpt.IsDetailViewCmpt
                bbViewCmptBlock.EditValue = DesRUP.DCmpt.OptionVisibleBlockCmpt
                bchkGIACmpt.Checked = DesRUP.DCmpt.IsVisibleGIAOnlyCmpt
                bchkGIACmpt.Glyph = If(bchkGIACmpt.Checked, My.Resources.green_r, My.Resources.grayR)
                bchkKafVisible.Checked = DesRUP.DCmpt.IsVisibleKaf
            End If

            ' The Tasks column is only ever hidden here, never shown again.
            If RUP.HasTracks = False Then TreeListDisc.Columns("Tasks").Visible = False
        End If
    End Sub

    Private Sub rgDetailView_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rgDetailView.EditValueChanged
        ' Runs when the new value is False and differs from the stored one. The block option is
        ' then reset to 1 with its handler detached, so that handler does not start a second
        ' rebuild.
        If Not DesRUP.DCmpt.IsDetailViewCmpt.Equals(sender.EditValue) And Not sender.EditValue Then
            RemoveHandler rgBlockView.EditValueChanged, AddressOf rgBlockView_EditValueChanged
            bbViewCmptBlock.EditValue = 1
            AddHandler rgBlockView.EditValueChanged, AddressOf rgBlockView_EditValueChanged
            DesRUP.DCmpt.OptionVisibleBlockCmpt = 1
        End If
        DesRUP.DCmpt.IsDetailViewCmpt = sender.EditValue

        ' Outside detail view, GIA-only is forced on and its item is hidden. The handler is
        ' detached so the forced check does not start that item's rebuild loop.
        If DesRUP.DCmpt.IsDetailViewCmpt = False Then
            RemoveHandler bchkGIACmpt.CheckedChanged, AddressOf bchkGIACmpt_CheckedChanged
            bchkGIACmpt.Checked = True
            bchkGIACmpt.Glyph = If(bchkGIACmpt.Checked, My.Resources.green_r, My.Resources.grayR)
            AddHandler bchkGIACmpt.CheckedChanged, AddressOf bchkGIACmpt_CheckedChanged
            bchkGIACmpt.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            DesRUP.DCmpt.IsVisibleGIAOnlyCmpt = True
        Else
            bchkGIACmpt.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
        TreeListDisc.Select()

        UpdateInfoCmptDistr()
    End Sub

    Private Sub rgBlockView_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rgBlockView.EditValueChanged
        DesRUP.DCmpt.OptionVisibleBlockCmpt = sender.EditValue
        TreeListDisc.Select()
        UpdateInfoCmptDistr()
    End Sub

    ''' <summary>
    ''' Stores the flag, rebuilds every list through UpdateInfoCmptDistr, and then refills the list
    ''' of each row matching ТипОбъекта=6 with True. After that the discipline data is filled a
    ''' second time.
    ''' </summary>
    Private Sub bchkGIACmpt_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchkGIACmpt.CheckedChanged
        DesRUP.DCmpt.IsVisibleGIAOnlyCmpt = bchkGIACmpt.Checked
        bchkGIACmpt.Glyph = If(bchkGIACmpt.Checked, My.Resources.green_r, My.Resources.grayR)
        TreeListDisc.Select()
        UpdateInfoCmptDistr()
        Dim cursForm As Cursor = DesRUP.Form.Cursor : DesRUP.Form.Cursor = Cursors.WaitCursor
        DesRUP.Form.tsStatus.Text = "Выполнение операции... Пожалуйста, подождите..." : DesRUP.Form.Update()
        ' The filter is a DataTable.Select expression on the plan row table.
        For Each strPl As dsSOLBEFEN.ПланыСтрокиRow In DesRUP.RUP.PlanDS.ПланыСтроки.Select("ТипОбъекта=6")
            DesRUP.RUP.ModulPlan.FillCmptList(strPl.Код, strPl.УровеньВложения, True)
        Next
        DesRUP.DCmpt.FillDataForDisc()
        DesRUP.Form.tsStatus.Text = "Готово" : DesRUP.Form.Cursor = cursForm : DesRUP.Form.Update()
    End Sub

    Private Sub UpdateInfoCmptDistr()
        ' Form.Update repaints the host form, so the wait cursor and status text appear before the
        ' long recompute starts.
        Dim cursForm As Cursor = DesRUP.Form.Cursor : DesRUP.Form.Cursor = Cursors.WaitCursor
        DesRUP.Form.tsStatus.Text = "Выполнение операции... Пожалуйста, подождите..." : DesRUP.Form.Update()
        DesRUP.RUP.ModulPlan.UpdateAllCmptList(False)

        DesRUP.DCmpt.FillDataForDisc()
        DesRUP.Form.tsStatus.Text = "Готово" : DesRUP.Form.Cursor = cursForm : DesRUP.Form.Update()
    End Sub

    ''' <summary>
    ''' Only shows or hides the Kaf column. No lists are recomputed.
    ''' </summary>
    Private Sub bchkKafVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchkKafVisible.CheckedChanged
        DesRUP.DCmpt.IsVisibleKaf = bchkKafVisible.Checked
        bchkKafVisible.Glyph = If(bchkKafVisible.Checked, My.Resources.green_r, My.Resources.grayR)
        TreeListDisc.Columns("Kaf").Visible = bchkKafVisible.Checked
    End Sub

    ''' <summary>
    ''' Swaps the glyph and the caption between the show and hide forms. GUI_Tuning hides this item.
    ''' </summary>
    Private Sub bchkVDforProfMod_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchkVDforProfMod.CheckedChanged
        bchkVDforProfMod.Glyph = If(bchkVDforProfMod.Checked, My.Resources.green_r, My.Resources.grayR)
        bchkVDforProfMod.Caption = If(bchkVDforProfMod.Checked, "Скрыть виды деятельности для проф. модулей", "Показать виды деятельности для проф. модулей")

        DesRUP.DCmpt.ShowVDforProfModules(bchkVDforProfMod.Checked)
    End Sub
End Class
