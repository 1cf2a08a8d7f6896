''' <summary>
''' The short About window: program name, version and build date.
''' </summary>
Public Class frmAboutMini
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblName As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents OK_Button As Button

    ''' <summary>
    ''' Builds the controls directly, with no InitializeComponent, and takes the name, version and
    ''' date from the MyApplication values.
    ''' </summary>
    Public Sub New()
        lblName = New Label With {.Text = MyApplicationName, .AutoSize = True, .Location = New Point(12, 12), .Font = New Font("Tahoma", 10, FontStyle.Bold)}
        ' Reads as the version string, the version number in brackets, then от and the date in the
        ' current culture's short format.
        lblVersion = New Label With {.Text = MyApplicationVersionNumString & " (" & MyApplicationVersionNum & ") от " & MyApplicationVersionDate.ToShortDateString, .AutoSize = True, .Location = New Point(12, 40)}
        OK_Button = New Button With {.Text = "OK", .Location = New Point(200, 70), .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {lblName, lblVersion, OK_Button})
        Me.AcceptButton = OK_Button
        ' Enter and Esc both press OK_Button, so either one closes the window with
        ' DialogResult.OK.
        Me.CancelButton = OK_Button
        Me.Text = "О программе"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(290, 105)
    End Sub

End Class
