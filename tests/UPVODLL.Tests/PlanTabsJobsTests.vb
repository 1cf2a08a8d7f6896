''' <summary>
''' The tabs of a new higher-education plan (DialogNewPlan's defaults: bachelor, full-time) in its plan window:
''' disciplines typed into the plan grid get their indexes, the grid shows the blocks in order with their parts,
''' the course tab lists the disciplines, and the schedule's summary shows the theory weeks of each course.
''' </summary>
Public Class PlanTabsJobsTests
    Inherits PlanWindows

    Private Function NewBachelorPlan() As frnMain
        Return PlanWindow("&new", AddressOf CreateBachelorPlan)
    End Function

    <Fact>
    Public Sub TwoDisciplinesAddedToAPart_GetTheirOwnIndexes()
        Dim frm As frnMain = NewBachelorPlan()
        Dim part As DataRow = CompulsoryPart(frm.myRUP)
        AddDiscipline(frm, part, "Математика")
        AddDiscipline(frm, part, "Физика")
        Dim rows = frm.myRUP.PlanDS.ПланыСтроки.Select("КодБлока=" & CStr(part("Код")) & " and Дисциплина<>''", "Номер")
        Assert.Equal({"Б1.О.01", "Б1.О.02"}, rows.Select(Function(r) CStr(r("ДисциплинаКод"))).ToArray())
    End Sub

    <Fact>
    Public Sub PlanGrid_ShowsTheBlocksInOrderAndLabelsTheirParts()
        Dim frm As frnMain = NewBachelorPlan()
        Dim rup As CRUP = frm.myRUP
        Dim grid = frm.Designer.DPlanModule.MainGrid
        ' The grid's rows in their shown order, each by the block it stands in.
        Dim blocks = Enumerable.Range(0, grid.RowCount).Select(Function(h) grid.GetDataRow(h)).Where(Function(r) r IsNot Nothing) _
            .Select(Function(r) CStr(rup.PlanDS.ПланыЦиклы.FindByКод(CInt(r("IDBlock"))).Идентификатор)).Distinct().ToArray()
        Assert.Equal({"Б1", "Б2", "Б3", "ФТД"}, blocks)
        ' The group rows of Б1's two parts show the parts' names.
        Dim texts As New List(Of String)
        Dim g As Integer = -1
        While grid.IsGroupRow(g)
            texts.Add(grid.GetGroupRowDisplayText(g))
            g -= 1
        End While
        For Each part As DataRow In rup.PlanDS.ПланыЦиклы.Select("КодРодителя=" & CStr(CompulsoryPart(rup)("КодРодителя")))
            Assert.Contains(texts, Function(t) t.Contains(CStr(part("Цикл"))))
        Next
    End Sub

    <Fact>
    Public Sub CourseTab_ListsTheDisciplinesOfTheCourse()
        ' A discipline of Б1.О with 72 hours of the plan's first kind of work in semester 1, as typed into the plan grid.
        Dim frm As frnMain = NewBachelorPlan()
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = AddDiscipline(frm, CompulsoryPart(frm.myRUP), "Математика")
        grid.SetRowCellValue(handle, grid.Columns(CType(frm.myRUP.Plan.CollVZ(1), cVidZan).AttrH & "1"), 72D)

        ' The course tab entered in the plan window shows course 1: its disciplines follow the header "ДИСЦИПЛИНЫ (МОДУЛИ)".
        EnterTab(frm, "Курс")
        Dim fg = frm.Designer.DCourse.Grid
        Dim header As Integer = Enumerable.Range(0, fg.Rows).First(Function(r) Enumerable.Range(0, fg.Cols).Any(Function(c) fg.Cell(r, c).Text = "ДИСЦИПЛИНЫ (МОДУЛИ)"))
        Assert.Contains(Enumerable.Range(header + 1, fg.Rows - header - 1), Function(r) fg.Row(r).Visible AndAlso Enumerable.Range(0, fg.Cols).Any(Function(c) fg.Cell(r, c).Text = "Математика"))
    End Sub

    <Fact>
    Public Sub ScheduleSummary_ShowsTheTheoryWeeksOfEachCourse()
        ' A new plan's schedule is all theory: its summary's theory row shows each course's weeks, as its total row does.
        Dim frm As frnMain = NewBachelorPlan()
        frm.Designer.DGYP.FillPivotTable()
        Dim fg = frm.Designer.DGYP.GridPivotTbl
        Dim theory As Integer = Enumerable.Range(0, fg.Rows).First(Function(r) fg.Cell(r, 1).Tag = "1")
        Dim total As Integer = Enumerable.Range(0, fg.Rows).First(Function(r) fg.Cell(r, 1).Text = "Итого")
        Dim courses = Enumerable.Range(3, fg.Cols - 3).Where(Function(c) fg.Cell(total, c).Text <> "").ToList()
        Assert.Equal(4 * 3 + 1, courses.Count)
        Assert.Equal(courses.Select(Function(c) fg.Cell(total, c).Text), courses.Select(Function(c) fg.Cell(theory, c).Text))
    End Sub
End Class
