' Edits one plan row in place while the window is open. The constructor copies the row into
' RowObjOriginal, binds the lookups to the plan's reference tables, loads the editors from the
' row, and only then sets fHandlers. FillData then builds the CGDHoursDisc designer over the grid,
' and the checkbox handlers that act on the grid do nothing until it exists. While fHandlers is
' set, editor changes go straight into fRow, and the isChange flags record edits the caller must
' act on. The ZET and hours totals turn red when the planned value differs from the actual value
' plus the re-attested value.
Imports SOLBEFEN.Global

''' <summary>
''' The hours window of one plan row (discipline, practice, GIA or module): its department,
''' profile, credits and the per-term grid that CGDHoursDisc draws and writes into the row. The
''' caller keeps the row on OK and puts RowObjOriginal back on Cancel. With isOnlyPreview (the
''' default, re-attestation view) the grid only shows the row.
''' </summary>
Public Class DialogHoursDisc
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblDiscCapt As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDiscIndex As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDiscName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblProfil As Label
    Friend WithEvents ProfilEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblKaf As Label
    Friend WithEvents KafEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblVidPr As Label
    Friend WithEvents VidPrEdit As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents chHoursWithoutZET As CheckBox
    Friend WithEvents chDiffPr As CheckBox
    Friend WithEvents chkHidePrInTabPract As CheckBox
    Friend WithEvents chkNotStandartWeeks As CheckBox
    Friend WithEvents chkVisibleAllCtrl As CheckBox
    Friend WithEvents chkMultiSelectEdit As CheckBox
    Friend WithEvents chkDVnotEqualsEdit As CheckBox
    Friend WithEvents PanelZET As Panel
    Friend WithEvents lblZETExp As Label
    Friend WithEvents txtZETExp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblZETFact As Label
    Friend WithEvents txtZETFact As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As Label
    Friend WithEvents txtZETPereatt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents PanelHours As Panel
    Friend WithEvents lblHoursItogo As Label
    Friend WithEvents txtHoursItogo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPlanHours As Label
    Friend WithEvents txtPlanHours As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label5 As Label
    Friend WithEvents txtHoursPereatt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents gridHoursDisc As FlexCell.Grid
    Friend WithEvents lblNote As Label
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    ''' <summary>
    ''' fRow is the live row that every handler writes into. fDesigner stays Nothing until FillData
    ''' runs. fHandlers gates all write-backs.
    ''' </summary>
    Private fRUP As CRUP
    Private PDes As CGD_RUP
    Private fRow As DataRow
    Private fIsPreview As Boolean
    Private fDesigner As CGDHoursDisc
    Private fHandlers As Boolean

    ''' <summary>The row as it was when the window opened.</summary>
    Public RowObjOriginal As DataRow
    ''' <summary>
    ''' These flags are set only by user edits made while fHandlers is true. A profile change is
    ''' recorded only here and is not written into the row by this form.
    ''' </summary>
    Public isChangeProfil As Boolean = False
    Public isChangeMultiselect As Boolean = False
    Public isChangeDVnotEquals As Boolean = False

    Public Sub New(ByVal vRUP As CRUP, ByVal vDesigner As CGD_RUP, ByVal vRow As DataRow, Optional ByVal isOnlyPreview As Boolean = True)
        fRUP = vRUP
        PDes = vDesigner
        fRow = vRow
        fIsPreview = isOnlyPreview
        ' NewRow gives a detached row with the same columns. Copying ItemArray into it keeps the
        ' values as they were before any edit, without adding a row to the table.
        RowObjOriginal = vRow.Table.NewRow
        RowObjOriginal.ItemArray = vRow.ItemArray
        InitializeComponent()

        With ProfilEdit.Properties
            .DataSource = New DataView(fRUP.PlanDS.ПланыПрофили)
            .DisplayMember = "Название"
            .ValueMember = "КодООП"
        End With
        With KafEdit.Properties
            ' Only departments whose Удалена is null or false are offered, sorted by Название.
            .DataSource = New DataView(fRUP.PlanDS.Кафедры, "Удалена is null or Удалена = false", "Название", DataViewRowState.CurrentRows)
            .DisplayMember = "Название"
            .ValueMember = "Код"
        End With
        With VidPrEdit.Properties
            .DataSource = fRUP.PlanDS.СправочникВидыПрактик
            .DisplayMember = fRUP.PlanDS.СправочникВидыПрактик.НаименованиеColumn.ColumnName
            .ValueMember = "Код"
        End With
        KafEdit.EditValue = vRow("Kaf")
        VidPrEdit.EditValue = vRow("TypePr")
        txtZETExp.EditValue = vRow("ZETExp")
        ' Multiselect is stored as the integer 1 or 0 (see chkMultiSelectEdit), so it is compared
        ' with 0. The other flags are Booleans.
        chHoursWithoutZET.Checked = GetValueIsDBNull(vRow("IsWithoutZET"))
        chDiffPr.Checked = GetValueIsDBNull(vRow("IsDiff"))
        chkHidePrInTabPract.Checked = GetValueIsDBNull(vRow("HideInTabPract"))
        chkNotStandartWeeks.Checked = GetValueIsDBNull(vRow("IsNotStandartWeek"))
        chkMultiSelectEdit.Checked = GetValueIsDBNull(vRow("Multiselect")) <> 0
        chkDVnotEqualsEdit.Checked = GetValueIsDBNull(vRow("DVnotEquals"))
        ' The multiselect and DVnotEquals options apply only to Aggregator rows, and both
        ' checkboxes share the same visibility.
        chkMultiSelectEdit.Visible = vRow("VidObject") = SOLBEFEN.Global.VidObject.Aggregator
        chkDVnotEqualsEdit.Visible = chkMultiSelectEdit.Visible
        ' fHandlers is still False while the editors above are filled, so those assignments
        ' neither write back into the row nor set the change flags.
        AddHandlerEdit()
    End Sub

    Private Sub InitializeComponent()
        lblDiscCapt = New DevExpress.XtraEditors.LabelControl With {.Location = New Point(12, 12), .AutoSize = True, .Font = New Font("Tahoma", 9, FontStyle.Bold)}
        lblDiscIndex = New DevExpress.XtraEditors.LabelControl With {.Location = New Point(110, 12), .Width = 90}
        lblDiscName = New DevExpress.XtraEditors.LabelControl With {.Location = New Point(205, 12), .Width = 560}
        lblProfil = New Label With {.Text = "Профиль", .AutoSize = True, .Location = New Point(12, 42)}
        ProfilEdit = New DevExpress.XtraEditors.LookUpEdit With {.Location = New Point(110, 38), .Width = 280}
        lblKaf = New Label With {.Text = "Кафедра", .AutoSize = True, .Location = New Point(400, 42)}
        KafEdit = New DevExpress.XtraEditors.LookUpEdit With {.Location = New Point(470, 38), .Width = 295}
        lblVidPr = New Label With {.Text = "Вид практики", .AutoSize = True, .Location = New Point(12, 72), .Visible = False}
        VidPrEdit = New DevExpress.XtraEditors.LookUpEdit With {.Location = New Point(250, 68), .Width = 280, .Visible = False}
        chHoursWithoutZET = New CheckBox With {.Text = "Считать без з.е.", .AutoSize = True, .Location = New Point(12, 98)}
        chDiffPr = New CheckBox With {.Text = "Рассредоточенная", .AutoSize = True, .Location = New Point(180, 98), .Visible = False}
        chkHidePrInTabPract = New CheckBox With {.Text = "Не показывать в таблице практик", .AutoSize = True, .Location = New Point(340, 98), .Visible = False}
        chkNotStandartWeeks = New CheckBox With {.Text = "Нестандартные недели", .AutoSize = True, .Location = New Point(580, 98), .Visible = False}
        chkVisibleAllCtrl = New CheckBox With {.Text = "Все формы контроля", .AutoSize = True, .Location = New Point(12, 122)}
        chkMultiSelectEdit = New CheckBox With {.Text = "Выбор нескольких дисциплин", .AutoSize = True, .Location = New Point(180, 122)}
        chkDVnotEqualsEdit = New CheckBox With {.Text = "Дисциплины по выбору не равны", .AutoSize = True, .Location = New Point(400, 122)}

        PanelZET = New Panel With {.Location = New Point(12, 148), .Size = New Size(753, 30)}
        lblZETExp = New Label With {.Text = "З.е. по плану", .AutoSize = True, .Location = New Point(0, 8)}
        txtZETExp = New DevExpress.XtraEditors.TextEdit With {.Location = New Point(95, 4), .Width = 70}
        lblZETFact = New Label With {.Text = "З.е. факт", .AutoSize = True, .Location = New Point(180, 8)}
        txtZETFact = New DevExpress.XtraEditors.TextEdit With {.Location = New Point(250, 4), .Width = 70, .Enabled = False}
        Label4 = New Label With {.Text = "Перезачтено з.е.", .AutoSize = True, .Location = New Point(340, 8)}
        txtZETPereatt = New DevExpress.XtraEditors.TextEdit With {.Location = New Point(460, 4), .Width = 70}
        PanelZET.Controls.AddRange(New Control() {lblZETExp, txtZETExp, lblZETFact, txtZETFact, Label4, txtZETPereatt})

        PanelHours = New Panel With {.Location = New Point(12, 148), .Size = New Size(753, 30), .Visible = False}
        lblHoursItogo = New Label With {.Text = "Часов по плану", .AutoSize = True, .Location = New Point(0, 8)}
        txtHoursItogo = New DevExpress.XtraEditors.TextEdit With {.Location = New Point(95, 4), .Width = 70}
        lblPlanHours = New Label With {.Text = "Часов факт", .AutoSize = True, .Location = New Point(180, 8)}
        txtPlanHours = New DevExpress.XtraEditors.TextEdit With {.Location = New Point(250, 4), .Width = 70, .Enabled = False}
        Label5 = New Label With {.Text = "Перезачтено часов", .AutoSize = True, .Location = New Point(340, 8)}
        txtHoursPereatt = New DevExpress.XtraEditors.TextEdit With {.Location = New Point(460, 4), .Width = 70}
        PanelHours.Controls.AddRange(New Control() {lblHoursItogo, txtHoursItogo, lblPlanHours, txtPlanHours, Label5, txtHoursPereatt})

        gridHoursDisc = New FlexCell.Grid With {.Location = New Point(12, 184), .Size = New Size(753, 330), .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom}
        lblNote = New Label With {.Text = "Часы и формы контроля вносятся в таблицу; изменения сразу попадают в [sObject].", .AutoSize = True, .Location = New Point(12, 522), .Anchor = AnchorStyles.Left Or AnchorStyles.Bottom}
        OK_Button = New Button With {.Text = "OK", .Location = New Point(609, 545), .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Right Or AnchorStyles.Bottom}
        Cancel_Button = New Button With {.Text = "Отмена", .Location = New Point(690, 545), .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Right Or AnchorStyles.Bottom}

        Me.Controls.AddRange(New Control() {lblDiscCapt, lblDiscIndex, lblDiscName, lblProfil, ProfilEdit, lblKaf, KafEdit, lblVidPr, VidPrEdit,
                                            chHoursWithoutZET, chDiffPr, chkHidePrInTabPract, chkNotStandartWeeks, chkVisibleAllCtrl, chkMultiSelectEdit, chkDVnotEqualsEdit,
                                            PanelZET, PanelHours, gridHoursDisc, lblNote, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New Size(777, 580)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Часы"
    End Sub

    ''' <summary>
    ''' Draws the per-term grid of the row and shows its totals.
    ''' </summary>
    Public Sub FillData(ByVal vRow As DataRow)
        fRow = vRow
        ' Each call builds a new designer for the given row and passes on the preview mode chosen
        ' in the constructor.
        fDesigner = New CGDHoursDisc(Me, gridHoursDisc, fRUP.ModulPlan, PDes, vRow, fIsPreview)
        txtZETFact.EditValue = vRow("ZETFact")
        txtZETPereatt.EditValue = vRow("ZETPereatt")
        txtHoursItogo.EditValue = vRow("HoursItogo")
        txtPlanHours.EditValue = vRow("HPlanItogo")
        txtHoursPereatt.EditValue = vRow("HoursPereatt")
        ' The colours are recomputed once the totals have been loaded from the row.
        ChangeColorZET()
        ChangeColorHours()
    End Sub

    ''' <summary>
    ''' Actual credits that differ from the planned ones are shown in red.
    ''' </summary>
    Public Sub ChangeColorZET()
        Dim exp As Decimal = GetValueIsDBNull(txtZETExp.EditValue)
        ' With 5 planned credits, 3 actual and 2 re-attested, 3 + 2 = 5 and the text is black.
        ' With 1 re-attested, 4 ≠ 5 and it is red.
        Dim fact As Decimal = GetValueIsDBNull(txtZETFact.EditValue) + GetValueIsDBNull(txtZETPereatt.EditValue)
        txtZETFact.ForeColor = If(exp <> fact, Color.Red, Color.Black)
    End Sub

    ''' <summary>
    ''' Actual hours that differ from the planned ones are shown in red.
    ''' </summary>
    Public Sub ChangeColorHours()
        Dim plan As Decimal = GetValueIsDBNull(txtHoursItogo.EditValue)
        ' With 144 planned hours, 108 actual and 36 re-attested, the total matches and the text is
        ' black.
        Dim fact As Decimal = GetValueIsDBNull(txtPlanHours.EditValue) + GetValueIsDBNull(txtHoursPereatt.EditValue)
        txtPlanHours.ForeColor = If(plan <> fact, Color.Red, Color.Black)
    End Sub

    ''' <summary>
    ''' Stops the editors writing into the row while the caller sets them up.
    ''' </summary>
    Public Sub RemoveHandlerEdit()
        ' Clearing the flag stops row writes, change flags and designer calls. chkVisibleAllCtrl
        ' still reaches the designer because it changes only what the grid shows.
        fHandlers = False
    End Sub

    Public Sub AddHandlerEdit()
        fHandlers = True
    End Sub

    Private Sub ProfilEdit_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ProfilEdit.EditValueChanged
        If fHandlers Then isChangeProfil = True
    End Sub

    Private Sub KafEdit_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles KafEdit.EditValueChanged
        ' The department code goes into the row at once. Cancel relies on RowObjOriginal to undo
        ' it.
        If fHandlers Then fRow("Kaf") = SetValueIsDBNull(KafEdit.EditValue)
    End Sub

    Private Sub VidPrEdit_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles VidPrEdit.EditValueChanged
        ' The designer must exist and the lookup must hold a value, since CInt cannot convert
        ' Nothing or DBNull.
        If fHandlers AndAlso fDesigner IsNot Nothing AndAlso VidPrEdit.EditValue IsNot Nothing AndAlso Not IsDBNull(VidPrEdit.EditValue) Then fDesigner.ChangeVidPr(CInt(VidPrEdit.EditValue))
    End Sub

    Private Sub txtZETExp_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtZETExp.EditValueChanged
        If Not fHandlers Then Exit Sub
        Dim v As Decimal
        ' TryParse follows the current culture. Any text that is not a decimal, including empty
        ' text, stores DBNull rather than failing.
        fRow("ZETExp") = If(Decimal.TryParse(Convert.ToString(txtZETExp.EditValue), v), CObj(v), DBNull.Value)
        ChangeColorZET()
    End Sub

    Private Sub txtHoursItogo_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtHoursItogo.EditValueChanged
        If Not fHandlers Then Exit Sub
        Dim v As Decimal
        fRow("HoursItogo") = If(Decimal.TryParse(Convert.ToString(txtHoursItogo.EditValue), v), CObj(v), DBNull.Value)
        ChangeColorHours()
    End Sub

    Private Sub chHoursWithoutZET_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chHoursWithoutZET.CheckedChanged
        If Not fHandlers OrElse fDesigner Is Nothing Then Exit Sub
        ' The ZET and hours panels sit at the same spot, so only one of them is shown: hours when
        ' the row counts without credits.
        fDesigner.ChangeWithoutZET(chHoursWithoutZET.Checked, True)
        PanelZET.Visible = Not chHoursWithoutZET.Checked
        PanelHours.Visible = chHoursWithoutZET.Checked
    End Sub

    Private Sub chDiffPr_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chDiffPr.CheckedChanged
        If fHandlers AndAlso fDesigner IsNot Nothing Then fDesigner.ChangeTypePr(chDiffPr.Checked)
    End Sub

    Private Sub chkNotStandartWeeks_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNotStandartWeeks.CheckedChanged
        ' The designer takes a "standard weeks" flag, so the checkbox is inverted: a checked
        ' "non-standard" box passes False.
        If fHandlers AndAlso fDesigner IsNot Nothing Then fDesigner.ChangeStandartWeekPr(Not chkNotStandartWeeks.Checked)
    End Sub

    ''' <summary>
    ''' This handler has no fHandlers check, so showing all control forms works even while
    ''' write-backs are off.
    ''' </summary>
    Private Sub chkVisibleAllCtrl_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVisibleAllCtrl.CheckedChanged
        If fDesigner IsNot Nothing Then fDesigner.ChangeVisibleCtrl(chkVisibleAllCtrl.Checked)
    End Sub

    Private Sub chkHidePrInTabPract_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHidePrInTabPract.CheckedChanged
        If fHandlers Then fRow("HideInTabPract") = chkHidePrInTabPract.Checked
    End Sub

    Private Sub chkMultiSelectEdit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMultiSelectEdit.CheckedChanged
        If Not fHandlers Then Exit Sub
        ' Multiselect is written as the integer 1 or 0, matching how the constructor reads it.
        fRow("Multiselect") = If(chkMultiSelectEdit.Checked, 1, 0)
        isChangeMultiselect = True
    End Sub

    Private Sub chkDVnotEqualsEdit_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDVnotEqualsEdit.CheckedChanged
        If Not fHandlers Then Exit Sub
        ' DVnotEquals is stored as a Boolean, and the change is flagged for the caller.
        fRow("DVnotEquals") = chkDVnotEqualsEdit.Checked
        isChangeDVnotEquals = True
    End Sub

End Class
