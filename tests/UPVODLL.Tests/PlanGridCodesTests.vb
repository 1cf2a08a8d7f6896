''' <summary>
''' The plan grid's stored codes (the plan grid; з.е. typed into the grid): a new bachelor plan
''' made through DialogNewPlan in a plan window, values typed into its grid as a user types them.
''' </summary>
Public Class PlanGridCodesTests
    Inherits PlanWindows

    ''' <summary>The grid row of name typed into the empty row of the part.</summary>
    Private Shared Function Typed(frm As frnMain, part As DataRow, name As String) As DataRow
        Return frm.Designer.DPlanModule.MainGrid.GetDataRow(AddDiscipline(frm, part, name))
    End Function

    ''' <summary>A value typed into the row's cell of the plan grid.</summary>
    Private Shared Sub Enter(frm As frnMain, row As DataRow, column As String, value As Object)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        grid.SetRowCellValue(Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) Is row), grid.Columns(column), value)
    End Sub

    Private Shared Function Hours(rup As CRUP, row As DataRow, kind As Integer) As DataRow()
        Return rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & row("ID") & " and КодВидаРаботы=" & kind, "КодТипаЧасов")
    End Function

    <Fact>
    Public Sub CreditsTypedIntoTheGrid_ShowInTheRowAndSummary_AndTheSelfStudyHoursFollow()
        ' Математика in Б1's compulsory part: 3 з.е. in semester 1; 50 interactive and 40 practical-training hours of its
        ' self-study, then 1 з.е.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        Dim row As DataRow = Typed(frm, part, "Математика")
        Enter(frm, row, "ZET1", 3D)
        Assert.Equal(3D, CDec(row("ZET1")))
        Assert.Equal(108D, CDec(Assert.Single(Hours(rup, row, 107))("Количество")))

        ' Свод: the part's з.е. (Факт).
        frm.Designer.DPivotTbl.FillData()
        Dim fg = frm.Designer.DPivotTbl.Grid
        Dim fact As Integer = Enumerable.Range(0, fg.Cols).First(Function(c) fg.Cell(2, c).Text = "Факт")
        Dim line As Integer = Enumerable.Range(1, fg.Rows - 1).First(Function(r) fg.Cell(r, 1).Text = "Обязательная часть")
        Assert.Equal("3", fg.Cell(line, fact).Text)

        ' Fewer з.е. leave less self-study: its interactive and practical-training parts are cut to it and stored as such.
        Enter(frm, row, "ЧасовСРInter1", 50D)
        Enter(frm, row, "ЧасовСРPrPreparing1", 40D)
        Enter(frm, row, "ZET1", 1D)
        Assert.Equal({36D, 36D}, {CDec(row("ЧасовСРInter1")), CDec(row("ЧасовСРPrPreparing1"))})
        Assert.Equal({"1:36", "2:36", "5:36"}, Hours(rup, row, 107).Select(Function(h) h("КодТипаЧасов").ToString & ":" & CDec(h("Количество")).ToString).ToArray())
    End Sub

    <Fact>
    Public Sub RedactView_DisciplineSavedWithoutCode_GetsItsCodeWhenOpened()
        ' Математика in Б1's compulsory part of a plan in the Redact code view, saved without its code (as a plan saved
        ' elsewhere) and opened: the code is built again.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim row As DataRow = Typed(frm, CompulsoryPart(rup), "Математика")
        Dim code As String = row("Index")
        rup.PlanParamRow("TypeViewIndex") = 2
        rup.PlanDS.ПланыСтроки.FindByКод(row("ID"))("ДисциплинаКод") = DBNull.Value
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Assert.Equal(code, PlanWindow("&fopen" & file).myRUP.ModulPlan(1).Rows.Find(row("ID"))("Index"))
    End Sub

    <Fact>
    Public Sub PlanGrid_PracticeWeeksListedAndCreditsAndWeeksShownWhenOpened()
        ' Математика 3 з.е. in semester 1 and, in Б2, a practice of 3 з.е. in semester 2 (2 weeks): the Практики tab
        ' lists the practice's weeks. Saved without those weeks (as a plan saved elsewhere) and opened, the grid shows
        ' Математика's з.е. and the practice's weeks again.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Enter(frm, Typed(frm, rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0), "Математика"), "ZET1", 3D)
        Dim practice As DataRow = Typed(frm, rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=3")(0), "Учебная практика")
        Enter(frm, practice, "ZET2", 3D)
        frm.Designer.DPractice.FillData()
        Assert.Equal(1, frm.Designer.DPractice.Grid.DataRowCount)
        Dim listed As DataRow = frm.Designer.DPractice.Grid.GetDataRow(0)
        Assert.Equal({practice("ID"), 2}, {listed("КодОбъекта"), listed("Недель")})
        listed.Delete()
        Assert.True(Answering(Function() rup.SaveToFile(file)))

        Dim opened As CRUP = PlanWindow("&fopen" & file).myRUP
        Assert.Equal(3D, CDec(opened.ModulPlan.Item(1).Select("Name='Математика'")(0)("ZET1")))
        Assert.Equal(2, CInt(opened.ModulPlan.Item(1).Select("Name='Учебная практика'")(0)("Weeks2")))
    End Sub

    <Fact>
    Public Sub ModuleTotal_LeavesOutTheAlternativeNotChosen()
        ' An elective block (ТипОбъекта 5, as DialogNewAltBlock makes one) in Б1's compulsory part with two disciplines,
        ' the second an alternative not chosen (ВидОбъекта 3); 1 and 3 з.е. typed as the grid's ZETExp cell passes them on.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        rup.ModulPlan.AddNewObject(CLng(part("Код")), CInt(part("Код")), 0, rup.MyPlanRow.Код, 5, 1, 1, "Модуль", True, 0, 0)
        Dim m As DataRow = rup.ModulPlan.Item(1).Rows.Find(rup.ModulPlan.ID_Module)
        For Each d In {(1, 1D), (3, 3D)}
            rup.ModulPlan.AddNewObject(CLng(m("ID")), CInt(part("Код")), 0, rup.MyPlanRow.Код, 2, d.Item1, 2, "Дисциплина " & d.Item1, True, 0, 0)
            Dim row As DataRow = rup.ModulPlan.Item(2).Rows.Find(rup.ModulPlan.ID_Disc)
            row("ZETExp") = d.Item2
            rup.ModulPlan.ChangeZETExp(row)
        Next
        Assert.Equal(1D, CDec(m("ZETExp")))
        Assert.Equal(36D, CDec(m("HoursItogo")))
    End Sub

    <Fact>
    Public Sub ExamTypedIntoTheGrid_IsListedAndFoundByAComplexControl()
        ' Математика with an exam in semester 1 typed into the grid; Спец. -> Комплексные -> Добавить, exam, course 1,
        ' semester 1, "Отобразить формы контроля": that exam is listed under Математика and chosen; the tab entered
        ' again finds the exam in the plan.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim row As DataRow = Typed(frm, rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0), "Математика")
        Enter(frm, row, CType(rup.Plan.ControlsColl("1"), CControlType).ExtShortName, "1")
        Dim listed As Object = Nothing
        Answering(Function()
                      frm.Designer.DSpec.AddComplexFK()
                      Return True
                  End Function, Sub(f)
                                    Dim part = Function(name As String) f.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(f)
                                    If f.Name <> "dlgSpecCtrl" OrElse listed IsNot Nothing Then f.Close() : Return
                                    part("TypeCtrl").EditValue = 1
                                    CType(part("numC"), NumericUpDown).Value = 1
                                    CType(part("NumI"), NumericUpDown).Value = 1
                                    CType(part("tsbVisCtrl"), ToolStripItem).PerformClick()
                                    Dim walk As Action(Of Object) = Sub(level)
                                                                        For Each n As Object In level
                                                                            If TypeOf n.Tag Is SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow AndAlso Equals(n.Tag("КодОбъекта"), row("ID")) Then listed = n
                                                                            walk(n.Nodes)
                                                                        Next
                                                                    End Sub
                                    walk(part("tList").Nodes)
                                    If listed Is Nothing Then f.Close() : Return
                                    listed.Checked = True
                                    CType(part("bOK"), Button).PerformClick()
                                End Sub)
        Assert.NotNull(listed)
        frm.Designer.DSpec.FillData()
        Assert.False(CBool(Assert.Single(rup.PlanDS.Строки_КомплексныеФК.Select("КодСтроки=" & row("ID")))("IsError")))
    End Sub
End Class
