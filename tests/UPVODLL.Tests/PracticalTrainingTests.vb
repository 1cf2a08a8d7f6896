''' <summary>
''' Practical training and interactive/electronic hours on new plans: the tab Практ. подготовка, эл. часы
''' lists the plan's disciplines with their з.е. and keeps the hours typed there; the practical-training dialog
''' (frmPrPreparingHours) and the interactive/electronic distribution (frmElectInterHours) write their hours into the plan and its grid.
''' </summary>
Public Class PracticalTrainingTests
    Inherits PlanWindows

    ''' <summary>The plan window shown, its tab Практ. подготовка entered and "Отобразить все строки" clicked; the tab's grid.</summary>
    Private Shared Function PracticalTrainingTab(frm As frnMain) As DevExpress.XtraGrid.Views.Grid.GridView
        EnterTab(frm, "tpPrPreparing")
        TabBar(frm).Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Отобразить все строки").PerformClick()
        Return frm.Designer.DPrPreparing.Grid
    End Function

    ''' <summary>The tab's tool bar.</summary>
    Private Shared Function TabBar(frm As frnMain) As ToolStrip
        Return frm.Controls.Find("UcPrPrepHours1", True)(0).Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.OfType(Of ToolStrip)()).Single()
    End Function

    ''' <summary>A kind of work ticked in a dialog's grid with a value in its value column.</summary>
    Private Shared Sub Tick(f As Form, gridControl As String, kind As Integer, column As String, value As Object)
        Dim control As Object = f.Controls.Find(gridControl, True)(0)
        Dim view As Object = control.MainView
        Dim handle As Integer = Enumerable.Range(0, view.RowCount).First(Function(h) Equals(view.GetDataRow(h)("ID"), kind))
        view.SetRowCellValue(handle, view.Columns("IsSelect"), True)
        view.SetRowCellValue(handle, view.Columns(column), value)
    End Sub

    ''' <summary>Математика typed into Б1.О of the plan grid with 72 hours, 36 of them lectures, in semester 1; its row's handle.</summary>
    Private Shared Function Mathematics(frm As frnMain) As Integer
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim h As Integer = AddDiscipline(frm, CompulsoryPart(frm.myRUP), "Математика")
        grid.SetRowCellValue(h, grid.Columns("ЧасовИтого1"), 72D)
        grid.SetRowCellValue(h, grid.Columns("Лек1"), 36D)
        Return h
    End Function

    Private Shared Function Hours(rup As CRUP, id As Object, kind As Integer, type As Integer, course As Integer, semester As Integer) As Decimal
        Dim sum As Object = rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & CStr(id) & " and КодВидаРаботы=" & kind & " and КодТипаЧасов=" & type & " and Курс=" & course & " and Семестр=" & semester)
        Return If(IsDBNull(sum), 0D, CDec(sum))
    End Function

    <Fact>
    Public Sub PracticalTrainingTab_ListsTheDisciplinesWithTheirCreditsAndKeepsTheHoursTyped()
        ' A bachelor plan: Математика with 72 hours, 36 of them lectures, typed into the plan grid in semester 1, and 2 з.е.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim h As Integer = Mathematics(frm)
        Dim id As Object = grid.GetDataRow(h)("ID")
        rup.ModulPlan.UpdateZET(CInt(id), 2D, 1, 1)

        ' The tab lists it with its з.е. and hours; 50 practical-training hours of lectures are held at the 36 planned, 8 electronic kept.
        Dim tab = PracticalTrainingTab(frm)
        Dim t As Integer = Enumerable.Range(0, tab.RowCount).Single(Function(r) tab.GetDataRow(r) IsNot Nothing AndAlso Equals(tab.GetDataRow(r)("Name"), "Математика"))
        Assert.Equal(New Object() {2.0F, 72}, New Object() {tab.GetDataRow(t)("ZET"), tab.GetDataRow(t)("Hours")})
        tab.SetRowCellValue(t, tab.Columns("ЛекPrPreparing"), 50D)
        tab.SetRowCellValue(t, tab.Columns("ЛекDist"), 8D)
        Assert.Equal({36D, 8D}, {Hours(rup, id, 101, 5, 1, 1), Hours(rup, id, 101, 4, 1, 1)})
        Assert.Equal({36D, 8D}, {CDec(grid.GetDataRow(h)("ЛекPrPreparing1")), CDec(grid.GetDataRow(h)("ЛекDist1"))})
        ' Its tool bar names the hour kinds shown.
        Assert.Equal("Практическая подготовка", TabBar(frm).Items.OfType(Of ToolStripTextBox)().Single().Text)

        ' Saved and opened again: the plan holds them.
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim opened As DataRow = PlanWindow("&fopen" & file).myRUP.ModulPlan.Item(1).Select("Name='Математика'")(0)
        Assert.Equal({36D, 8D}, {CDec(opened("ЛекPrPreparing1")), CDec(opened("ЛекDist1"))})
    End Sub

    <Fact>
    Public Sub PracticalTrainingDialog_PutsItsHoursIntoTheDisciplinesPracticesNIRAndGIA()
        ' A postgraduate plan (its dialog shows the NIR group): a practice with 108 hours of self-study, an NIR with 216 and
        ' a GIA row with 72, in semester 2 of course 1; Математика typed into 2.1 of the plan grid with 36 hours of lectures in semester 1.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbAsp"))
        Dim rup As CRUP = frm.myRUP
        Dim ids As New List(Of Integer)
        For Each made In {({2002, 3, 7, 108}), ({1001, 3, 8, 216}), ({3000, 6, 0, 72})}
            Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("Номер=" & made(0))(0)
            rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, made(1), 1, 1, "Объект " & made(0), True, 0, 0)
            If made(2) > 0 Then rup.PlanDS.ПланыСтроки.FindByКод(rup.ModulPlan.ID_Disc).ВидПрактики = made(2)
            rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, 107, made(3), 1, 2)
            ids.Add(rup.ModulPlan.ID_Disc)
        Next
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim h As Integer = AddDiscipline(frm, rup.PlanDS.ПланыЦиклы.Select("Номер=2001")(0), "Математика")
        grid.SetRowCellValue(h, grid.Columns("Лек1"), 36D)
        Dim id As Object = grid.GetDataRow(h)("ID")

        ' The dialog: lectures at 50% for disciplines; self-study at 50% for practices, 100% for NIR, 25% for GIA; OK.
        PlanCommand(frm, "tsbtPrPreparingHours", Sub(f)
                                                     If f.Name <> "frmPrPreparingHours" Then f.Close() : Return
                                                     Tick(f, "GridControlDiscPrPreparing", 101, "PrPreparingPercent", 50)
                                                     Tick(f, "GridControlPractPrPreparing", 107, "PrPreparingPercent", 50)
                                                     Tick(f, "GridControlNIRPrPreparing", 107, "PrPreparingPercent", 100)
                                                     Tick(f, "GridControlGIAPrPreparing", 107, "PrPreparingPercent", 25)
                                                     CType(f.Controls.Find("bOK", True)(0), Button).PerformClick()
                                                 End Sub)
        Dim expected = {54D, 216D, 18D}
        Assert.Equal(expected, ids.Select(Function(i) Hours(rup, i, 107, 5, 1, 2)))
        Assert.Equal(expected, ids.Select(Function(i) CDec(rup.ModulPlan.Item(1).Select("ID=" & i)(0)("ЧасовСРPrPreparing2"))))
        Assert.Equal({18D, 18D}, {Hours(rup, id, 101, 5, 1, 1), CDec(grid.GetDataRow(h)("ЛекPrPreparing1"))})
    End Sub

    <Fact>
    Public Sub InteractiveAndElectronicHours_AreDistributedOverTheDisciplines()
        ' A bachelor plan: Математика with 72 hours, 36 of them lectures (so 36 of self-study), typed into the plan grid in semester 1.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim h As Integer = Mathematics(frm)
        Dim id As Object = grid.GetDataRow(h)("ID")

        ' The dialog: interactive hours by percent, lectures and self-study at 50%; electronic hours fixed, 10 of lectures; OK.
        PlanCommand(frm, "tsbtInterElectHours", Sub(f)
                                                    If f.Name <> "frmElectInterHours" Then f.Close() : Return
                                                    Dim byPercent As Object = f.Controls.Find("chkPercentInterEdit", True)(0), byHours As Object = f.Controls.Find("chkHoursElectEdit", True)(0)
                                                    byPercent.Checked = True
                                                    Tick(f, "GridControlPInter", 101, "InterPercent", 50)
                                                    Tick(f, "GridControlPInter", 107, "InterPercent", 50)
                                                    byHours.Checked = True
                                                    Tick(f, "GridControlHElect", 101, "ElectHours", 10)
                                                    CType(f.Controls.Find("bOK", True)(0), Button).PerformClick()
                                                End Sub)
        Assert.Equal({18D, 18D, 10D}, {Hours(rup, id, 101, 2, 1, 1), Hours(rup, id, 107, 2, 1, 1), Hours(rup, id, 101, 4, 1, 1)})
        Assert.Equal({18D, 18D, 10D}, {CDec(grid.GetDataRow(h)("ЛекInter1")), CDec(grid.GetDataRow(h)("ЧасовСРInter1")), CDec(grid.GetDataRow(h)("ЛекDist1"))})
    End Sub
End Class
