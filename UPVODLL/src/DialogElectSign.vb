' Lets the user edit electronic-signature details (name, position, date, key) kept in
' RUP.Settings.Print. The constructor fills the editors and their tooltips from those settings. OK
' copies the edited values back and closes with OK, while Cancel closes without changing the
' settings.
Imports DRANOLOR

Public Class DialogElectSign
    ''' <summary>
    ''' Shared with the caller, so OK's changes are visible to it after the dialog closes.
    ''' </summary>
    Private RUP As CRUP = Nothing
    Public Sub New(vRUP As CRUP)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова метода InitializeComponent().
        RUP = vRUP
        txtFIO.Text = RUP.Settings.Print.ElectSignFIO
        txtFIO.ToolTip = RUP.Settings.Print.ElectSignFIO
        txtDolgn.Text = RUP.Settings.Print.ElectSignDolg
        txtDolgn.ToolTip = RUP.Settings.Print.ElectSignDolg
        ' The date is not loaded from settings, so it starts at the current time on each opening.
        dtDateSign.EditValue = Now()
        txtUPK.Text = RUP.Settings.Print.ElectSignKey
        txtUPK.ToolTip = RUP.Settings.Print.ElectSignKey
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With RUP.Settings.Print
            .ElectSignFIO = txtFIO.Text
            .ElectSignDolg = txtDolgn.Text
            .ElectSignDate = CDate(dtDateSign.EditValue)
            .ElectSignKey = txtUPK.Text
        End With

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Save_Button_Click(sender As Object, e As EventArgs) Handles Save_Button.Click
        ' The date is not passed here, and RUP's settings are not updated; the message appears
        ' only when the call returns True.
        If SaveElectSignParam(txtFIO.Text, txtDolgn.Text, txtUPK.Text) = True Then
            MsgBox("Настройки электронной подписи сохранены успешно.")
        End If
    End Sub

    Private Sub txt_EditValueChanged(sender As Object, e As EventArgs) Handles txtFIO.EditValueChanged, txtUPK.EditValueChanged, txtDolgn.EditValueChanged
        ' Keeps the tooltip matching the current text, so long values can be read in full.
        CType(sender, DevExpress.XtraEditors.TextEdit).ToolTip = CStr(CType(sender, DevExpress.XtraEditors.TextEdit).EditValue)
    End Sub
End Class
