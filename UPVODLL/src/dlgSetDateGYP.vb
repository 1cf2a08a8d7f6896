' A dialog for editing a plan's approval details: protocol numbers and dates kept on
' RUP.MyPlanRow, and order numbers and dates kept on one matching row of ДолжЛица_Планы. The
' constructor loads the КУГ columns into the editors. OK writes the editors back into those same
' columns in place, and Cancel closes without writing. Import refills the editors from the
' Совета-suffixed and unsuffixed columns, and those values are stored only if the user then
' presses OK.
Imports SOLBEFEN.dsSOLBEFEN
Imports DRANOLOR.Forms
Imports DRANOLOR.Classes.clsSpravHandler
Imports DRANOLOR.Classes

Public Class dlgSetDateGYP
    ''' <summary>
    ''' Source of MyPlanRow and PlanDS. Its rows are edited directly, so changes reach them only
    ''' through SaveInfo.
    ''' </summary>
    Private RUP As CRUP
    Public Sub New(ByVal vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора форм
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.RUP = vRUP
        ' Must run after RUP is assigned, because FillInfo reads from it.
        FillInfo()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Writes to the rows before the dialog closes, so the caller sees the edits as soon as
        ' ShowDialog returns OK.
        Call SaveInfo()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Nothing has been written yet, so the rows keep their original values.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Import_Button_Click(sender As Object, e As EventArgs) Handles Import_Button.Click
        txtRatifProtokolEdit.EditValue = RUP.MyPlanRow.Item("НомПротокСовета")
        txtRatifProtokolChangeEdit.EditValue = RUP.MyPlanRow.Item("НомПротокСоветаИзм")
        RatifDateEdit.EditValue = RUP.MyPlanRow.Item("ДатаУтверСоветом")
        RatifChangeDateEdit.EditValue = RUP.MyPlanRow.Item("ДатаУтверСоветомИзм")

        ' Matches rows with Утвердил = 1 and a Тип of null or 0, plus whatever condition
        ' RUP.DefFilterOOPCode adds for КодООП. Only the first match is used. If nothing matches,
        ' the four order editors keep their current values.
        Dim rowsOod() As ДолжЛица_ПланыRow = RUP.PlanDS.ДолжЛица_Планы.Select("Утвердил = 1 AND IsNull(Тип,0)=0 AND " &
                                                                              RUP.DefFilterOOPCode("КодООП", 0))
        If rowsOod.Length > 0 Then
            txtNumUtvGYP.EditValue = rowsOod(0).Item("НомерПриказа")
            txtNumChangeUtvGYP.EditValue = rowsOod(0).Item("НомерПриказаИзм")
            DateUtvGYP.EditValue = rowsOod(0).Item("Дата")
            DateChangeUtvGYP.EditValue = rowsOod(0).Item("ДатаИзм")
        End If
    End Sub


    Private Sub FillInfo()
        txtRatifProtokolEdit.EditValue = RUP.MyPlanRow.Item("НомПротокКУГ")
        txtRatifProtokolChangeEdit.EditValue = RUP.MyPlanRow.Item("НомПротокКУГИзм")
        RatifDateEdit.EditValue = RUP.MyPlanRow.Item("ДатаУтверКУГ")
        RatifChangeDateEdit.EditValue = RUP.MyPlanRow.Item("ДатаУтверКУГИзм")

        ' Uses the same filter as SaveInfo, so loading and saving address the same row while the
        ' table is unchanged.
        Dim rowsOod() As ДолжЛица_ПланыRow = RUP.PlanDS.ДолжЛица_Планы.Select("Утвердил = 1 AND IsNull(Тип,0)=0 AND " &
                                                                              RUP.DefFilterOOPCode("КодООП", 0))
        If rowsOod.Length > 0 Then
            txtNumUtvGYP.EditValue = rowsOod(0).Item("НомерПриказаКУГ")
            txtNumChangeUtvGYP.EditValue = rowsOod(0).Item("НомерПриказаКУГИзм")
            DateUtvGYP.EditValue = rowsOod(0).Item("ДатаКУГ")
            DateChangeUtvGYP.EditValue = rowsOod(0).Item("ДатаКУГИзм")
        End If

    End Sub

    Private Sub SaveInfo()
        RUP.MyPlanRow.Item("НомПротокКУГ") = txtRatifProtokolEdit.EditValue
        RUP.MyPlanRow.Item("НомПротокКУГИзм") = txtRatifProtokolChangeEdit.EditValue
        ' A cleared date editor may yield Nothing, so it is turned into DBNull.Value and the
        ' column gets a database null. The text values above are assigned as they are.
        RUP.MyPlanRow.Item("ДатаУтверКУГ") = If(RatifDateEdit.EditValue Is Nothing OrElse IsDBNull(RatifDateEdit.EditValue), DBNull.Value, RatifDateEdit.EditValue)
        RUP.MyPlanRow.Item("ДатаУтверКУГИзм") = If(RatifChangeDateEdit.EditValue Is Nothing OrElse IsDBNull(RatifChangeDateEdit.EditValue), DBNull.Value, RatifChangeDateEdit.EditValue)

        Dim rowsOod() As ДолжЛица_ПланыRow = RUP.PlanDS.ДолжЛица_Планы.Select("Утвердил = 1 AND IsNull(Тип,0)=0 AND " &
                                                                              RUP.DefFilterOOPCode("КодООП", 0))
        ' If no row matches, the order numbers and dates from the editors are not stored anywhere.
        If rowsOod.Length > 0 Then
            rowsOod(0).Item("НомерПриказаКУГ") = txtNumUtvGYP.EditValue
            rowsOod(0).Item("НомерПриказаКУГИзм") = txtNumChangeUtvGYP.EditValue
            rowsOod(0).Item("ДатаКУГ") = If(DateUtvGYP.EditValue Is Nothing OrElse IsDBNull(DateUtvGYP.EditValue), DBNull.Value, DateUtvGYP.EditValue)
            rowsOod(0).Item("ДатаКУГИзм") = If(DateChangeUtvGYP.EditValue Is Nothing OrElse IsDBNull(DateChangeUtvGYP.EditValue), DBNull.Value, DateChangeUtvGYP.EditValue)
        End If
    End Sub


End Class
