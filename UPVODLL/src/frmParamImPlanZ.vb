''' <summary>
''' Builds a new plan from the one loaded in a main form. The constructor checks that a plan file is
''' loaded and sets the spinner range. The OK handler packs the old plan's parameters and the
''' spinner value into a descriptor in Main.file_name, then opens a new frnMain. It lets
''' cRebuildPlanZ copy data from the old plan into the new one and binds the result to that form,
''' which callers reach through FFormMainNew.
''' </summary>
Public Class frmParamImPlanZ
    Public FFormMain As frnMain
    Public FFormMainNew As frnMain
    Public MyRebuildPlan As cRebuildPlanZ
    Private FRUP As CRUP
    Private FNewRUP As CRUP

    ''' <summary>
    ''' Stays 0 if the constructor stops on a missing plan file, which makes OK behave like Cancel.
    ''' </summary>
    Public ActionCode As Integer = 0
    Private flagImToSes As Boolean = False
    Public Sub New(ByRef vFormMain As frnMain)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        FFormMain = vFormMain
        Main.file_name = FFormMain.myRUP.FileName
        ' If the plan has sessions, the spinner chooses a session count up to CountS. Otherwise
        ' flagImToSes makes the spinner value become the module field in btnOk_Click, with a
        ' maximum of 3.
        If FFormMain.myRUP.CountS > 0 Then
            spnImCount.Properties.MaxValue = FFormMain.myRUP.CountS
        Else
            flagImToSes = True
            lblImCount.Text = "Количество сессий в плане"
            spnImCount.Properties.MaxValue = 3
        End If
        If Main.file_name = "" Then
            MsgBox("Не загружен учебный план!", 48, "Внимание!")
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        ActionCode = 1
    End Sub

    Public Property RUP() As CRUP
        Get
            Return FRUP
        End Get
        Set(ByVal Value As CRUP)
            FRUP = Value
        End Set
    End Property

    Public Property NewRUP() As CRUP
        Get
            Return FNewRUP
        End Get
        Set(ByVal Value As CRUP)
            FNewRUP = Value
        End Set
    End Property

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ActionCode = 0 Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Dim iSes, iMod As Integer
        ' With flagImToSes False and a spinner value of 2, iSes is 2 and iMod is 0; with
        ' flagImToSes True and 2, iSes is 1 and iMod is 2.
        iSes = Convert.ToInt32(If(flagImToSes, 1, spnImCount.Value))
        iMod = Convert.ToInt32(If(flagImToSes, spnImCount.Value, 0))

        ' Nine pipe-separated fields follow the "&newz" marker, with booleans written as 1 or 0.
        ' The string is assigned before the new frnMain is created.
        Main.file_name = "&newz|" & FFormMain.myRUP.OST & "|" & FFormMain.myRUP.CountC & "|" & iSes.ToString & "|" & iMod.ToString & "|" & FFormMain.myRUP.GYP.MaxCountD & "|" & FFormMain.myRUP.EduForm & "|" & If(FFormMain.myRUP.Settings.MagM3, 1, 0).ToString & "|" & If(FFormMain.myRUP.Settings.Military, 1, 0).ToString & "|" & Main.GetValueIsDBNull(FFormMain.myRUP.PlanParamRow("TypeHours"))

        FFormMainNew = New frnMain

        RUP = FFormMain.myRUP
        NewRUP = FFormMainNew.myRUP
        NewRUP.DetailGiA = RUP.DetailGiA
        MyRebuildPlan = New cRebuildPlanZ(RUP, NewRUP, Me)
        MyRebuildPlan.ImportInformationInRUPZ()
        NewRUP.ModulPlan.InitProgramName()
        If Main.GetValueIsDBNull(NewRUP.MyPlanRow("Сокращённое")) OrElse Main.GetValueIsDBNull(NewRUP.MyPlanRow("Индивидуальный")) Then
            FFormMainNew.ShowModule()
        End If
        FFormMainNew.SetDataSources(NewRUP)
        FFormMainNew.SetRUP(NewRUP)

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
