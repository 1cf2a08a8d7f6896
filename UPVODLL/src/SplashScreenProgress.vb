''' <summary>
''' Splash form that shows the application version and wraps a progress bar control, passing
''' progress steps on to it. The constructor sets the first caption and redraws. Each progress step
''' and the form load repaint both the bar and the form at once, instead of waiting for queued paint
''' messages.
''' </summary>
Public NotInheritable Class SplashScreenProgress
    Public OperationCode As Int32
    Public Sub New(Optional ByVal txt As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.UcProgressBar1.ProgressText.Text = txt
        RefreshAll()
    End Sub

    Private Sub New_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' OperationCode records which button closed the form, 2 here and 1 in the open handler.
        OperationCode = 2
        Me.Close()
    End Sub


    Private Sub Open_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OperationCode = 1
        Me.Close()

    End Sub

    Private Sub SplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshAll()
    End Sub

    Public Sub ProgressIncrease(ByVal PersentStep As Integer, Optional ByVal text As String = "")
        Me.UcProgressBar1.ProgressIncrease(PersentStep, text)
        RefreshAll()
    End Sub

    Private Sub RefreshAll()
        lblVerNum.Text = MyApplicationVersionNumString
        lblVerDate.Text = "от " & MyApplicationVersionDate
        Me.UcProgressBar1.Refresh()
        Me.Refresh()
    End Sub

End Class
