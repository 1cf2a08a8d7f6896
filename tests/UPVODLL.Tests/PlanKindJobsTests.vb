''' <summary>
''' Jobs that read the plan's kind (base of a СПО plan, programme, level) through SOLBEFEN.Global's codes, on
''' new plans made through DialogNewPlan in a plan window as the start makes it.
''' </summary>
Public Class PlanKindJobsTests
    Inherits PlanWindows

    Private Const Any As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic

    <Fact>
    Public Sub SPOPlanOn9Classes_OffersTheSOOProfile_AndTotalsItsBase()
        ' СПО with DialogNewPlan's preselected base 3 (основное общее образование); 78 hours of Русский язык in
        ' the СОО block and 120 of a discipline in the СГ cycle.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpSPO"))
        Dim rup As CRUP = frm.myRUP
        Assert.Equal(3, rup.MyPlanRow.КодБазы)
        rup.ModulPlan.Item(2).Select("Name='Русский язык' and IDBlock=-2")(0)("ЧасовИтого1") = 78D
        rup.ModulPlan.AddNewObject(-4, -4, 0, rup.MyPlanRow.Код, 2, 1, 1, "Основы философии", True, 0, 0)
        rup.ModulPlan.Item(1).Select("Name='Основы философии'")(0)("ЧасовИтого1") = 120D
        Answering(Function()
                      frm.Show() ' with the demo-mode notice of a program without a licence
                      Return True
                  End Function)
        ' Титул: the profile of the secondary general education it includes.
        Assert.True(frm.Controls.Find("lblSOOProfile", True)(0).Visible)
        Assert.True(frm.Controls.Find("cmbSOOProfile", True)(0).Visible)
        ' Структура ОП: the total row of the base, with the hours of both.
        CType(frm.Controls.Find("TabMain", True)(0), TabControl).SelectedTab = CType(frm.Controls.Find("tpOPStructure", True)(0), TabPage)
        Dim uc As Object = frm.Controls.Find("UcOOPStruct1", True)(0)
        Dim view = CType(uc.GetType().GetProperty("gvOPStructure", Any).GetValue(uc), DevExpress.XtraGrid.Views.Grid.GridView)
        Dim total = Enumerable.Range(0, view.RowCount).Select(Function(h) view.GetDataRow(h)).Single(Function(r) r IsNot Nothing AndAlso Equals(r("GroupId"), 1))
        Assert.StartsWith("на базе основного общего образования, включая получение среднего общего образования", CStr(total("Наименование")))
        Assert.Equal(198.0F, CSng(total("HoursInRUP")))
    End Sub

    <Fact>
    Public Sub SchoolPlanSchedule_PrintsItsTitle()
        ' A school plan's schedule has no exam sessions (code 3); its print preview still shows the schedule's title.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpOO"))
        Dim preview As String = ""
        Answering(Function()
                      frm.Designer.DGYP.Print(True, 0, "")
                      Return True
                  End Function, Sub(f)
                                    preview &= String.Concat(f.Controls.OfType(Of TextBox)().Select(Function(t) t.Text))
                                    f.Close()
                                End Sub)
        Assert.Contains("Календарный учебный график", preview)
    End Sub

    <Fact>
    Public Sub OpenFileDialog_TagsAPlanWithItsProgrammeKind()
        ' A СПО plan of programme 1 (базовая) and a bachelor plan of programme 3 (академ.), each chosen in the
        ' title, saved (behind the licence gate) in the program's folder; the open-file dialog's list of each
        ' level, the file clicked.
        Dim folder As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
        Dim files As New Dictionary(Of String, String)
        Try
            For Each p In {("rbSPO", NewPlan("tpSPO"), 1), ("rbeB", NewPlan("tpVO"), 3)}
                Dim frm As frnMain = PlanWindow("&new", p.Item2)
                Dim program As Object = frm.Controls.Find("ProgramEdit", True)(0)
                program.EditValue = p.Item3
                files(p.Item1) = IO.Path.Combine(folder, "upvodll_prog_" & Guid.NewGuid().ToString("N") & ".plx")
                Assert.True(Answering(Function() frm.myRUP.SaveToFile(files(p.Item1))))
            Next
            Dim tags As New List(Of String)
            Dim dlg As New DialogOpenFile()
            AddHandler dlg.Shown, Sub()
                                      Try
                                          CType(dlg.Controls.Find("rbPathUsers", True)(0), RadioButton).Checked = True
                                          For Each level In {"rbSPO", "rbeB"}
                                              CType(dlg.Controls.Find(level, True)(0), RadioButton).Checked = True
                                              CType(dlg.Controls.Find("ListViewFiles", True)(0), ListBox).SelectedItem = IO.Path.GetFileName(files(level))
                                              tags.Add(dlg.Controls.Find("lblEduType", True)(0).Text)
                                          Next
                                      Finally
                                          dlg.Close()
                                      End Try
                                  End Sub
            Answering(Function() dlg.ShowDialog(), Sub(f)
                                                       If f IsNot dlg Then f.Close()
                                                   End Sub)
            Assert.Equal({"", "Бакалавриат (академ. бакалавриат)"}, tags)
        Finally
            For Each f In files.Values
                IO.File.Delete(f)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ProfileChosenOnABachelorPlan_AsksAboutItsProfile()
        ' A bachelor plan of a direction with one profile; a discipline typed into the plan grid's Б1.В, then
        ' the profile chosen in the tool bar: the discipline, of no profile yet, is offered to it ("Да").
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        For Each oop In {(-1, "Информатика и вычислительная техника", CObj(DBNull.Value)), (-2, "Программное обеспечение", CObj(-1))}
            Dim row = rup.PlanDS.ООП.NewООПRow()
            row.Код = oop.Item1 : row.Шифр = "09.03.01" : row.Название = oop.Item2 : row("КодРодительскогоООП") = oop.Item3
            row.ТипГОСа = rup.OST : row("Квалификация") = rup.MyPlanRow("КодУровняОбразования")
            rup.PlanDS.ООП.AddООПRow(row)
        Next
        Dim code As Object = frm.Controls.Find("SpecCodeEdit", True)(0)
        Answering(Function()
                      code.EditValue = -1
                      Return True
                  End Function)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=3 and ТипОбъекта=2")(0)
        grid.SetRowCellValue(Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("IDPart"), part("Код")) AndAlso Equals(grid.GetDataRow(h)("Name"), "")), grid.Columns("Name"), "Программирование")
        Dim asked As New List(Of String)
        Dim profile As Object = frm.GetType().GetProperty("BarEditItemProfil", Any).GetValue(frm)
        Answering(Function()
                      profile.EditValue = -2
                      Return True
                  End Function, Sub(f)
                                    asked.Add(CStr(f.GetType().GetField("msgbox_text", Any).GetValue(f)))
                                    CType(f.AcceptButton, Button).PerformClick() ' its first button, Да
                                End Sub)
        Assert.Equal({"Дисциплины/Практики вариативных частей не относятся ни к какому профилю. Добавить их в выбранный профиль (в противном случае они будут удалены)?"}, asked)
        Assert.Equal(-2, rup.PlanDS.ПланыСтроки.Single(Function(r) r.Дисциплина = "Программирование").КодООП)
    End Sub

    <Fact>
    Public Sub SignatoriesOfAProfile_OneRemoved_MoveToTheActiveProfile()
        ' A bachelor plan with two signatories kept with it, one then removed (not yet saved); the profile
        ' settings' signatories made per profile (CTitle.ChangeSingsProfil): the other one moves to profile -2.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim signs As New List(Of SOLBEFEN.dsSOLBEFEN.ДолжЛица_ПланыRow)
        For i = 1 To 2
            Dim s = rup.PlanDS.ДолжЛица_Планы.NewДолжЛица_ПланыRow()
            s.КодПлана = rup.MyPlanRow.Код : s.Утвердил = True
            rup.PlanDS.ДолжЛица_Планы.AddДолжЛица_ПланыRow(s)
            signs.Add(s)
        Next
        rup.PlanDS.ДолжЛица_Планы.AcceptChanges()
        signs(0).Delete()
        rup.MyPlanRow("КодАктивногоООП") = -2
        rup.PlanParamRow.IsEqualsPersons = False
        rup.Title.ChangeSingsProfil()
        Assert.Equal(-2, signs(1).КодООП)
    End Sub

    <Fact>
    Public Sub NewElectiveBlockDialog_OffersTheModulesOfItsKindOfPart()
        ' A bachelor plan with a module in the variative part of Б1 and one in that of Б2; План → new block of
        ' disciplines/practices by choice: "в модуле" offers the discipline module for disciplines, the practice
        ' module for practices.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        For Each kind In {2, 3}
            Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=3 and ТипОбъекта=" & kind)(0)
            rup.ModulPlan.AddNewObject(CLng(part("Код")), CInt(part("Код")), 0, rup.MyPlanRow.Код, 1, 1, 1, "Модуль " & kind, True, 0, 0)
        Next
        Dim offered As New List(Of String())
        Dim ucPlan As Object = frm.Controls.Find("UcPlan1", True)(0)
        Answering(Function()
                      CType(ucPlan.GetType().GetProperty("tsbCreateNewBlockAltD", Any).GetValue(ucPlan), ToolStripItem).PerformClick()
                      Return True
                  End Function, Sub(f)
                                    For Each edit In {"LookUpEditModuls", "LookUpEditModulesPr"}
                                        Dim lookUp As Object = f.Controls.Find(edit, True)(0)
                                        Dim source = CType(lookUp.Properties.DataSource, DataView)
                                        offered.Add(source.Cast(Of DataRowView)().Select(Function(r) CStr(r("Дисциплина"))).ToArray())
                                    Next
                                    f.Close()
                                End Sub)
        Assert.Equal({New String() {"Модуль 2"}, New String() {"Модуль 3"}}, offered)
    End Sub

    <Fact>
    Public Sub PostgraduatePlanOf2022_WithAResearchTheme_OpensAgain()
        ' A postgraduate plan (ФГТ 2022): Научная деятельность typed into its block of the plan grid with 3 з.е. in
        ' semester 1 (a practice-like row, its weeks stored); План научной деятельности: a theme added to it for
        ' course 1, semester 1, 3 з.е. (dlgAddTheme, its period through dlgAddPeriod). Saved and opened, the plan
        ' window shows the theme; ИА has no ГЭК sub-tab, as no hours are of commission type 2.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbAsp"))
        Dim rup As CRUP = frm.myRUP
        Dim grid = frm.Designer.DPlanModule.MainGrid
        grid.SetRowCellValue(AddDiscipline(frm, rup.PlanDS.ПланыЦиклы.Select("СтарыйКод=8")(0), "Научная деятельность"), grid.Columns("ZET1"), 3D)
        EnterTab(frm, "tpNIRAsp")
        Dim tree = CType(frm.Controls.Find("tNIR", True)(0), DevExpress.XtraTreeList.TreeList)
        tree.FocusedNode = tree.FindNode(Function(n) TypeOf n.Tag Is NIRPlanItem)
        Dim click = Sub(owner As Object, item As String) CType(owner.GetType().GetProperty(item, Any).GetValue(owner), ToolStripItem).PerformClick()
        Dim answer As Action(Of Form) = Nothing
        answer = Sub(f)
                     Dim period = Application.OpenForms.OfType(Of dlgAddPeriod)().FirstOrDefault()
                     If period IsNot Nothing Then
                         Dim terms As Object = period.Controls.Find("chkCmbImestr", True)(0)
                         terms.Properties.Items(0).CheckState = CheckState.Checked
                         period.Controls.Find("txtZE", True)(0).Text = "3"
                         CType(period.AcceptButton, Button).PerformClick()
                     ElseIf TypeOf f Is dlgAddTheme Then
                         f.Controls.Find("txtTheme", True)(0).Text = "Обзор литературы"
                         ' Its period dialog, shown from this answer, is answered by a timer of its own.
                         Answering(Function()
                                       click(f, "tsbAdd")
                                       Return True
                                   End Function, answer)
                         CType(f.AcceptButton, Button).PerformClick()
                     Else
                         f.Close()
                     End If
                 End Sub
        Answering(Function()
                      click(frm.Controls.Find("UcNIRAsp1", True)(0), "tsbAdd")
                      Return True
                  End Function, answer)
        Assert.True(Answering(Function() rup.SaveToFile(file)))

        Dim opened As frnMain = PlanWindow("&fopen" & file)
        EnterTab(opened, "tpNIRAsp")
        Dim theme = CType(opened.Controls.Find("tNIR", True)(0), DevExpress.XtraTreeList.TreeList).FindNode(Function(n) TypeOf n.Tag Is NIRComponent)
        Assert.Equal({"Обзор литературы", "3"}, {theme.GetDisplayText("Name"), theme.GetDisplayText("ZE")})
        Assert.Equal({"tpIGA_GAK"}, CType(opened.Controls.Find("TabIGA", True)(0), TabControl).TabPages.Cast(Of TabPage)().Select(Function(p) p.Name))
    End Sub
End Class
