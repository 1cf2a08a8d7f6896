''' <summary>
''' Shows a progress bar with a caption: loading resets the bar to zero, and each ProgressIncrease
''' call moves it by a percentage of its range and may replace the caption.
''' </summary>
Public Class ucProgressBar
    Public Sub New()

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()
        ProgressText.Text = ""
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

    Private Sub ucProgressBar_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        prgsBar.EditValue = 0

        Me.Refresh()
    End Sub

    Public Sub ProgressIncrease(ByVal PersentStep As Integer, Optional ByVal text As String = "")

        If text <> "" Then ProgressText.Text = text

        Dim MaxVal As Integer = prgsBar.Properties.Maximum
        Dim MinVal As Integer = prgsBar.Properties.Minimum

        Dim curVal As Integer = prgsBar.EditValue
        ' A percentage of the full range, e.g. range 0–200 with step 5 gives 10; negative steps
        ' move the bar back.
        Dim deltaVal As Integer = (MaxVal - MinVal) * PersentStep / 100

        curVal += deltaVal

        If curVal > MaxVal Then curVal = MaxVal
        If curVal < MinVal Then curVal = MinVal

        prgsBar.EditValue = curVal

        Me.Refresh()

    End Sub
End Class
