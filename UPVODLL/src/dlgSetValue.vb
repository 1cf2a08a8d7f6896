''' <summary>
''' Asks for one number (NumericUpDown1); the caller sets the caption, range and start value.
''' </summary>
Public Class dlgSetValue
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        Label1 = New Label With {.Text = "Количество для каждой компетенции:", .AutoSize = True, .Location = New Point(12, 12), .Visible = False}
        NumericUpDown1 = New NumericUpDown With {.Location = New Point(12, 36), .Width = 120, .Maximum = 10000}
        OK_Button = New Button With {.Text = "OK", .Location = New Point(140, 34), .DialogResult = DialogResult.OK}
        Cancel_Button = New Button With {.Text = "Отмена", .Location = New Point(220, 34), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Label1, NumericUpDown1, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(310, 75)
    End Sub

    Private Sub dlgSetValue_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The caption line is shown only when the caller asks for it; the value row moves under it.
        NumericUpDown1.Top = If(Label1.Visible, 36, 12)
        OK_Button.Top = NumericUpDown1.Top - 2
        Cancel_Button.Top = NumericUpDown1.Top - 2
    End Sub

End Class
