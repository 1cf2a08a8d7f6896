''' <summary>
''' The schedule (График tab, CGDGyp): a click inside a course's week cell, a merged block of the week's parts,
''' selects the whole block, so that the symbol inserted on the selection (InsertSymbolInCells) marks the week;
''' a session's start typed into the sessions grid moves past the previous session.
''' </summary>
Public Class ScheduleClickTests

    <Fact>
    Public Sub ClickInWeekCell_ThenSymbol_MarksTheWeek()
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetField("file_name").SetValue(Nothing, "&new")
        Using frm As frnMain = Answering(Function() New frnMain(True), Sub(f) CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick())
            PlanWindows.EnterTab(frm, "График")
            Dim schedule As CGDGyp = frm.Designer.DGYP
            Dim g As FlexCell.Grid = schedule.Grid
            ' The third week of the first course: the block below the course's first row (tagged course, term, week).
            Dim first As Integer = Enumerable.Range(0, g.Rows).First(Function(r) CStr(g.Cell(r, g.Cols - 1).Tag) <> "" AndAlso schedule.GetCourseInTag(g.Cell(r, g.Cols - 1).Tag) = 1)
            Dim col As Integer = Enumerable.Range(0, g.Cols).Where(Function(c) CStr(g.Cell(first, c).Tag) <> "").ElementAt(2)
            Dim rows = Enumerable.Range(first, g.Rows - first).TakeWhile(Function(r) g.Cell(r, col).Row = g.Cell(first, col).Row).ToList()
            Assert.True(rows.Count > 1, "the week cell is a merged block")

            ' A left click in the middle of the block, where the grid's own mouse handling gets it.
            Dim x As Integer = Enumerable.Range(0, col).Where(Function(c) g.Column(c).Visible).Sum(Function(c) g.Column(c).Width) + 3
            Dim y As Integer = Enumerable.Range(0, first).Where(Function(r) g.Row(r).Visible).Sum(Function(r) g.Row(r).Height) +
                               rows.Where(Function(r) g.Row(r).Visible).Sum(Function(r) g.Row(r).Height) \ 2
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})

            schedule.InsertSymbolInCells(3) ' Э, as the key E and the tool button do
            Assert.Equal("Э", g.Cell(first, col).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SessionStartTypedOnThePreviousSessionsLastDay_MovesToTheNextDay()
        ' An extramural plan: course 1's first session runs 10 days; the second's start is typed as that session's last day.
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetField("file_name").SetValue(Nothing, "&new")
        Using frm As frnMain = Answering(Function() New frnMain(True), PlanWindows.NewPlan("tpVO", "rbZ_VO"))
            Dim rup As CRUP = frm.myRUP
            Dim start As Date = CDate(rup.PlanDS.ПланыГрафикиЯчейки.Select("Курс=1", "НомерНедели")(0)("DateElementGYP")).AddDays(14)
            rup.ModulPlan.UpdateBeginSession(1, 1, start) : rup.ModulPlan.UpdatePeriodSession(1, 1, 10)
            Dim schedule As CGDGyp = frm.Designer.DGYP
            Dim any = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim g = CType(GetType(CGDGyp).GetProperty("fGridSession", any).GetValue(schedule), FlexCell.Grid)
            ' Course 1, session 2: its start date in row 3 of its first column (3).
            g.Cell(3, 3).Text = CStr(start.AddDays(9))
            GetType(CGDGyp).GetMethod("fGridSession_CellChange", any).Invoke(schedule, {g, New FlexCell.Grid.CellChangeEventArgs(3, 3)})
            Assert.Equal(start.AddDays(10), CDate(rup.PlanDS.Заезды.Select("Курс=1 and Сессия=2").Single()("ДатаНачала")))
        End Using
    End Sub
End Class
