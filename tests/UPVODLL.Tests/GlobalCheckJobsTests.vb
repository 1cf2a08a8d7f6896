''' <summary>
''' The global check (frmParamGlobalCheck's "Проверить", called behind its licence gate) on new plans whose
''' practices are typed into the plan grid with their kind chosen in DialogTypePr, as a user adds them: the
''' result page (CurResult.html, made by the shipped stylesheet) names the practices whose weeks the schedule
''' lacks, and lists a practice planned in a session that the schedule does not hold.
''' </summary>
Public Class GlobalCheckJobsTests
    Inherits PlanWindows

    Private Shared ReadOnly MainModule As Type = GetType(frnMain).Assembly.GetType("UPVODLL.Main")
    ' The result window reads its stylesheet from Dat beside the running exe (the runner's folder), laid there for the run.
    Private ReadOnly xslt As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Dat", "GlCheck", "XSLTFileRezultGl.xslt")
    Private ReadOnly laid As Boolean = Not IO.File.Exists(xslt)

    Public Sub New()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(xslt))
        If laid Then IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CRUP).Assembly.Location), "Dat", "GlCheck", "XSLTFileRezultGl.xslt"), xslt)
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        If laid Then IO.File.Delete(xslt)
    End Sub

    ''' <summary>A practice typed into the empty row of Б2's compulsory part, its kind (handbook code) chosen in DialogTypePr; then value typed into its column.</summary>
    Private Shared Sub AddPractice(frm As frnMain, name As String, kind As Integer, column As String, value As Decimal)
        Dim part As DataRow = frm.myRUP.PlanDS.ПланыЦиклы.Select("Номер=2001")(0)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = AddDiscipline(frm, part, name, Sub(f)
                                                                   If TypeOf f IsNot DialogTypePr Then f.Close() : Return
                                                                   Dim edit As Object = f.Controls.Find("editTypePr", True)(0)
                                                                   edit.EditValue = kind
                                                                   CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                                               End Sub)
        grid.SetRowCellValue(handle, grid.Columns(column), value)
    End Sub

    ''' <summary>The check run with its settings window's defaults and the given boxes ticked; the result page's text.</summary>
    Private Shared Function Check(frm As frnMain, ParamArray ticked As String()) As String
        Dim param As New frmParamGlobalCheck(frm.myRUP, frm.Designer)
        Answering(Function()
                      param.Show()
                      For Each box In ticked
                          CType(param.Controls.Find(box, True)(0), CheckBox).Checked = True
                      Next
                      CType(param.Controls.Find("Button1", True)(0), Button).PerformClick()
                      Return True
                  End Function)
        Dim page As String = IO.File.ReadAllText(IO.Path.Combine(CStr(MainModule.GetMethod("PathForGlCheckResults").Invoke(Nothing, Nothing)), "CurResult.html"))
        ' Closing the result window asks whether to keep the page; not kept.
        Answering(Function()
                      Application.OpenForms.Cast(Of Form)().Single(Function(f) TypeOf f Is frmRezultGlobalCheck).Close()
                      param.Close()
                      Return True
                  End Function)
        Return page
    End Function

    <Fact>
    Public Sub PracticeWeeks_NamesThePracticesTheScheduleLacks()
        ' A full-time bachelor plan: an educational (handbook kind 6) and a production (7) practice, 3 з.е.
        ' (2 weeks) each in semester 2, none in the schedule.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        AddPractice(frm, "Учебная практика", 6, "ZET2", 3)
        AddPractice(frm, "Производственная практика", 7, "ZET2", 3)
        Dim page As String = Check(frm)
        Dim weeks As String = page.Substring(page.IndexOf(">Нед_Прак<"))
        weeks = weeks.Substring(0, weeks.IndexOf(">Нед_Каник"))
        Assert.Contains("Отклонение: 1", weeks)
        Assert.Contains(">Семестр</td><td>Номер: 2<br />", weeks)
        ' Each by its kind, and no ГИА line: the plan's ГИА (ТипОбъекта 6) has no weeks there, as the schedule.
        Assert.Equal({"учебную практику", "производственную практику"},
                     Text.RegularExpressions.Regex.Matches(weeks, "Название: ([^<]*)<br />График: 0 недель<br />План: 2 недели<br />").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value))
        Assert.DoesNotContain("Название: ГИА", weeks)
    End Sub

    <Fact>
    Public Sub PracticeInSessions_ListsAPracticeTheScheduleLacks()
        ' A part-time bachelor plan: a production practice (kind 7) of 108 hours in session 2 of course 1,
        ' whose sessions are dated as the schedule's session grid dates them (start, length); the schedule
        ' holds no practice. "Проверять соотнесение практик по сессиям в плане и графике" ticked.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbZ_VO"))
        AddPractice(frm, "Производственная практика", 7, "ЧасовИтого_S2", 108)
        Dim rup As CRUP = frm.myRUP
        Dim start As Date = CDate(rup.PlanDS.ПланыГрафикиЯчейки.Select("Курс=1", "НомерНедели")(0)("DateElementGYP"))
        rup.ModulPlan.UpdateBeginSession(1, 1, start.AddDays(14)) : rup.ModulPlan.UpdatePeriodSession(1, 1, 10)
        rup.ModulPlan.UpdateBeginSession(1, 2, start.AddDays(140)) : rup.ModulPlan.UpdatePeriodSession(1, 2, 10)
        Dim page As String = Check(frm, "chkPrInSessionCorrect")
        Assert.Contains(">ПрактикаВСессию</td><td>Отклонение: 1<br />", page)
        Assert.Contains(">Практика</td><td>Название: Б2.О.01(П) Производственная практика<br />Курс: 1<br />", page)
        Assert.Matches("СессияПлан: проводится в [^<]*2-й  сессиях?<br />СессияГрафик: отсутствует<br />", page)
    End Sub

    <Fact>
    Public Sub PracticeInSessions_ChecksWhileTheFirstSessionIsNotYetDated()
        ' As above, but session 1 of course 1 has its length and no start date yet; session 2 is dated.
        ' "Наличие пересечений сессий" ticked too: the undated session is no overlap.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbZ_VO"))
        AddPractice(frm, "Производственная практика", 7, "ЧасовИтого_S2", 108)
        Dim rup As CRUP = frm.myRUP
        Dim start As Date = CDate(rup.PlanDS.ПланыГрафикиЯчейки.Select("Курс=1", "НомерНедели")(0)("DateElementGYP"))
        rup.ModulPlan.UpdatePeriodSession(1, 1, 10)
        rup.ModulPlan.UpdateBeginSession(1, 2, start.AddDays(140)) : rup.ModulPlan.UpdatePeriodSession(1, 2, 10)
        Dim page As String = Check(frm, "chkPrInSessionCorrect", "chkIsSessionIntersect")
        Assert.Contains(">ПрактикаВСессию</td><td>Отклонение: 1<br />", page)
        Assert.Matches("СессияПлан: проводится в [^<]*2-й  сессиях?<br />СессияГрафик: отсутствует<br />", page)
        Assert.Matches(">ПересечениеСессий</td><td>[^<]*<br />Отклонение: 0<br />", page)
    End Sub
End Class
