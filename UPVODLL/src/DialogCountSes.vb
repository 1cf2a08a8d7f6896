''' <summary>
''' Asks for the number of sessions per course (numCountSes); it starts at the count of the plan
''' open in the main window.
''' </summary>
Public Class DialogCountSes
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents numCountSes As NumericUpDown
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        Label1 = New Label With {.Text = "Количество сессий на курсе:", .AutoSize = True, .Location = New Point(12, 16)}
        ' The range 0 to 10 is the bound that the Load handler clamps the plan's count to.
        numCountSes = New NumericUpDown With {.Location = New Point(190, 12), .Width = 60, .Minimum = 0, .Maximum = 10}
        ' OK and Cancel carry a DialogResult, so either button closes the dialog without a click
        ' handler.
        OK_Button = New Button With {.Text = "OK", .Location = New Point(90, 48), .DialogResult = DialogResult.OK}
        Cancel_Button = New Button With {.Text = "Отмена", .Location = New Point(170, 48), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {Label1, numCountSes, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.Text = "Сессии"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(265, 85)
    End Sub

    Private Sub DialogCountSes_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The dialog uses its Owner, or the active form if it has no owner, and presets the count
        ' only when that form is frnMain with a plan loaded.
        Dim main As frnMain = TryCast(If(Me.Owner, Form.ActiveForm), frnMain)
        If main IsNot Nothing AndAlso main.myRUP IsNot Nothing Then
            ' The value is clamped into the range because NumericUpDown.Value throws for an
            ' out-of-range value: a CountS of 12 shows 10, and -1 shows 0.
            numCountSes.Value = Math.Min(numCountSes.Maximum, Math.Max(numCountSes.Minimum, main.myRUP.CountS))
        End If
    End Sub

End Class
