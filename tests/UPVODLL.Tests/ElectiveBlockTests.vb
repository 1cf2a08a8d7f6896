Imports SOLBEFEN

''' <summary>
''' An elective block (ДВ, ТипОбъекта 5) of a new plan's grid counts one chosen discipline (ВидОбъекта 2); the
''' others are alternatives (3), left out of the block's totals.
''' </summary>
Public Class ElectiveBlockTests
    Inherits PlanWindows

    <Fact>
    Public Sub ElectiveBlock_KeepsOneChosenDiscipline_WhenItsDisciplinesAreMovedDeletedAndCopied()
        ' A new bachelor plan; three disciplines typed into the variable part's empty row, with lecture hours in
        ' semester 1; Блок -> Создать блок по выбору (DialogNewAltBlock) in that part.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim partRow As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=3 and ТипОбъекта=2")(0)
        Dim part As Integer = CInt(partRow("Код"))
        Dim grid = frm.Designer.DPlanModule.MainGrid
        For Each d In {("А", 36D), ("Б", 54D), ("В", 72D)}
            grid.SetRowCellValue(AddDiscipline(frm, partRow, d.Item1), grid.Columns("Лек1"), d.Item2)
        Next
        PlanCommand(frm, "tsbCreateNewBlockAltD", Sub(f)
                                                      CType(f.Controls.Find("rbAltBlockInVariateBlock", True)(0), RadioButton).Checked = True
                                                      CType(f.Controls.Find("LookUpEditBlock", True)(0), DevExpress.XtraEditors.LookUpEdit).EditValue = part
                                                      CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                                  End Sub)
        Dim block As DataRow = rup.ModulPlan(1).Select("TypeObject=5")(0)
        Assert.Equal("Дисциплины (модули) по выбору 1 (ДВ.1)", block("Name"))
        Dim row = Function(name As String, level As Integer) rup.ModulPlan(level).Select("Name='" & name & "'")(0)
        ' The block's disciplines as saved (name and ВидОбъекта) and its lecture hours.
        Dim kinds = Function(r As CRUP) String.Join(" ", r.PlanDS.ПланыСтроки.Select("КодРодителя=" & block("ID"), "Дисциплина").Select(Function(p) p("Дисциплина") & p("ВидОбъекта")))
        Dim hours = Function(r As CRUP) r.ModulPlan(1).Rows.Find(block("ID"))("Лек1")

        ' Moved into the block (the move command's CPlanModule.ChangeParent): the first is chosen, the rest alternatives.
        For Each d In {"А", "Б", "В"}
            rup.ModulPlan.ChangeParent(row(d, 1), block("ID"), 1)
        Next
        rup.ModulPlan.FillRowInfo(block("ID"), 1)
        Assert.Equal("А2 Б3 В3", kinds(rup))
        Assert.Equal(36D, hours(rup))

        ' The chosen one deleted: an alternative is promoted.
        rup.ModulPlan.DeleteObject(row("А", 2))
        Assert.Equal("Б2 В3", kinds(rup))
        Assert.Equal(54D, hours(rup))

        ' The chosen one moved out to the part: it is an ordinary discipline there, the other is promoted.
        rup.ModulPlan.ChangeParent(row("Б", 2), part, 0)
        rup.ModulPlan.FillRowInfo(block("ID"), 1)
        Assert.Equal(1, rup.PlanDS.ПланыСтроки.FindByКод(row("Б", 1)("ID")).ВидОбъекта)
        Assert.Equal("В2", kinds(rup))

        ' Copied back in (CPlanModule.CopyObject) next to a chosen one: an alternative.
        rup.ModulPlan.CopyObject(row("Б", 1), block("ID"), 1)
        rup.ModulPlan.FillRowInfo(block("ID"), 1)
        Assert.Equal("Б3 В2", kinds(rup))
        Assert.Equal(72D, hours(rup))

        ' Saved (behind the licence gate) and opened: the same.
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim opened As CRUP = PlanWindow("&fopen" & file).myRUP
        Assert.Equal("Б3 В2", kinds(opened))
        Assert.Equal(72D, hours(opened))
    End Sub
End Class
