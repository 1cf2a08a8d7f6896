''' <summary>
''' A toolbar control for a plan editor's course tab. Init stores a CGD_RUP holder, fills the course
''' number lists, then GUI_Tuning sets item visibility and check states from the plan's RUP. Each
''' checkbox handler writes its state back to RUP.Plan or PlanParamRow, refreshes the item's glyph
''' and calls SetCourse. SetCourse reloads DCourse, reselects the course chosen in mcmbC and
''' re-syncs the hours-type checklist. That checklist is built in GUI_Tuning from
''' Settings.VisibleHoursCourse, set from PlanParamRow flags by FillHoursTypeList, and its edits
''' flow back to both stores.
''' </summary>
Public Class ucPlanCourse
    ''' <summary>
    ''' Stays Nothing until Init runs, so RUP is Nothing too and the handlers guarded by RUP IsNot
    ''' Nothing do nothing.
    ''' </summary>
    Private DesRUP As CGD_RUP = Nothing
    Private ReadOnly Property RUP As CRUP
        Get
            ' Yields Nothing while no holder is set, so callers can test RUP alone instead of both
            ' objects.
            Return If(DesRUP Is Nothing, Nothing, DesRUP.RUP)
        End Get
    End Property
    Public Sub Init(ByVal DesRUP As CGD_RUP)
        ' Must be assigned first, because FillCourseNumList and GUI_Tuning dereference RUP and
        ' DesRUP without any null check.
        Me.DesRUP = DesRUP
        FillCourseNumList()
        Me.GUI_Tuning()
    End Sub
    Public Sub GUI_Tuning()
        ' The handlers are detached so that loading chkUsePlSettings.Checked from the stored flag
        ' does not run its handler, which would write the same value back and reload the course
        ' data.
        RemoveHandler Me.chkHinWforCourses.CheckedChanged, AddressOf chkHinWforCourses_CheckedChanged
        RemoveHandler Me.chkUsePlSettings.CheckedChanged, AddressOf chkUsePlSettings_CheckedChanged
        RemoveHandler Me.chkShowZETSes.CheckedChanged, AddressOf chkShowZETSes_CheckedChanged
        Me.chkUsePlSettings.Checked = Me.RUP.PlanParamRow.FlagUsePlViewSettInCourseTab
        SetImage(chkUsePlSettings)
        AddHandler Me.chkHinWforCourses.CheckedChanged, AddressOf chkHinWforCourses_CheckedChanged
        AddHandler Me.chkUsePlSettings.CheckedChanged, AddressOf chkUsePlSettings_CheckedChanged
        AddHandler Me.chkShowZETSes.CheckedChanged, AddressOf chkShowZETSes_CheckedChanged

        ' The FIO field is shown only when flagForMINOTIX and Settings.Indiv are both true; the
        ' non-short-circuit And evaluates both operands.
        Me.mtxtFIO.Visibility = If(RUP.flagForMINOTIX And RUP.Settings.Indiv, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
        Me.grView.Visibility = If(RUP.flagForMINOTIX, DevExpress.XtraBars.BarItemVisibility.Never, DevExpress.XtraBars.BarItemVisibility.Always)
        ' Hidden when either ZaochF or asZaochF is set.
        Me.chkHinWforCourses.Visibility = If(Not RUP.ZaochF AndAlso Not RUP.asZaochF, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
        Me.chkShowZETSes.Visibility = If(RUP.CountS > 0, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
        Me.bchkVisibleKafName.Visibility = If(Not RUP.flagForMINOTIX, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
        ' Unlike the three items above, this item's handler stays attached while Checked is
        ' assigned here.
        Me.bchkVisibleKafName.Checked = Main.GetValueIsDBNull(Me.RUP.PlanParamRow("FlagVisibleKafNameInCourses"))

        ' The hours checklist is rebuilt on every GUI_Tuning call, so its items never accumulate.
        CreateHoursTypeList()
    End Sub

    ''' <summary>
    ''' Puts course numbers 1 to CountC into both the toolbar combo and the form's cboCourse,
    ''' clearing both first. For example, CountC = 4 gives the items 1, 2, 3, 4; a CountC of 0
    ''' leaves both lists empty.
    ''' </summary>
    Private Sub FillCourseNumList()
        DirectCast(Me.mcmbC.Edit, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).Items.Clear()
        Me.DesRUP.Form.cboCourse.Items.Clear()
        For Course = 1 To RUP.CountC
            Me.DesRUP.Form.cboCourse.Items.Add(Course)
            DirectCast(Me.mcmbC.Edit, DevExpress.XtraEditors.Repository.RepositoryItemComboBox).Items.Add(Course)
        Next
    End Sub
    Public Sub SetCourse()
        ' FillData runs before SetCourseNum so that the selected course is applied to freshly
        ' loaded data; FillHoursTypeList then re-reads the plan's hour flags.
        Me.DesRUP.DCourse.FillData()
        Me.DesRUP.DCourse.SetCourseNum(Me.mcmbC.EditValue)
        FillHoursTypeList()
    End Sub

    Private Sub mcmbC_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mcmbC.EditValueChanged
        ' Only reselects the course; unlike SetCourse it neither reloads the data nor touches the
        ' hours list.
        Me.DesRUP.DCourse.SetCourseNum(Me.mcmbC.EditValue)
    End Sub

    Private Sub SetImage(ByVal bbi As DevExpress.XtraBars.BarCheckItem)
        ' Green glyph when checked, gray otherwise.
        bbi.Glyph = If(bbi.Checked, My.Resources.green_r, My.Resources.grayR)
    End Sub
    Private Sub chkHinWforCourses_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkHinWforCourses.CheckedChanged
        If RUP IsNot Nothing Then
            RUP.Plan.HinWforCourses = Me.chkHinWforCourses.Checked
            ' The hours-type checklist is hidden whenever HinWforCourses is on.
            Me.mchkHours.Visibility = If(RUP.Plan.HinWforCourses, DevExpress.XtraBars.BarItemVisibility.Never, DevExpress.XtraBars.BarItemVisibility.Always)
            ' Reapplies the hours columns using the current full/short view mode.
            Me.DesRUP.DCourse.ChangeVisibleHoursForm(Me.DesRUP.DCourse.isFullView)
            SetImage(chkHinWforCourses)

            SetCourse()
        End If
    End Sub

    Private Sub chkUsePlSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkUsePlSettings.CheckedChanged
        If RUP IsNot Nothing Then
            RUP.PlanParamRow.FlagUsePlViewSettInCourseTab = chkUsePlSettings.Checked
            SetImage(chkUsePlSettings)

            SetCourse()
        End If
    End Sub

    Private Sub chkShowZETSes_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkShowZETSes.CheckedChanged
        If RUP IsNot Nothing Then
            RUP.Plan.bShowZETSes = chkShowZETSes.Checked
            SetImage(chkShowZETSes)

            SetCourse()
        End If
    End Sub
    Private Sub mtxtFIO_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtxtFIO.EditValueChanged
        SetTextFIO(mtxtFIO.EditValue)
    End Sub
    Public Sub SetTextFIO(ByVal value As String)
        If RUP IsNot Nothing Then
            ' Detached so that writing mtxtFIO.EditValue below does not re-enter this method
            ' through mtxtFIO_EditValueChanged.
            RemoveHandler mtxtFIO.EditValueChanged, AddressOf mtxtFIO_EditValueChanged
            Try             ' При начальной инициализации может вызвать ошибку внешнего обработчика
                mtxtFIO.EditValue = value
                Me.RUP.MyPlanRow("ФИО") = value
                If Me.DesRUP IsNot Nothing Then
                    ' The form's field is written only when it differs, which avoids a redundant
                    ' change there.
                    If DesRUP.Form.txtFIO.EditValue <> value Then
                        DesRUP.Form.txtFIO.EditValue = value
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Reattached after the Try, so the handler is restored even when an assignment above
            ' throws.
            AddHandler mtxtFIO.EditValueChanged, AddressOf mtxtFIO_EditValueChanged
        End If
    End Sub
    Private Sub mrgView_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mrgView.EditValueChanged
        If Me.DesRUP IsNot Nothing Then
            ' The value is read late-bound from sender and stored in isFullView before ShowMode
            ' applies it.
            Me.DesRUP.DCourse.isFullView = sender.EditValue
            Me.DesRUP.DCourse.ShowMode(Me.DesRUP.DCourse.isFullView)
        End If
    End Sub
    Private Sub bchkVisibleKafName_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bchkVisibleKafName.CheckedChanged
        ' Unlike the other check handlers, there is no RUP null guard here; the caption and glyph
        ' toggle with the state.
        Me.bchkVisibleKafName.Caption = If(bchkVisibleKafName.Checked, "Скрыть название кафедр", "Показать название кафедр")
        Me.bchkVisibleKafName.Glyph = If(bchkVisibleKafName.Checked, My.Resources.green_r, My.Resources.grayR)
        Me.RUP.PlanParamRow.FlagVisibleKafNameInCourses = bchkVisibleKafName.Checked
        Me.DesRUP.DCourse.ChangeVisibleKafName()
    End Sub
    Private Sub CreateHoursTypeList()
        DirectCast(Me.mchkHours.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items.Clear()
        ' Item values are HoursForm members, so the Select Case blocks below can map each item to
        ' its own PlanParamRow column.
        DirectCast(Me.mchkHours.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items.Add(SOLBEFEN.Global.HoursForm.Interact, "Интерактивные", If(Me.RUP.Settings.VisibleHoursCourse.Item(SOLBEFEN.Global.HoursForm.Interact), CheckState.Checked, CheckState.Unchecked), True)
        DirectCast(Me.mchkHours.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items.Add(SOLBEFEN.Global.HoursForm.Distant, "Электронные", If(Me.RUP.Settings.VisibleHoursCourse.Item(SOLBEFEN.Global.HoursForm.Distant), CheckState.Checked, CheckState.Unchecked), True)
        DirectCast(Me.mchkHours.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items.Add(SOLBEFEN.Global.HoursForm.PrPrep, "Практическая подготовка", If(Me.RUP.Settings.VisibleHoursCourse.Item(SOLBEFEN.Global.HoursForm.PrPrep), CheckState.Checked, CheckState.Unchecked), True)
    End Sub
    ''' <summary>
    ''' Check states come from the PlanParamRow columns here, not from Settings, so the plan's saved
    ''' choice overrides the initial state set in CreateHoursTypeList.
    ''' </summary>
    Private Sub FillHoursTypeList()
        Dim list As New List(Of String)
        Dim S_ As String = ""
        For Each chk_ As DevExpress.XtraEditors.Controls.CheckedListBoxItem In DirectCast(Me.mchkHours.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items
            Select Case chk_.Value
                Case SOLBEFEN.Global.HoursForm.Interact
                    chk_.CheckState = If(CBool(Me.RUP.PlanParamRow("ShowHInterInCourseList")), CheckState.Checked, CheckState.Unchecked)
                Case SOLBEFEN.Global.HoursForm.Distant
                    chk_.CheckState = If(CBool(Me.RUP.PlanParamRow("ShowHDistInCourseList")), CheckState.Checked, CheckState.Unchecked)
                Case SOLBEFEN.Global.HoursForm.PrPrep
                    chk_.CheckState = If(CBool(Me.RUP.PlanParamRow("ShowHPrPrepInCourseList")), CheckState.Checked, CheckState.Unchecked)
            End Select
            ' Any non-zero CheckState converts to True, so an Indeterminate item counts as checked
            ' in this test.
            If chk_.CheckState Then
                S_ &= If(S_ = "", "", "; ") & chk_.Description
                list.Add(chk_.Description)
            End If
        Next
        ' The editor is given the descriptions of the checked items as its value.
        Me.mchkHours.EditValue = list
    End Sub
    Private Sub mchkHours_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mchkHours.EditValueChanged
        Dim S_ As String = ""
        For Each chk_ As DevExpress.XtraEditors.Controls.CheckedListBoxItem In DirectCast(Me.mchkHours.Edit, DevExpress.XtraEditors.Repository.RepositoryItemCheckedComboBoxEdit).Items
            ' Only keys already present in VisibleHoursCourse are updated; the PlanParamRow flag
            ' below is written for each of the three known item values.
            If Me.RUP.Settings.VisibleHoursCourse.ContainsKey(chk_.Value) Then
                Me.RUP.Settings.VisibleHoursCourse.Item(chk_.Value) = (chk_.CheckState = CheckState.Checked)
            End If
            Select Case chk_.Value
                Case SOLBEFEN.Global.HoursForm.Interact
                    Me.RUP.PlanParamRow.ShowHInterInCourseList = (chk_.CheckState = CheckState.Checked)
                Case SOLBEFEN.Global.HoursForm.Distant
                    Me.RUP.PlanParamRow.ShowHDistInCourseList = (chk_.CheckState = CheckState.Checked)
                Case SOLBEFEN.Global.HoursForm.PrPrep
                    Me.RUP.PlanParamRow.ShowHPrPrepInCourseList = (chk_.CheckState = CheckState.Checked)
            End Select
            ' Descriptions are joined with "; ". For example, with Interact and PrPrep checked the
            ' hint becomes "Интерактивные; Практическая подготовка".
            If chk_.CheckState Then
                S_ &= If(S_ = "", "", "; ") & chk_.Description
            End If
        Next
        Me.mchkHours.Hint = S_

        ' Reapplies the hours columns in DCourse so the new selection takes effect.
        Me.DesRUP.DCourse.ChangeVisibleHoursForm(Me.DesRUP.DCourse.isFullView)
    End Sub
End Class
