' Shows a version and change-history window: the labels get the version and, when a CRUP was
' passed, user data, and the browser loads histUpVO.htm from the program folder.
Imports System.IO

Public Class frmHistory

    Dim RUP As CRUP = Nothing

    Sub New(ByVal vRUP As CRUP)
        InitializeComponent()
        RUP = vRUP
    End Sub

    Private Sub frmHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblVer.Text = Constants.MyApplicationName & " " & Constants.MyApplicationVersionNumString & " от " & Constants.MyApplicationVersionDate

        ' RUP only decides whether the user labels are filled; their values come from Main.
        If Not RUP Is Nothing Then
            lblUser.Text = Main.RegUserName
            lblRegN.Text = Main.UserNum

        Else
            lblUser.Text = ""
            lblRegN.Text = ""
        End If

        Try
            WBrowser.Url = New Uri(Application.StartupPath & "\histUpVO.htm")
        Catch
            ' If the file exists but fails to load, the message blames Internet Explorer;
            ' otherwise it reports the file as missing.
            If File.Exists(Application.StartupPath & "\histUpVO.htm") Then MessageBox.Show("Не удалось отобразить историю изменений. Устранить сбой можно обновлением Internet Explorer (даже если Вы им никогда не будете пользоваться).", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning) Else MessageBox.Show("Не удалось отобразить историю изменений. Файл " & Application.StartupPath & "\histUpVO.htm не найден.", "Ошибка", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

End Class
