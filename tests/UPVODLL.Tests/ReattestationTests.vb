Imports DevExpress.XtraGrid.Views.BandedGrid

''' <summary>
''' Переаттестация of an individual plan detailed by semesters, on a new plan made
''' through DialogNewPlan, saved and opened in a plan window as the start opens a file.
''' </summary>
Public Class ReattestationTests
    Inherits PlanWindows

    Private ReadOnly laid As New List(Of String)

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        ProtokolTests.Remove(laid)
    End Sub

    ''' <summary>The plan window shown (after its demo-mode notice) and its Переаттестация tab entered; the tab's grid.</summary>
    Private Shared Function EnterTab(frm As frnMain) As BandedGridView
        Dim tabs = CType(frm.Controls.Find("TabMain", True)(0), TabControl)
        Answering(Function()
                      frm.Show()
                      tabs.SelectedIndex = 0
                      Application.DoEvents()
                      tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = "Переаттестация")
                      Application.DoEvents()
                      Return True
                  End Function)
        Return frm.Designer.DReduceNew.Grid
    End Function

    ''' <summary>What the grid shows of each discipline: its rows' transfer, amounts, control, control transfer and mark.</summary>
    Private Shared Function Shown(grid As BandedGridView) As String()
        Return Enumerable.Range(0, grid.RowCount).Select(Function(h) grid.GetDataRow(h)).
            Select(Function(r) String.Join(" ", {"Name", "PzType", "ZETPereatt", "HoursPereatt", "ControlType", "PzTypeControl", "PzOcenka"}.Select(Function(c) Convert.ToString(r(c))))).
            OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>
    ''' The plan saved (behind the licence gate) and opened in a plan window; Титул: "Индивидуальный план", and Yes
    ''' to detailing the transfers by semesters and control forms; its Переаттестация tab entered. The window.
    ''' </summary>
    Private Function OpenedAsIndividualPlan(rup As CRUP) As frnMain
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim frm As frnMain = PlanWindow("&fopen" & file)
        Dim individual = CType(frm.Controls.Find("chkIndividPlan", True)(0), CheckBox)
        Answering(Function()
                      frm.Show()
                      individual.Checked = True
                      frm.chkIndividPlan_Click(individual, EventArgs.Empty)
                      Return True
                  End Function, Sub(f) f.DialogResult = DialogResult.Yes)
        EnterTab(frm)
        Return frm
    End Function

    <Fact>
    Public Sub TransfersEnteredInTheGrid_AreExportedListedInTheProtocolAndReopened()
        ' Four disciplines in semester 1 of a new bachelor plan: their credit units (work kind 50) or, for
        ' one counted without them, hours (1000), and a control form (1 exam, 2 test), as the plan file holds them.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        For Each d In {New Object() {"Математика", 50, 3, 1}, New Object() {"Физика", 50, 2, 2}, New Object() {"Физкультура", 1000, 72, 2}, New Object() {"Химия", 50, 2, 1}}
            rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, CStr(d(0)), True, 0, 0)
            rup.PlanDS.ПланыСтроки.FindByКод(rup.ModulPlan.ID_Disc).СчитатьБезЗЕТ = d(1) = 1000
            rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, CInt(d(1)), CDec(d(2)), 1, 1)
            Dim c = rup.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
            c.КодОбъекта = rup.ModulPlan.ID_Disc : c.КодВидаРаботы = CInt(d(3)) : c.КодТипаЧасов = 1
            c.Курс = 1 : c.Семестр = 1 : c.Сессия = 0 : c.Количество = 1 : c.Переаттестовано = False
            rup.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(c)
        Next
        Dim frm As frnMain = OpenedAsIndividualPlan(rup)
        rup = frm.myRUP
        Dim grid As BandedGridView = frm.Designer.DReduceNew.Grid
        Assert.True({"Imestr", "ControlType", "PzTypeControl"}.All(Function(c) grid.Columns(c).Visible))
        Assert.False(grid.Columns("IsSelect").Visible)

        ' The grid takes the focus (as a click into it does), then the transfers are chosen by their names
        ' in the cells' lists, as the list's choice sets the cell.
        Dim cells = frm.Controls.Find("ReduceGridControl", True)(0).Controls.OfType(Of DataGridView)().Single()
        frm.Activate()
        cells.Focus()
        Application.DoEvents()
        Dim row = Function(name As String) Enumerable.Range(0, grid.RowCount).Single(Function(h) Equals(grid.GetDataRow(h)("Name"), name))
        Dim choose = Sub(name As String, field As String, text As String)
                         Dim list = CType(CType(grid.Columns(field).ColumnEdit, Object).DataSource, DataTable)
                         grid.SetRowCellValue(row(name), field, list.Select("Name='" & text & "'")(0)("ID"))
                     End Sub
        choose("Математика", "PzType", "Перезачтено(полностью)")
        choose("Математика", "PzOcenka", "Отлично")
        choose("Физика", "PzType", "Переаттестовано(частично)")
        choose("Физика", "PzTypeControl", "Переаттестовано")
        choose("Физкультура", "PzType", "Перезачтено(частично)")
        ' Typed into the cells (the stand-in's DataGridView): Физкультура's hours, Физика's credit units
        ' in the cell's editor committed with Enter (the tab is not entered again, so nothing is refilled).
        Dim cell = Function(name As String, field As String) cells.Rows(grid.GetVisibleIndex(row(name))).Cells(cells.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is grid.Columns(field)).Index)
        cell("Физкультура", "HoursPereatt").Value = "36"
        cells.CurrentCell = cell("Физика", "ZETPereatt")
        Assert.True(cells.BeginEdit(True))
        cells.EditingControl.Text = "1"
        cells.EndEdit() ' as Enter does
        Application.DoEvents()

        ' Экспортировать информацию в План.
        Answering(Function()
                      CType(frm.Controls.Find("tsReduce", True)(0), ToolStrip).Items("tsbtSaveInfoReduse").PerformClick()
                      Return True
                  End Function)
        Dim untouched = rup.PlanDS.ПланыСтроки.Select("Дисциплина='Химия'")(0)
        Assert.Empty(rup.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & CStr(untouched("Код"))))
        Dim expected = {"Математика 1 3 108 1 1 5", "Физика 5 1 36 2 2 ", "Физкультура 4  36 2  ", "Химия    1  "}
        grid = EnterTab(frm)
        Assert.Equal(expected, Shown(grid))
        ' A row holds its semester's volume: what was transferred and what the plan still holds (Физкультура
        ' 36 hours and 36 left of its 72).
        Assert.Equal(72, CInt(grid.GetDataRow(row("Физкультура"))("HoursItogo")))
        Dim physics = rup.PlanDS.ПланыСтроки.Select("Дисциплина='Физика'")(0)
        Dim left = rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & CStr(physics("Код")) & " and КодВидаРаботы=50 and КодТипаЧасов=1 and Курс=1 and Семестр=1")(0)
        Assert.Equal(1 + CSng(left("Количество")), CSng(grid.GetDataRow(row("Физика"))("ZETExp")))

        ' The transfer-credit protocol (its general template): 4.1 перезачесть, 4.2 переаттестовать.
        ProtokolTests.PutGeneralTemplate(laid)
        Dim protocol As String = ""
        Answering(Function()
                      rup.CreateFReportProtokol()
                      Return True
                  End Function, Sub(f)
                                    protocol = String.Join(vbLf, f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                    f.Close()
                                End Sub)
        Dim part41 = protocol.Substring(protocol.IndexOf("4.1 "), protocol.IndexOf("4.2 ") - protocol.IndexOf("4.1 "))
        Dim part42 = protocol.Substring(protocol.IndexOf("4.2 "), protocol.IndexOf("Выписка") - protocol.IndexOf("4.2 "))
        Assert.Contains("Математика, 1 семестр | (3зет/108час) | Отлично", part41)
        Assert.Contains("Физкультура", part41)
        Assert.Contains("Физика, 1 семестр | (1зет/36час)", part42)
        Assert.DoesNotContain("Математика", part42)
        Assert.DoesNotContain("Химия", protocol)

        ' Saved (behind the licence gate) and opened again.
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Assert.Equal(expected, Shown(EnterTab(PlanWindow("&fopen" & file))))
    End Sub

    <Fact>
    Public Sub ControlOnlySemester_NumbersItsRowsFromOne()
        ' История without credit units, with an exam and a test in semester 1: the detailed grid gives it a
        ' row per control form, numbered 1 and 2 (a control chosen for a row looks its other rows up by it).
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "История", True, 0, 0)
        For Each kind In {1, 2}
            Dim c = rup.PlanDS.ПланыНовыеЧасы.NewПланыНовыеЧасыRow()
            c.КодОбъекта = rup.ModulPlan.ID_Disc : c.КодВидаРаботы = kind : c.КодТипаЧасов = 1
            c.Курс = 1 : c.Семестр = 1 : c.Сессия = 0 : c.Количество = 1 : c.Переаттестовано = False
            rup.PlanDS.ПланыНовыеЧасы.AddПланыНовыеЧасыRow(c)
        Next
        Dim grid As BandedGridView = OpenedAsIndividualPlan(rup).Designer.DReduceNew.Grid
        Dim numbers = Enumerable.Range(0, grid.RowCount).Select(Function(h) grid.GetDataRow(h)).
            Where(Function(r) Equals(r("Name"), "История")).Select(Function(r) Convert.ToString(r("Number"))).OrderBy(Function(n) n).ToArray()
        Assert.Equal({"1", "2"}, numbers)
    End Sub

    <Fact>
    Public Sub IndividualPlanTickedOnline_IsLinkedAsAnIndividualPlan()
        ' With the program online, "Индивидуальный план" ticked on a new plan (Yes to the detailing) records
        ' the plan's link as an individual plan (PreemInfo type 2, as the plan links list names it).
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim individual = CType(frm.Controls.Find("chkIndividPlan", True)(0), CheckBox)
        Dim constants = GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB")
        Try
            constants.SetValue(Nothing, False)
            Answering(Function()
                          frm.Show()
                          individual.Checked = True
                          frm.chkIndividPlan_Click(individual, EventArgs.Empty)
                          Return True
                      End Function, Sub(f) f.DialogResult = DialogResult.Yes)
        Finally
            constants.SetValue(Nothing, True)
        End Try
        Assert.Equal({2}, frm.myRUP.PlanDS.PreemInfo.Select(Function(r) r.Type).ToArray())
    End Sub
End Class
