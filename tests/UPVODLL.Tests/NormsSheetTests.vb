''' <summary>
''' The Нормы tab of a part-time plan: its table Контроль часов, a row a course and the row Итого.
''' </summary>
Public Class NormsSheetTests
    Inherits PlanWindows

    <Fact>
    Public Sub FractionalClassroomHours_AreKept_InTheTotalRow()
        ' A new заочная bachelor plan; Математика with 4.5 lecture hours in course 1's first session, saved and opened.
        Dim rup As CRUP = PlanWindow("&new", NewPlan("tpVO", "rbZ_VO")).myRUP
        Dim part As DataRow = CompulsoryPart(rup)
        rup.ModulPlan.AddNewObject(CLng(part("Код")), CInt(part("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
        rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, 101, 4.5D, 1, 1, 1, True)
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim frm As frnMain = PlanWindow("&fopen" & file)
        EnterTab(frm, "Нормы")

        Dim g = CType(frm.Controls.Find("gridNorms", True)(0), FlexCell.Grid)
        Dim total As Integer = Enumerable.Range(0, g.Rows).First(Function(r) g.Cell(r, 1).Text = "Итого")
        Dim hours As Integer = Enumerable.Range(3, total - 3).Sum(Function(r) g.Cell(r, 7).IntegerValue)
        ' Classroom hours by plan (column 8) in all, and Контроль (9): the remaining hours less them.
        Assert.Equal({CStr(4.5F), CStr(hours - 4.5F)}, {g.Cell(total, 8).Text, g.Cell(total, 9).Text})
    End Sub
End Class
