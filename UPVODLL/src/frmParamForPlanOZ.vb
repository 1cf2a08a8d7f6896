' Collects options for deriving a new plan from the plan loaded in the main window and runs the
' conversion. The constructor checks that a plan is loaded and arms the OK button through
' ActionCode. btnOk then sets file_name to an encoded description of the source plan, opens a new
' main window, and hands both plans to cBuildPlanOZ together with the study term and weekly
' contact-hour limits chosen here. The other handlers keep the option controls consistent: the
' term spinners can only be edited under optUvelich, and options that depend on chkPlan or
' chkPract are disabled and cleared without them.
Imports SOLBEFEN.Global

Public Class frmParamForPlanOZ
    Public FFormMain As frnMain
    ''' <summary>
    ''' Main window created anew on each OK attempt to hold the new plan, and disposed again if that
    ''' attempt does not end with OK.
    ''' </summary>
    Public FFormMainNew As frnMain
    Public MyBuildPlanOZ As cBuildPlanOZ
    Public UPtype As Integer
    Public FormType As Integer
    Public GOStype As Integer
    Public CountIMestr As Integer
    Public CountDays As Integer
    Public MinNewAppVersion As Integer = 2000
    Private ВерсияПриложения As Integer = 0
    Private FMyRUPOZ As CRUP
    Private FMyRUPOch As CRUP
    ''' <summary>
    ''' Study term in years, with the months held as a fraction. InfoAboutSrokObuchForPlan sets it
    ''' on every OK attempt.
    ''' </summary>
    Private SrokObuch As Single
    ''' <summary>
    ''' Stays 0 when no plan was loaded at construction, so OK can then only cancel. It is set to 1
    ''' otherwise.
    ''' </summary>
    Public ActionCode As Integer = 0

    Public Sub New(ByRef vFormMain As frnMain)
        InitializeComponent()
        FFormMain = vFormMain
        ' This name is also the value that file_name is restored to after a failed OK attempt.
        file_name = FFormMain.myRUP.FileName
        If file_name = "" Then
            MsgBox("Не загружен учебный план!", vbExclamation, "Внимание!")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        ActionCode = 1
    End Sub

    Public Property MyRUPOch() As CRUP
        Get
            Return FMyRUPOch
        End Get
        Set(ByVal Value As CRUP)
            FMyRUPOch = Value
        End Set
    End Property

    Public Property MyRUPOZ() As CRUP
        Get
            Return FMyRUPOZ
        End Get
        Set(ByVal Value As CRUP)
            FMyRUPOZ = Value
        End Set
    End Property

    Private Sub frmParamForPlanOZ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The term spinners start disabled. Only optUvelich enables them.
        UpDownSrokYear.Enabled = False
        UpDownSrokMongth.Enabled = False

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnUmol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUmol.Click
        ' Restores the defaults. If optSame was not already checked, checking it fires its
        ' handler, which zeroes and disables the term spinners. The minimum limit is set to 12 but
        ' stays switched off.
        optSame.Checked = True
        UpDownSrokYear.Value = 0
        UpDownSrokMongth.Value = 0
        chkMaxAudCh.Checked = True
        UpDownMaxAudCh.Value = 16
        UpDownMinAudCh.Value = 12
        chkMinAudCh.Checked = False
        chkFacultativy.Checked = False
        chkInterHours.Checked = False
        chkDistHours.Checked = False
        chkPrPreparingHours.Checked = False
    End Sub

    Private Sub chkMinAudCh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMinAudCh.CheckedChanged
        UpDownMinAudCh.Enabled = chkMinAudCh.Checked
    End Sub

    Private Sub InfoAboutSrokObuchForPlan()
        ' Months become a fraction of a year, so 3 years and 6 months gives 3.5.
        SrokObuch = MyRUPOch.MyPlanRow.СрокОбучения + (MyRUPOch.MyPlanRow.СрокОбученияМесяцев / 12)
        Dim CountArchCourses As Integer = 0
        Dim i As Integer
        For i = 1 To MyRUPOch.CountC
            If MyRUPOch.Settings.HideCoursePlan(i) = False Then
                CountArchCourses += 1
            End If
        Next i
        ' The term is capped at the number of courses not hidden in the plan and replaced by that
        ' number when it is 0. For example, 5 years with 4 visible courses gives 4.
        If SrokObuch > CountArchCourses Or SrokObuch = 0 Then
            SrokObuch = CountArchCourses
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ActionCode = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        ' file_name becomes this pipe-delimited string of source plan values (OST, the three
        ' counts, MaxCountD, EduForm, two flags as 1 or 0, and TypeHours). It is set before the
        ' new main window is constructed.
        file_name = "&newoz|" & FFormMain.myRUP.OST & "|" & FFormMain.myRUP.CountC & "|" & FFormMain.myRUP.CountI & "|" & FFormMain.myRUP.CountS & "|" & _
                    FFormMain.myRUP.GYP.MaxCountD & "|" & FFormMain.myRUP.EduForm & "|" & _
                    If(FFormMain.myRUP.Settings.MagM3, 1, 0) & "|" & If(FFormMain.myRUP.Settings.Military, 1, 0) & "|" & GetValueIsDBNull(FFormMain.myRUP.PlanParamRow.Item("TypeHours"))
        FFormMainNew = New frnMain
        ' Each attempt rebuilds the builder around the current source plan and the fresh window's
        ' plan.
        MyRUPOch = FFormMain.myRUP
        MyRUPOZ = FFormMainNew.myRUP
        MyBuildPlanOZ = New cBuildPlanOZ(MyRUPOch, MyRUPOZ, Me, False)
        InfoAboutSrokObuchForPlan()

        ' The checks run in order. At least one data category must be chosen, and the minimum may
        ' not exceed the maximum while the minimum is switched on. Either failure leaves the
        ' dialog open.
        If chkTitul.Checked = False And chkPlan.Checked = False And chkIGA.Checked = False And chkPract.Checked = False And chkNormy.Checked = False And chkSvod.Checked = False And chkImportSpec.Checked = False Then
            MsgBox("Не выбраны для переноса данные из УП дневников!", vbExclamation, "Внимание!")
        ElseIf (chkMinAudCh.Checked = True And UpDownMaxAudCh.Value < UpDownMinAudCh.Value) Then
            MsgBox("Значение минимальной аудиторной нагрузки в неделю больше чем значение максимальной аудиторной нагрузки!", vbExclamation, "Внимание!")
        Else
            With MyBuildPlanOZ
                .SrokObuch = SrokObuch
                ' An unchecked limit is passed on as 0.
                .MaxAudNagr = If(chkMaxAudCh.Checked, UpDownMaxAudCh.Value, 0)
                .MinAudNagr = If(chkMinAudCh.Checked, UpDownMinAudCh.Value, 0)
                'Новый срок обучения для учебного плана
                .NewSrokObuch = .SrokObuch + CSng(UpDownSrokYear.Value) + CSng(UpDownSrokMongth.Value / 12)
                ' Years and months are split separately and the months are carried over into
                ' years. For example, with a term of 4.5 plus 1 year and 8 months, NewSrokObuch is
                ' about 6.17, NewSrokYear is 4+1=5 and NewSrokMongth is 8+6=14, which becomes 2
                ' months and 6 years.
                .NewSrokYear = Int(.SrokObuch) + CSng(UpDownSrokYear.Value)
                .NewSrokMongth = CSng(UpDownSrokMongth.Value) + ((.SrokObuch - Int(.SrokObuch)) * 12)
                If .NewSrokMongth >= 12 Then
                    .NewSrokMongth -= 12
                    .NewSrokYear += 1
                End If
                ' Rounds the new term up to whole courses and checks that they fit after
                ' FirstCourse. A term of 6.17 needs 7 courses, so FirstCourse 1 fails when the
                ' builder's CountC is below 7, while a whole term of 4 needs exactly 4.
                If .FirstCourse + (If((.NewSrokObuch - Int(.NewSrokObuch)) = 0, .NewSrokObuch, Int(.NewSrokObuch) + 1)) - 1 > .CountC Then
                    MsgBox("Невозможно построить учебный план на " & .NewSrokYear & If(.NewSrokObuch < 5, " года", " лет") & If(.NewSrokMongth > 0, " и " & .NewSrokMongth & If(.NewSrokMongth < 5, " месяца", " месяцев"), "") & _
                           ", начиная обучение с " & .FirstCourse & " курса", vbCritical, "Внимание!")
                Else
                    ' The import comes first. The contact-hour limits, program name and profile
                    ' are then set on the new plan before it is bound to the new window.
                    Me.MyBuildPlanOZ.ImportInformationInRUP()
                    Me.MyRUPOZ.Norms.MaxKontAll = .MaxAudNagr
                    Me.MyRUPOZ.Norms.MinKontAll = .MinAudNagr
                    Me.MyRUPOZ.ModulPlan.InitProgramName()
                    Me.MyRUPOZ.ModulPlan.FillProfilforPlan()
                    Me.FFormMainNew.SetDataSources(Me.MyRUPOZ)
                    Me.FFormMainNew.myRUP.FullFileName = ""
                    Me.FFormMainNew.SetRUP(Me.MyRUPOZ)
                    Try
                        ' This step runs only when OfflineDB is off and both plans have a plan
                        ' row. It empties the new plan's PreemInfo and adds one Переход_От_Очного
                        ' record that carries the source plan's Код and КодАктивногоООП. Any
                        ' exception here is ignored, so the dialog still closes with OK.
                        If Not OfflineDB AndAlso Me.MyRUPOZ IsNot Nothing AndAlso Me.MyRUPOZ.MyPlanRow IsNot Nothing _
                                AndAlso Me.MyRUPOch IsNot Nothing AndAlso Me.MyRUPOch.MyPlanRow IsNot Nothing Then
                            Me.MyRUPOZ.PlanDS.PreemInfo.Clear()
                            Me.MyRUPOZ.MyWS.AddPreemInfo(Me.MyRUPOch.MyPlanRow.Код, Me.MyRUPOch.MyPlanRow.Item("КодАктивногоООП"), PreemInfo.Переход_От_Очного)
                        End If
                    Catch ee As Exception

                    End Try
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End With
        End If
        ' A failed check keeps the dialog open; the new window made for this attempt goes.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then FFormMainNew.Dispose() : FFormMainNew = Nothing : file_name = FFormMain.myRUP.FileName
    End Sub

    Private Sub UpDownSrok_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDownSrokYear.ValueChanged
        ' Mirrors the spinner value in the text box.
        txtSrokYear.Text = UpDownSrokYear.Value
    End Sub

    Private Sub optUvelich_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUvelich.CheckedChanged
        txtSrokYear.Enabled = True
        UpDownSrokYear.Enabled = True

        txtSrokMongth.Enabled = True
        UpDownSrokMongth.Enabled = True
    End Sub

    Private Sub optSame_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSame.CheckedChanged
        ' Each spinner is zeroed before it is disabled, so the same-term option adds nothing to
        ' the term.
        UpDownSrokYear.Value = 0
        txtSrokYear.Enabled = False
        UpDownSrokYear.Enabled = False

        UpDownSrokMongth.Value = 0
        txtSrokMongth.Enabled = False
        UpDownSrokMongth.Enabled = False
    End Sub

    Private Sub chkPlan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPlan.CheckedChanged
        ' chkKompetence depends on either chkPlan or chkPract, so it is cleared only when both are
        ' off. The other options depend on chkPlan alone.
        If chkPlan.Checked = False Then
            If chkPract.Checked = False Then
                chkKompetence.Checked = False
            End If
            chkKursovye.Checked = False
            chkInterHours.Checked = False
            chkDistHours.Checked = False
            chkPrPreparingHours.Checked = False
        End If
        chkKompetence.Enabled = (chkPlan.Checked Or chkPract.Checked)
        chkKursovye.Enabled = chkPlan.Checked
        chkInterHours.Enabled = chkPlan.Checked
        chkDistHours.Enabled = chkPlan.Checked
        chkPrPreparingHours.Enabled = chkPlan.Checked
    End Sub

    Private Sub chkPract_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPract.CheckedChanged
        ' chkKompetence uses the same enable rule here as in chkPlan_CheckedChanged, so the order
        ' in which the two boxes change does not matter.
        chkKompetence.Enabled = (chkPlan.Checked Or chkPract.Checked)
    End Sub

    Private Sub UpDownSrokMongth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDownSrokMongth.ValueChanged
        txtSrokMongth.Text = UpDownSrokMongth.Value
    End Sub

End Class
