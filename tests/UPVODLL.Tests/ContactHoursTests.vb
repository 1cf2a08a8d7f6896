''' <summary>
''' The plan tab's contact-hours distribution (ucPlan's "Распределить часы контактной работы"): with an
''' institution's code, its rules (clDistrKontactHours) as the command runs them; without one, the
''' interactive dialog DialogDistribKontakt. New plans whose rows are typed into the plan grid.
''' </summary>
Public Class ContactHoursTests
    Inherits PlanWindows

    Private Const Any As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic

    ''' <summary>A row typed into the empty row of the part numbered partNo, then each (column, value) typed into it; the row's plan code.</summary>
    Private Shared Function Typed(frm As frnMain, partNo As Integer, name As String, ParamArray cells As (String, Object)()) As Integer
        Dim part As DataRow = frm.myRUP.PlanDS.ПланыЦиклы.Select("Номер=" & partNo)(0)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = AddDiscipline(frm, part, name)
        For Each c In cells
            grid.SetRowCellValue(handle, grid.Columns(c.Item1), c.Item2)
        Next
        Return CInt(grid.GetDataRow(handle)("ID"))
    End Function

    ''' <summary>The row's hours of a kind of work (КодВидаРаботы) by course and semester: "course.semester=hours".</summary>
    Private Shared Function Hours(rup As CRUP, id As Integer, kind As Integer) As String()
        Return rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & id & " and КодВидаРаботы=" & kind, "Курс, Семестр").Select(Function(r) CStr(r("Курс") & "." & r("Семестр") & "=" & CSng(r("Количество")))).ToArray()
    End Function

    <Fact>
    Public Sub InstitutionRules_GiveTheirRowsContactHours()
        ' A postgraduate plan, the rules of institution 3080 (its column "ВНКР", code 150) as the command
        ' runs them: a discipline with 36 lecture hours in semester 1 gets 0.05 an hour (disciplines are
        ' ТипОбъекта 2); the final attestation, 108 hours in the last semester, gets 0.5 + 0.5 + 40 (the
        ' postgraduate norm) for its hours (КодВидаРаботы 1000).
        Dim frm As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbAsp"))
        Dim rup As CRUP = frm.myRUP
        Dim last As Integer = rup.CountC * rup.CountI
        Dim discipline = Typed(frm, 2001, "Философия", ("ЧасовИтого1", 108), ("Лек1", 36))
        Dim gia = Typed(frm, 3000, "Итоговая аттестация", ("ЧасовИтого" & last, 108))
        Dim rules As New clDistrKontactHours(rup, "3080", rup.PlanDS)
        rules.AddVZColumn()
        rup.AddColumnVZ()
        rules.DistributeKontactHours()
        Assert.Equal({"1.1=1.8"}, Hours(rup, discipline, 150))
        Assert.Equal({rup.CountC & "." & rup.CountI & "=41"}, Hours(rup, gia, 150))
    End Sub

    <Fact>
    Public Sub Dialog_MovesControlHoursIntoTheAttestationKind()
        ' A bachelor plan: a discipline of 108 hours with an exam in semester 1; Вид → виды работ: a kind
        ' typed into the list's new-entry row, of type "часы на аттестацию (в период ТО)" (10), chosen.
        ' The distribution, no institution code: DialogDistribKontakt, the exam's row ticked (0.2 an exam), OK.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim discipline = Typed(frm, 1001, "Математика", ("ЧасовИтого1", 108), (CType(rup.Plan.ControlsColl("1"), CControlType).ExtShortName, "1"))
        Answering(Function()
                      frm.Show()
                      Return True
                  End Function)
        Dim wizard As Object = frm.GetType().GetProperty("bbiVZWizard", Any).GetValue(frm)
        Answering(Function() wizard.GetType().GetMethod("OnClick", Any).Invoke(wizard, {Nothing}),
                  Sub(f)
                      If f.Name <> "frmAddNewVZ" Then f.Close() : Return
                      Dim grid = CType(f.Controls.Find("GridVZControl", True)(0).Controls(0), DataGridView)
                      Dim column = Function(header As String) grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText.StartsWith(header)).Index
                      Dim entry = grid.Rows(grid.RowCount - 1)
                      entry.Cells(column("Наименование видов")).Value = "Контактная работа на аттестацию"
                      entry.Cells(column("+")).Value = True
                      grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Equals(r.Cells(column("Наименование видов")).Value, "Контактная работа на аттестацию")).Cells(column("Тип работ")).Value = 10
                      CType(f.Controls.Find("btOK", True)(0), Button).PerformClick()
                  End Sub)
        Dim kind As Integer = CInt(rup.PlanDS.СправочникВидыРабот.Select("Название='Контактная работа на аттестацию'").Single()("Код"))
        Dim uc = frm.Controls.Find("UcPlan1", True)(0)
        Answering(Function()
                      CType(uc.GetType().GetProperty("tsbtDistributeHoursCtrl", Any).GetValue(uc), ToolStripButton).PerformClick()
                      Return True
                  End Function, Sub(f)
                                    If f.Name <> "DialogDistribKontakt" Then f.Close() : Return
                                    Dim rows = CType(f.GetType().GetField("HCtrlTable", Any).GetValue(f), DataTable)
                                    rows.Rows.Find(1)("IsSelect") = True
                                    CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                End Sub)
        ' 0.2 hours in the new kind, out of the independent work (СР, 107); no other kind touched.
        Assert.Equal({"1.1=0.2"}, Hours(rup, discipline, kind))
        Assert.Equal({"1.1=107.8"}, Hours(rup, discipline, 107))
        Assert.Equal({1, 107, 1000, kind}.OrderBy(Function(k) k), rup.PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & discipline).Select(Function(r) CInt(r("КодВидаРаботы"))).OrderBy(Function(k) k).ToArray())
    End Sub

    <Fact>
    Public Sub Dialog_HoursTypedWithADecimalComma_AreKeptUnderARussianCulture()
        ' DialogDistribKontakt's Hours column: "0,5" typed while the program runs under ru-RU.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim dlg As New DialogDistribKontakt(frm.Designer, frm.myRUP)
        Dim view As Object = dlg.GetType().GetProperty("GridKontAtt", Any).GetValue(dlg)
        view.FocusedColumn = view.Columns("Hours")
        Dim typed As New DevExpress.XtraEditors.Controls.BaseContainerValidateEditorEventArgs("0,5")
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Try
            dlg.GetType().GetMethod("GridKontAtt_ValidatingEditor", Any).Invoke(dlg, {view, typed})
            Assert.Equal(0.5!, CSng(typed.Value))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            dlg.Dispose()
        End Try
    End Sub
End Class
