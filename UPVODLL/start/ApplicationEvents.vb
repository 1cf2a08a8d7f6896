Namespace My
    ''' <summary>
    ''' The host of the plan editor: the start window and its choice, the spelling dictionaries and
    ''' the main window (frnMain), which opens or creates the plan itself.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(ApplicationServices.AuthenticationMode.Windows)
            ' The installer's key, which the per-user settings (Main._AOC and the others) only open.
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\MM&IS Laboratory\Setup").Close()
            IsSingleInstance = False
            EnableVisualStyles = True
            ' "New" and "Open" in a plan window open one more window (frnMain.OpenSave.vb); the program
            ' ends with the last of them.
            ShutdownStyle = ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        ''' <summary>
        ''' A file given on the command line is opened; otherwise the start window asks. Closing it
        ''' (OperationCode 0) ends the program.
        ''' </summary>
        Protected Overrides Function OnStartup(ByVal e As ApplicationServices.StartupEventArgs) As Boolean
            If e.CommandLine.Count > 0 Then
                UPVODLL.Main.file_name = IO.Path.GetFullPath(e.CommandLine(0))
            Else
                Using start As New UPVODLL.SplashScreenStart()
                    start.ShowDialog()
                    Select Case start.OperationCode
                        Case 1 : UPVODLL.Main.file_name = "&open"
                        Case 2 : UPVODLL.Main.file_name = "&new"
                        Case 6 : UPVODLL.Main.file_name = "&loadDB"
                        Case Else : Return False
                    End Select
                End Using
            End If
            UPVODLL.Main.RuHunspell = UPVODLL.Main.Hunspell("ru_RU")
            UPVODLL.Main.LoadAltDict(UPVODLL.Main.RuHunspell)
            Return MyBase.OnStartup(e)
        End Function

        Protected Overrides Sub OnCreateMainForm()
            Dim frm As New UPVODLL.frnMain()
            AddHandler System.Windows.Forms.Application.ThreadException, AddressOf frm.ThreadException
            MainForm = frm
        End Sub
    End Class
End Namespace
