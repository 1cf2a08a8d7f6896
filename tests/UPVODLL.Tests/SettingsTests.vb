''' <summary>
''' The plan editor's settings kept between runs: the settings file (Dat\Param.ini) that CParamMng
''' writes and reads through INI, and the spelling switch, kept under the key the start makes.
''' </summary>
Public Class SettingsTests
    Inherits PlanWindows

    Private Shared ReadOnly MainModule As Type = GetType(frnMain).Assembly.GetType("UPVODLL.Main")
    Private Shared ReadOnly AOC As Reflection.FieldInfo = GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("AOC")
    Private ReadOnly paramFile As String = CStr(MainModule.GetMethod("CorPath").Invoke(Nothing, {"Dat\Param.ini"}))

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        IO.File.Delete(paramFile)
        MainModule.GetField("RuHunspell").SetValue(Nothing, Nothing)
        AOC.SetValue(Nothing, True)
    End Sub

    <Fact>
    Public Sub SettingsSaved_AreReadBackByTheNextRun()
        ' Main.CorPath looks in Dat beside the running exe: under xunit, the runner's folder.
        IO.Directory.CreateDirectory(CStr(MainModule.GetMethod("CorPath").Invoke(Nothing, {"Dat"})))
        IO.File.Delete(paramFile)
        ' As Вид → Вкладки and Цветовая гамма save them.
        Dim saved As New CParamMng(Nothing)
        saved("tpDC").Value = "0"
        saved("sColorStyle").Value = "2"
        Answering(Function()
                      saved.ApplyParam({4}, True)
                      Return True
                  End Function)
        Dim read As New CParamMng(Nothing)
        read.LoadParam({4})
        Assert.Equal("0", read("tpDC").Value)
        Assert.Equal("2", read("sColorStyle").Value)
        Assert.Equal("1", read("tpKaf").Value)
    End Sub

    <Fact>
    Public Sub SpellingSwitch_TurnsTheCheckOffAndOn_WithItsCaption()
        ' A new user's registry, then the program's start (it stands in for the installer).
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\MM&IS Laboratory\Setup", False)
        Activator.CreateInstance(Reflection.Assembly.Load("PlanEditor").GetType("PlanEditor.My.MyApplication"))
        Dim dict As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dat", "Dict", "ru_RU")
        MainModule.GetField("RuHunspell").SetValue(Nothing, New NHunspell.Hunspell(dict & ".aff", dict & ".dic"))
        Using frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
            Answering(Function()
                          frm.Show() ' with the demo-mode notice of a program without a licence
                          Return True
                      End Function)
            ' Сервис → "Отключить проверку орфографии", then "Включить проверку орфографии".
            Dim switch As Object = GetType(frnMain).GetProperty("bchiOrphoCheck", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
            switch.Checked = False
            Assert.False(CBool(AOC.GetValue(Nothing)))
            Assert.Equal("Включить проверку орфографии", switch.Caption)
            switch.Checked = True
            Assert.True(CBool(AOC.GetValue(Nothing)))
            Assert.Equal("Отключить проверку орфографии", switch.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub PlanViewSaved_OpenedAgain_KeepsAHiddenColumn()
        ' План -> Настроить вид плана: "Индекс" unticked and the view kept with the plan, OK; saved as .plx.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        PlanCommand(frm, "tsbSetViewPlan", Sub(f)
                                               If TypeOf f IsNot DialogSetViewPlan Then f.Close() : Return
                                               CType(f.Controls.Find("chkSaveParam", True)(0), DevExpress.XtraEditors.CheckEdit).Checked = True
                                               CType(f.Controls.Find("chkIndex", True)(0), DevExpress.XtraEditors.CheckEdit).Checked = False
                                               CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                           End Sub)
        Assert.True(Answering(Function() frm.myRUP.SaveToFile(file)))
        ' Opened as the start opens a file: its window comes up with the plan's view.
        Dim grid = PlanWindow("&fopen" & file).Designer.DPlanModule.MainGrid
        Assert.False(grid.Columns("Index").Visible)
        Assert.True(grid.Columns("Cmpt").Visible)
    End Sub
End Class
