''' <summary>
''' Closes the dialog from its OK or Cancel button, first setting DialogResult to OK or Cancel so a
''' caller that showed it modally learns which button was pressed.
''' </summary>
Public Class DialogControls
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
