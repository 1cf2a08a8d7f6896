''' <summary>
''' Returns OK or Cancel through DialogResult when closed, and keeps cmbListNumVB selected at the
''' same position as cmbListNameMod.
''' </summary>
Public Class DialogMod

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbListNameMod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbListNameMod.SelectedIndexChanged
        ' Entries are paired by position, so both lists need matching order; an index of -1 clears
        ' cmbListNumVB as well.
        cmbListNumVB.SelectedIndex = cmbListNameMod.SelectedIndex
    End Sub

End Class
