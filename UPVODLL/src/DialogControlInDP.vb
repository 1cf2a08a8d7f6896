''' <summary>
''' Places the control forms of a discipline taken in a course into its sessions: one grid row per
''' control form, one column per session, 1 in the session that holds it. The caller fills the
''' grid and reads it back after OK.
''' </summary>
Public Class DialogControlInDP
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDiscName As TextBox
    Friend WithEvents txtKurs As TextBox
    Friend WithEvents gridControls As FlexCell.Grid
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Private fCountS As Integer

    Public Sub New(ByVal vCountS As Integer)
        fCountS = vCountS
        txtDiscName = New TextBox With {.ReadOnly = True, .Location = New Point(12, 12), .Width = 420, .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right}
        txtKurs = New TextBox With {.ReadOnly = True, .Location = New Point(12, 40), .Width = 120}
        gridControls = New FlexCell.Grid
        gridControls.Location = New Point(12, 70)
        gridControls.Size = New Size(420, 220)
        gridControls.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        OK_Button = New Button With {.Text = "OK", .Location = New Point(276, 300), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Cancel_Button = New Button With {.Text = "Отмена", .Location = New Point(357, 300), .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Me.Controls.AddRange(New Control() {txtDiscName, txtKurs, gridControls, OK_Button, Cancel_Button})
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New Size(444, 335)
        Me.Text = "Формы контроля по сессиям"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    ''' <summary>
    ''' A control form is held in one session: a row marked in two sessions is refused.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        For r As Integer = 2 To gridControls.Rows - 1
            Dim n As Integer = 0
            For c As Integer = 1 To Math.Min(fCountS, gridControls.Cols - 1)
                If gridControls.Cell(r, c).IntegerValue = 1 Then n += 1
            Next
            If n > 1 Then
                MsgBox("Форма контроля """ & gridControls.Cell(r, 0).Text & """ отмечена в нескольких сессиях.", MsgBoxStyle.Exclamation, "Сообщение")
                Exit Sub
            End If
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
