Imports SOLBEFEN

''' <summary>
''' Plan-editor jobs that rest on SOLBEFEN.Global's codes: new plans made through DialogNewPlan in a
''' plan window (offline, as the start makes it), then the editor's own commands.
''' </summary>
Public Class EnumCodeJobsTests
    Inherits PlanWindows

    ''' <summary>Clicks a bar item of owner (a command of the window's menus and tool bars).</summary>
    Private Shared Sub ClickItem(owner As Object, name As String)
        Dim item As Object = owner.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(owner)
        item.GetType().GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(item, {Nothing})
    End Sub

    <Fact>
    Public Sub DepartmentCard_ListsThePlansObjectsByKind()
        ' Кафедры tab, a department focused, Карточка кафедры: the dialog lists the plan's named rows of
        ' the kinds it ticks by default (disciplines, practices, control, GIA).
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        ' A discipline and a practice in their parts of the plan, as CPlanModule adds an object.
        For Each kind In {2, 3}
            Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипОбъекта=" & kind & " and Факультативы=false")(0)
            rup.ModulPlan.AddNewObject(CLng(part("Код")), CInt(part("Код")), 0, rup.MyPlanRow.Код, kind, 1, 1, "Объект " & kind, True, 0, 0)
        Next
        Dim kaf = rup.PlanDS.Кафедры.NewКафедрыRow()
        kaf.Код = rup.PlanDS.Кафедры.Rows.Count + 1 : kaf.Номер = kaf.Код : kaf.Название = "Кафедра"
        rup.PlanDS.Кафедры.AddКафедрыRow(kaf)
        Dim ucKaf = frm.Controls.Find("UcKaf1", True)(0)
        Dim grid = CType(ucKaf.GetType().GetProperty("GridKafedry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(ucKaf), DevExpress.XtraGrid.Views.Grid.GridView)
        grid.FocusedRowHandle = grid.RowCount - 1
        Dim listed As DataView = Nothing
        Answering(Function()
                      ClickItem(ucKaf, "bbiCardKaf")
                      Return True
                  End Function, Sub(f)
                                    Dim g = CType(f.GetType().GetProperty("GridObjectList", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(f), DevExpress.XtraGrid.Views.Grid.GridView)
                                    listed = CType(g.GridControl.DataSource, DataView)
                                    f.Close()
                                End Sub)
        Dim expected = rup.PlanDS.ПланыСтроки.Select("Дисциплина<>'' and ТипОбъекта in (2, 3, 4, 6)").Length
        Assert.Equal(2, expected)
        Assert.Equal(expected, listed.Count)
    End Sub

    <Fact>
    Public Sub Parameters_ShowAndSaveTheTitlePageSettingsUnderTheirTab()
        ' A double click on the plan title's document name (ParamEdit("sUPlanName")) opens Сервис -> Параметры
        ' on the tab that holds it; a new name there is applied and read back from the parameters file.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim ini As String = CStr(GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetMethod("CorPath").Invoke(Nothing, {"Dat\Param.ini"}))
        Dim before As Byte() = If(IO.File.Exists(ini), IO.File.ReadAllBytes(ini), Nothing)
        Dim madeDat As Boolean = Not IO.Directory.Exists(IO.Path.GetDirectoryName(ini))
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ini)) ' the installed program's Dat folder
        Dim tab As String = "", titleKeys As New List(Of String), pathKeys As New List(Of String)
        Try
            Answering(Function()
                          Dim label = frm.Controls.Find("LabelUPNameAsDoc", True)(0)
                          label.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(label, {EventArgs.Empty})
                          Return True
                      End Function, Sub(f)
                                        tab = CType(f.Controls.Find("TabMainStng", True)(0), TabControl).SelectedTab.Text
                                        For Each g In {("gridMain", titleKeys), ("gridPath", pathKeys)}
                                            Dim grid = CType(f.Controls.Find(g.Item1, True)(0), FlexCell.Grid)
                                            For r = 1 To grid.Rows - 1
                                                g.Item2.Add(grid.Cell(r, 4).Text)
                                                If grid.Cell(r, 4).Text = "sUPlanName" Then grid.Cell(r, 2).Text = "Plan test"
                                            Next
                                        Next
                                        CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                    End Sub)
            Assert.Equal("Общее", tab)
            Assert.Contains("sUPlanName", titleKeys)
            Assert.Contains("sMinisterstvo", titleKeys)
            Assert.DoesNotContain("sRector", titleKeys)
            Assert.Equal({"sUOPath", "sNetPath", "sRezPostPath", "sUpdatePath", "sSQLServerName"}, pathKeys)
            Dim read As New CParamMng(frm.myRUP)
            read.LoadParam({[Global].PARAM_TYPE.PARAM_TITLE})
            Assert.Equal("Plan test", read("sUPlanName").Value)
        Finally
            If before Is Nothing Then IO.File.Delete(ini) Else IO.File.WriteAllBytes(ini, before)
            If madeDat Then IO.Directory.Delete(IO.Path.GetDirectoryName(ini))
        End Try
    End Sub

    <Fact>
    Public Sub NewExtramuralBachelorPlan_Opens()
        ' ВО, bachelor, заочная: the plan's grid (CRUP.CreateColumnsExpression) and window are built; a practice's
        ' total hours come from its semester columns, as its part is of the kinds summed by year.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbZ_VO"))
        Dim rup As CRUP = frm.myRUP
        Assert.True(rup.CountS > 0)
        Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипОбъекта=3")(0)
        rup.ModulPlan.AddNewObject(CLng(part("Код")), CInt(part("Код")), 0, rup.MyPlanRow.Код, 3, 1, 1, "Практика", True, 0, 0)
        Dim row As DataRow = rup.ModulPlan.Item(1).Select("Name='Практика'")(0)
        row("ЧасовИтого2") = 108D
        Assert.Equal(108D, CDec(row("HPlanItogo")))
    End Sub

    <Fact>
    Public Sub CourseWork_ShowsInКурсовые_AfterSaveAndReopen()
        ' Plan grid: a discipline typed into the empty row of Б1's compulsory part, КР in semester 3; the
        ' Курсовые tab lists it; saved (behind the licence gate) and opened, it lists it again.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("IDPart"), part("Код")) AndAlso Equals(grid.GetDataRow(h)("Name"), ""))
        grid.SetRowCellValue(handle, grid.Columns("Name"), "Математика")
        handle = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("Name"), "Математика"))
        grid.SetRowCellValue(handle, grid.Columns(CType(rup.Plan.ControlsColl("5"), CControlType).ExtShortName), "3")
        Dim listed = Function(f As frnMain) As DataRowView()
                         f.Designer.DKP.FillData()
                         Return CType(f.Designer.DKP.Grid.GridControl.DataSource, DataView).Cast(Of DataRowView)().ToArray()
                     End Function
        Assert.Single(listed(frm))
        Assert.True(Answering(Function() rup.SaveToFile(file)))

        ' Empty shares are dropped on save; opening the plan makes that of the course work again.
        Dim opened = listed(PlanWindow("&fopen" & file))
        Assert.Single(opened)
        Assert.Equal(5, CInt(opened(0)("КодВидаРаботы")))
    End Sub
End Class
