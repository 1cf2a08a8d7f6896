''' <summary>
''' Startup dialog where the user chooses whether to create a new plan, open one from a file or load
''' one from the database. The caller reads the choice from OperationCode after the form closes. The
''' settings menu can also switch online mode and edit the connection. Those handlers update
''' SOLBEFEN.Global.Online and Constants.OfflineDB, then call SetTextOnline to refresh the menu item
''' and SetConnectInfo to refresh the radio buttons. Because SetConnectInfo rewrites the radio
''' selection from OfflineDB, any change of connection state discards the user's current choice.
''' </summary>
Public NotInheritable Class SplashScreenStart
    ' что будем делать с УП:создадим, откроем старый или загрузим УП из базы
    Public OperationCode As Integer

    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVerNum.Text = Constants.MyApplicationVersionNumString
        lblVerDate.Text = "от " & (Constants.MyApplicationVersionDate)
        ' The reset means that closing the dialog any way other than OK leaves the caller with 0.
        OperationCode = 0
        ' SetConnectInfo below overrides this choice and selects the database option whenever
        ' OfflineDB is False.
        rbtOpenFile.Checked = True
        SetTextOnline()
        SetConnectInfo()
    End Sub

    Private Sub bHelp_Click(sender As System.Object, e As System.EventArgs) Handles bHelp.Click
        ' TopMost is cleared so that the help window can appear above this dialog.
        TopMost = False
        RunHelp(1)
    End Sub
    Private Sub bHelp1_Click(sender As System.Object, e As System.EventArgs) Handles bHelp1.Click
        TopMost = False
        RunHelp(2)
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If rbtNew.Checked Then OperationCode = 2
        If rbtOpenFile.Checked Then OperationCode = 1
        If rbtLoadFromDB.Checked Then
            ' The connection is checked again at click time. On failure the dialog stays open and
            ' switches back to the file option, so OperationCode is never 6 without a successful
            ' check.
            If SOLBEFEN.Global.ChkConnect() Then
                OperationCode = 6
            Else
                MessageBox.Show("База данных недоступна. Проверьте подключение.", "Ошибка подключения", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                rbtOpenFile.Checked = True
                Exit Sub
            End If
        End If

        Me.Close()
    End Sub

    Private Sub bSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSettings.Click
        menuSettings.Show(Control.MousePosition)
    End Sub

    Private Sub tsmiOnlineMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOnlineMode.Click
        ' Смена режима Online - Offline
        SOLBEFEN.Global.Online = If(SOLBEFEN.Global.Online = 0, 1, 0)

        ' The database counts as offline when the mode is off or the connection check fails.
        ' OrElse skips ChkConnect entirely when the mode is off.
        Constants.OfflineDB = (SOLBEFEN.Global.Online = 0) OrElse (Not SOLBEFEN.Global.ChkConnect())
        If Not Constants.OfflineDB Then
            SOLBEFEN.Global.noDBFound = False
            ' A failed user check forces offline use even though Online stays 1.
            If Not DRANOLOR.classes.Login.DeterminUser(0) Then
                MessageBox.Show("Ошибка авторизации пользователя. Попробуйте сменить параметры подключения или способ аутентификации", "Ошибка", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Constants.OfflineDB = True
            End If
        End If
        SetTextOnline()
        SetConnectInfo()
    End Sub

    Private Sub tsmiConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiConnect.Click
        ' Подключение БД

        If SOLBEFEN.Global.Online = 0 AndAlso MessageBox.Show("У Вас не активен режим работы с БД, поэтому настройки подключения будут игнорироваться! Хотите активировать режим работы с БД?", "Предупреждение", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            SOLBEFEN.Global.Online = 1
            SetTextOnline()
        End If

        Dim ConString As DRANOLOR.Login.ConString = New DRANOLOR.Login.ConString
        If ConString.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SOLBEFEN.Global.noDBFound = False

            If Not DRANOLOR.classes.Login.DeterminUser(0) Then
                MessageBox.Show("Ошибка авторизации пользователя. Попробуйте сменить параметры подключения или способ аутентификации", "Ошибка", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Constants.OfflineDB = True
                SetConnectInfo()
                Exit Sub
            End If
        End If

        ' This line is also reached when the connection dialog is cancelled, and it recalculates
        ' the state from the current settings.
        Constants.OfflineDB = (SOLBEFEN.Global.Online = 0) OrElse Not SOLBEFEN.Global.ChkConnect()
        SetConnectInfo()
    End Sub

    Private Sub SetConnectInfo()
        ' A value of "?" in either the server or the database name means no connection is
        ' configured. For example, servName "?" gives "Настроить подключение" whatever the
        ' database name is.
        tsmiConnect.Text = If((SOLBEFEN.Global.servName = "?" OrElse SOLBEFEN.Global.dbName = "?"), "Настроить подключение", "Изменить настройки [" & SOLBEFEN.Global.servName & ": " & SOLBEFEN.Global.dbName & "]")

        ' The database option can be chosen only when online, and it becomes the default selection
        ' whenever it is available.
        rbtLoadFromDB.Enabled = Not Constants.OfflineDB
        rbtLoadFromDB.Checked = Not Constants.OfflineDB
        rbtOpenFile.Checked = Constants.OfflineDB
    End Sub

    Private Sub SetTextOnline()
        If SOLBEFEN.Global.Online = 0 Then
            tsmiOnlineMode.Text = "Активировать режим работы с БД"
            tsmiOnlineMode.Image = My.Resources.grayR
        Else
            tsmiOnlineMode.Text = "Деактивировать режим работы с БД"
            tsmiOnlineMode.Image = My.Resources.green_r
        End If
    End Sub
End Class
