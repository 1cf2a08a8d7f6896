''' <summary>
''' Jobs on new and opened plans of the plan editor: each starts from a plan window (frnMain)
''' as the start makes it for a new plan or a plan file, and runs the command's own code to its result.
''' </summary>
Public Class NewAndOpenedPlanTests
    Inherits PlanWindows

    Private Const Any As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic

    ''' <summary>A member of a form that the form keeps to itself (its controls, bar items).</summary>
    Private Shared Function Part(owner As Form, name As String) As Object
        Return owner.GetType().GetProperty(name, Any).GetValue(owner)
    End Function

    ''' <summary>A bar item (menu command) of a form clicked.</summary>
    Private Shared Function ClickItem(owner As Form, item As String) As Object
        Dim bar As Object = Part(owner, item)
        Return bar.GetType().GetMethod("OnClick", Any).Invoke(bar, {Nothing})
    End Function

    ''' <summary>The plan window shown, then its menu item clicked; each dialog it shows goes to answer, which returns whether it handled it. The titles of other forms (messages) are returned.</summary>
    Private Shared Function Click(frm As frnMain, item As String, answer As Func(Of Form, Boolean)) As List(Of String)
        Answering(Function()
                      frm.Show() ' with the demo-mode notice of a program without a licence
                      Return True
                  End Function)
        Dim others As New List(Of String)
        Answering(Function() ClickItem(frm, item), Sub(f)
                                                       If answer(f) Then Return
                                                       others.Add(f.Text)
                                                       f.Close()
                                                   End Sub)
        Return others
    End Function

    <Fact>
    Public Sub PlanSettings_SavedOnOK()
        ' Сервис → Настройки для плана on a new plan: "distinct practices in sessions" checked, OK.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim shown = Click(frm, "bbiOptionsPlan", Function(f)
                                                     If f.Name <> "DialogPlanSettings" Then Return False
                                                     Dim diff As Object = f.Controls.Find("chkDiffPrInSes", True)(0)
                                                     diff.Checked = True
                                                     CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                                     Return True
                                                 End Function)
        Assert.Empty(shown)
        Assert.True(frm.myRUP.PlanParamRow.DifPrInSes)
    End Sub

    <Fact>
    Public Sub PartTimePlan_MadeFromAFullTimeOne_HoldsItsHours()
        ' A full-time bachelor plan with 72 hours of its first kind of work in semester 1 of one discipline,
        ' saved and opened; Сервис → Создать план очно-заочной ф.о. (behind the licence gate: its dialog), OK.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        Dim work As cVidZan = CType(rup.Plan.CollVZ(1), cVidZan)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
        rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, work.ID, 72D, 1, 1)
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim frm As frnMain = PlanWindow("&fopen" & file)

        Dim dlg As New frmParamForPlanOZ(frm)
        Answering(Function() dlg.ShowDialog(), Sub(f)
                                                   If f Is dlg Then CType(f.Controls.Find("btnOk", True)(0), Button).PerformClick() Else f.Close()
                                               End Sub)
        windows.Add(dlg.FFormMainNew)
        Dim made As CRUP = dlg.FFormMainNew.myRUP
        Assert.Equal(3, made.FormType)
        Dim row As DataRow = made.PlanDS.ПланыСтроки.Select("Дисциплина='Математика'")(0)
        Assert.NotEmpty(made.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & CStr(row("Код")) & " and КодВидаРаботы=" & work.ID & " and Количество>0"))
    End Sub

    <Fact>
    Public Sub PlanWithAPractice_Opened_ListsItOnThePracticeTab()
        ' A practice in the basic part of the practice block (Б2) of a new bachelor plan, 2 weeks in
        ' semester 2, saved; the plan opened and its Практики tab entered.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("Номер=2001")(0)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 3, 1, 1, "Учебная практика", True, 0, 0)
        rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, 51, 2D, 1, 2)
        Assert.True(Answering(Function() rup.SaveToFile(file)))

        Dim frm As frnMain = PlanWindow("&fopen" & file)
        Answering(Function()
                      frm.Show()
                      Return True
                  End Function)
        Dim tabs = CType(frm.Controls.Find("TabMain", True)(0), TabControl)
        Answering(Function()
                      tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = "Практики")
                      Application.DoEvents()
                      Return True
                  End Function)
        Dim listed As DataRow = frm.Designer.DPractice.Grid.GetDataRow(0)
        Assert.Equal("Учебная практика", frm.myRUP.PlanDS.ПланыСтроки.FindByКод(CInt(listed("КодОбъекта"))).Дисциплина)
    End Sub

    <Fact>
    Public Sub DepartmentList_AddsRefusesADuplicateNameAndMarksReorganised()
        ' Титул → Редактор списка кафедр (DialogKafList) on a new plan: two departments added, the second
        ' renamed as the first, then marked reorganised (deleted); OK.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim dlg As New DialogKafList(rup)
        dlg.Show()
        ClickItem(dlg, "bbiAddKaf")
        ClickItem(dlg, "bbiAddKaf")
        Application.DoEvents()
        Dim first = CType(rup.PlanDS.Кафедры.Select("", "Код DESC")(1), SOLBEFEN.dsSOLBEFEN.КафедрыRow)
        Dim second = CType(rup.PlanDS.Кафедры.Select("", "Код DESC")(0), SOLBEFEN.dsSOLBEFEN.КафедрыRow)
        Dim name As String = second.Название
        Dim grid As Object = Part(dlg, "GridKaf")
        Dim handle As Integer = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) Is second)
        Dim messages As New List(Of String)
        ' Typed into the name cell of the grid (the stand-in's DataGridView), as a user types it.
        Dim cells = dlg.Controls.Find("GridKafControl", True)(0).Controls.OfType(Of DataGridView)().Single()
        Dim column As Integer = cells.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is grid.Columns("Название")).Index
        Answering(Function()
                      cells.Rows(handle).Cells(column).Value = first.Название
                      Return True
                  End Function, Sub(f)
                                    messages.Add(f.Text)
                                    f.Close()
                                End Sub)
        Assert.Equal({"Ошибка данных"}, messages)
        Assert.Equal(name, second.Название)
        grid.FocusedRowHandle = handle
        ClickItem(dlg, "bbiDeleteKaf")
        CType(dlg.Controls.Find("OK_Button", True)(0), Button).PerformClick()
        Assert.True(second.Удалена)
        Assert.False(first.Удалена)
    End Sub

    <Fact>
    Public Sub WorkKinds_AKindAdded_IsChosenAndHidden()
        ' Вид → виды работ on a new plan: a kind the plan lacks is ticked in the dialog's grid, OK.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim added As Integer = 0
        Dim shown = Click(frm, "bbiVZWizard", Function(f)
                                                  If f.Name <> "frmAddNewVZ" Then Return False
                                                  Dim grid As Object = Part(f, "GridVZ")
                                                  Dim handle As Integer = Enumerable.Range(0, grid.DataRowCount).First(Function(h) Not Equals(grid.GetDataRow(h)("IsSelect"), True) AndAlso Not IsDBNull(grid.GetDataRow(h)("КодТипРабот")) AndAlso grid.GetDataRow(h)("КодТипРабот") <> 7)
                                                  added = grid.GetDataRow(handle)("Код")
                                                  grid.SetRowCellValue(handle, Part(f, "SelectVZCol"), True)
                                                  CType(f.Controls.Find("btOK", True)(0), Button).PerformClick()
                                                  Return True
                                              End Function)
        Assert.Empty(shown)
        Assert.True(frm.myRUP.Plan.CollVZ.Contains(added.ToString()))
        Dim hidden = frm.myRUP.PlanDS.СкрытьВидыРабот.Select("КодВидаРабот=" & added)
        Assert.True(CBool(Assert.Single(hidden)("Itog")))
    End Sub

    <Fact>
    Public Sub WorkKinds_AChosenKindRemoved_LeavesThePlanGridBuilt()
        ' Вид → виды работ on a new plan, OK with no change; then again: a kind the plan has chosen is unticked
        ' in the dialog's grid, OK.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Click(frm, "bbiVZWizard", Function(f)
                                      If f.Name <> "frmAddNewVZ" Then Return False
                                      CType(f.Controls.Find("btOK", True)(0), Button).PerformClick()
                                      Return True
                                  End Function)
        Dim removed As Integer = 0
        Dim shown = Click(frm, "bbiVZWizard", Function(f)
                                                  If f.Name <> "frmAddNewVZ" Then Return False
                                                  Dim grid As Object = Part(f, "GridVZ")
                                                  Dim handle As Integer = Enumerable.Range(0, grid.DataRowCount).First(Function(h) Equals(grid.GetDataRow(h)("IsSelect"), True) AndAlso Not IsDBNull(grid.GetDataRow(h)("КодТипРабот")) AndAlso grid.GetDataRow(h)("КодТипРабот") <> 7)
                                                  removed = grid.GetDataRow(handle)("Код")
                                                  grid.SetRowCellValue(handle, Part(f, "SelectVZCol"), False)
                                                  CType(f.Controls.Find("btOK", True)(0), Button).PerformClick()
                                                  Return True
                                              End Function)
        Assert.Empty(shown)
        Assert.False(frm.myRUP.Plan.CollVZ.Contains(removed.ToString()))
        Assert.NotNull(frm.Designer.DPlanModule.MainGrid.GridControl.DataSource)
    End Sub

    <Fact>
    Public Sub Signatories_AnOfficialNamedWithoutInitials_IsMadeTheApprover()
        ' Титул of a new plan: a signatory, the official "Иванов" (no initials; Должность "Ректор"), ticked
        ' "Утвердил" in the signatories' grid.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim o = rup.PlanDS.ДолжностныеЛица.NewДолжностныеЛицаRow()
        o.ФИО = "Иванов" : o.Должность = "Ректор"
        rup.PlanDS.ДолжностныеЛица.AddДолжностныеЛицаRow(o)
        Dim s = rup.PlanDS.ДолжЛица_Планы.NewДолжЛица_ПланыRow()
        s.КодПлана = rup.MyPlanRow.Код : s.КодДолжЛица = o.Код : s.Утвердил = False
        rup.PlanDS.ДолжЛица_Планы.AddДолжЛица_ПланыRow(s)
        Answering(Function()
                      frm.Show()
                      Return True
                  End Function)
        Dim view As Object = Part(frm, "GridSigns")
        Dim handle As Integer = Enumerable.Range(0, view.RowCount).First(Function(h) view.GetDataRow(h) Is s)
        view.FocusedRowHandle = handle
        view.FocusedColumn = view.Columns("Утвердил")
        Application.DoEvents()
        Dim grid = CType(CType(Part(frm, "GridControlSigns"), Control).Controls(0), DataGridView)
        Dim column As Integer = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Tag Is view.Columns("Утвердил")).Index
        Answering(Function()
                      grid.Rows(CInt(view.GetVisibleIndex(handle))).Cells(column).Value = True
                      Return True
                  End Function)
        Assert.True(s.Утвердил)
    End Sub

    <Fact>
    Public Sub AcademicYearWithAWrongSecondYear_IsCorrectedAndTheScheduleMarkedForRebuilding()
        ' Титул of a new plan: the academic year typed as "2025-2027", which the editor corrects to "2025-2026".
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        CType(Part(frm, "txtUchYearEdit"), DevExpress.XtraEditors.TextEdit).EditValue = "2025-2027"
        Assert.Equal("2025-2026", frm.myRUP.MyPlanRow.УчебныйГод)
        Assert.True(frm.myRUP.needToUpdateGYP)
    End Sub

    <Fact>
    Public Sub ComplexControl_AddedOnAnOpenedPlan()
        ' A bachelor plan with one discipline, saved and opened; Спец. → Комплексные → Добавить: an exam
        ' (work kind 1) in course 1, semester 1 over that discipline, OK.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim frm As frnMain = PlanWindow("&fopen" & file)

        Dim others As New List(Of String)
        Answering(Function()
                      frm.Designer.DSpec.AddComplexFK()
                      Return True
                  End Function, Sub(f)
                                    If f.Name = "dlgSpecCtrl" AndAlso f.DialogResult = DialogResult.None Then
                                        Dim kind As Object = Part(f, "TypeCtrl")
                                        kind.EditValue = 1
                                        CType(Part(f, "numC"), NumericUpDown).Value = 1
                                        CType(Part(f, "NumI"), NumericUpDown).Value = 1
                                        Dim tree As Object = Part(f, "tList")
                                        Dim nodes As New List(Of Object)
                                        Dim walk As Action(Of Object) = Sub(level)
                                                                            For Each n As Object In level
                                                                                nodes.Add(n)
                                                                                walk(n.Nodes)
                                                                            Next
                                                                        End Sub
                                        walk(tree.Nodes)
                                        nodes.First(Function(n) TypeOf n.Tag Is SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow AndAlso Equals(n.Tag("Дисциплина"), "Математика")).Checked = True
                                        CType(Part(f, "bOK"), Button).PerformClick()
                                    Else
                                        others.Add(f.Text)
                                        f.Close()
                                    End If
                                End Sub)
        Assert.Empty(others)
        Dim made = frm.myRUP.PlanDS.КомплексныеФК.Single()
        Assert.Equal("Математика", frm.myRUP.PlanDS.ПланыСтроки.FindByКод(frm.myRUP.PlanDS.Строки_КомплексныеФК.Single(Function(r) r.КодКомплекснойФК = made.Код).КодСтроки).Дисциплина)
    End Sub

    <Fact>
    Public Sub ComplexControlWithoutProfile_PassesTheProfileCheckOfADeletion()
        ' An exam over Математика in course 1, semester 1 stored with no profile (КодООП empty, as an older
        ' plan file holds it); a deleted plan row then checks the profiles of all complex controls.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
        Dim fk = rup.PlanDS.КомплексныеФК.NewКомплексныеФКRow()
        fk.КодПлана = rup.MyPlanRow.Код : fk.КодВидаРабот = 1 : fk.Курс = 1 : fk.Семестр = 1 : fk.Тип = 0 : fk.Наименование = "Экзамен"
        rup.PlanDS.КомплексныеФК.AddКомплексныеФКRow(fk)
        Dim line = rup.PlanDS.Строки_КомплексныеФК.NewСтроки_КомплексныеФКRow()
        line.КодКомплекснойФК = fk.Код : line.КодСтроки = rup.ModulPlan.ID_Disc
        rup.PlanDS.Строки_КомплексныеФК.AddСтроки_КомплексныеФКRow(line)
        frm.Designer.DSpec.CheckProfileFK(New Integer() {}, New Integer() {}) ' as ucPlan's deletion does
        Assert.Equal(fk.Код, rup.PlanDS.КомплексныеФК.Single().Код)
    End Sub

    <Fact>
    Public Sub CalendarSchedulePlan_OpensAndTheActualScheduleIsMade()
        ' A new bachelor plan with "Тип планирования графика: календарный" (from 1 September); then a
        ' plan with the usual schedule switched by Сервис → Перейти к фактическому календарному учебному графику.
        Dim calendar As frnMain = PlanWindow("&new", Sub(f)
                                                         Dim kind As Object = f.Controls.Find("cmbTypeGYP", True)(0)
                                                         kind.SelectedIndex = 1
                                                         CreateBachelorPlan(f)
                                                     End Sub)
        Assert.True(calendar.myRUP.IsNewGYP)

        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Assert.False(frm.myRUP.IsNewGYP)
        Dim shown = Click(frm, "bbiCalendarGYP", Function(f)
                                                     ' The advice to keep a copy of the plan file is answered OK, and so is the first date's dialog.
                                                     If f.Name <> "dlgFirstDateGYP" AndAlso f.Text <> "Внимание" Then Return False
                                                     If f.Text = "Внимание" Then f.DialogResult = DialogResult.OK Else CType(Part(f, "OK_Button"), Button).PerformClick()
                                                     Return True
                                                 End Function)
        Assert.True(frm.myRUP.IsNewGYP)
        Assert.Equal("Сообщение", shown.Last())
    End Sub

    <Fact>
    Public Sub DRANOLORExamplesPlan_OpensInTheEditor()
        ' The plan examples/DRANOLOR.Example makes and saves when its file is missing, opened as the start opens a file.
        Dim example = Reflection.Assembly.Load("DRANOLOR.Example").GetType("DRANOLOR.Example.Program")
        example.GetMethod("MakePlan", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Invoke(Nothing, {file})
        Dim rup As CRUP = PlanWindow("&fopen" & file).myRUP
        Assert.True(rup.Plan.CollVZ.Contains("101"))
        Assert.Equal({"Математика", "Физика"}, rup.ModulPlan.Item(1).Select("TypeObject=2 and Name<>''", "Name").Select(Function(r) CStr(r("Name"))).ToArray())
    End Sub

    <Fact>
    Public Sub NewSPOPlanByProfession_Opens()
        ' Its general-education subjects stand in the top block itself: the plan model keeps that block as theirs.
        Dim rup As CRUP = PlanWindow("&new", NewPlan("tpSPO", "rbNPO")).myRUP
        Dim group As DataRow = rup.ModulPlan.Item(1).Select("Name='Обязательные учебные предметы'")(0)
        Assert.Equal(rup.PlanDS.ПланыСтроки.FindByКод(CInt(group("ID"))).КодБлока, CInt(group("IDBlock")))
    End Sub

    <Fact>
    Public Sub NewPlanDialog_OpensWithTheSPOBasesListed()
        ' DialogNewPlan opens on its СПО tab; the list "На базе:" holds the bases and one is chosen.
        Dim bases As DataView = Nothing, chosen As Object = Nothing
        Answering(Function() New DialogNewPlan(True).ShowDialog(), Sub(f)
                                                                       Dim edit As Object = f.Controls.Find("BaseEditSPO", True)(0)
                                                                       bases = edit.Properties.DataSource
                                                                       chosen = edit.EditValue
                                                                       f.Close()
                                                                   End Sub)
        Assert.NotEmpty(bases)
        Assert.Equal(3, chosen)
    End Sub

    <Fact>
    Public Sub ModuleControlInTheTenthSemester_IsTickedAgainFromItsEntry()
        ' A new specialist plan (5 courses of 2 semesters), a discipline typed in: "Добавить контроль по модулю", the first
        ' form in semester 10, Добавить; then its entry in the list unticked and ticked again, which ticks its semesters again.
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbSpec"))
        Dim row As DataRow = frm.Designer.DPlanModule.MainGrid.GetDataRow(AddDiscipline(frm, CompulsoryPart(frm.myRUP), "Математика"))
        Using dlg As New DialogAddControlMod(row, frm.myRUP.ModulPlan, False)
            Dim periods As Object = Part(dlg, "chkCmbImestr").Properties.Items
            periods(9).CheckState = CheckState.Checked
            Part(dlg, "chkCmbControl").Properties.Items(0).CheckState = CheckState.Checked
            GetType(DialogAddControlMod).GetMethod("btnAdd_Click", Any).Invoke(dlg, {Nothing, EventArgs.Empty})
            Dim entries As CheckedListBox = Part(dlg, "chkListContrIm")
            entries.SetItemChecked(0, False)
            entries.SetItemChecked(0, True)
            Assert.Equal({10}, Enumerable.Range(0, periods.Count).Where(Function(i) periods(i).CheckState = CheckState.Checked).Select(Function(i) CInt(periods(i).Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub DeletingSelectedRows_KeepsAModuleWithALockedRow()
        ' A module in the compulsory part with a discipline in it locked against changes (ПланыСтрокиЗапрет), and a
        ' discipline beside it; both selected in the plan grid, the focus on the discipline: Удалить, Да.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim part As DataRow = CompulsoryPart(rup)
        rup.ModulPlan.AddNewObject(CLng(part("Код")), CInt(part("Код")), 0, rup.MyPlanRow.Код, 1, 1, 1, "Модуль", True, 0, 0)
        Dim moduleId As Integer = rup.ModulPlan.ID_Module
        rup.ModulPlan.AddNewObject(moduleId, CInt(part("Код")), 0, rup.MyPlanRow.Код, 2, 1, 2, "Физика", True, 0, 0)
        rup.PlanDS.ПланыСтрокиЗапрет.Rows.Add(1, rup.ModulPlan.ID_Disc)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim other As Integer = AddDiscipline(frm, part, "Математика")
        Dim otherId = grid.GetDataRow(other)("ID")
        grid.FocusedRowHandle = other
        grid.SelectRow(other)
        grid.SelectRow(Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("ID"), moduleId)))
        PlanCommand(frm, "tsbtDeleteObj", Sub(f) If f.Text = "Предупреждение" Then f.DialogResult = DialogResult.Yes Else f.Close())
        Assert.Null(rup.PlanDS.ПланыСтроки.FindByКод(CInt(otherId)))
        Assert.NotNull(rup.PlanDS.ПланыСтроки.FindByКод(moduleId))
    End Sub
End Class
