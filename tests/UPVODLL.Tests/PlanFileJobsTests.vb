''' <summary>
''' The plan file jobs of the plan editor: a new plan made through DialogNewPlan in a plan window
''' (frnMain, as the start makes it after "new plan"), saved by CRUP.SaveToFile and opened again as
''' frnMain opens a plan file; a plan with two disciplines and their semester hours read back.
''' </summary>
Public Class PlanFileJobsTests
    Inherits PlanWindows

    <Fact>
    Public Sub NewPlan_SavedAndOpenedAgain_HasTheSameContent()
        Dim made As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = made.myRUP
        Assert.True(rup.EduBak)
        Assert.Equal(3.75F, rup.OST)
        Assert.True(Answering(Function() rup.SaveToFile(file)))

        Dim opened As CRUP = PlanWindow("&fopen" & file).myRUP
        Assert.Equal(file, opened.FullFileName)
        For Each t As DataTable In rup.PlanDS.Tables
            Assert.True(t.Rows.Count = opened.PlanDS.Tables(t.TableName).Rows.Count, t.TableName)
        Next
        ' Values the plan row holds come back; the load fills some empty ones (КодТипаПлана).
        For Each c As DataColumn In rup.PlanDS.Планы.Columns
            If Not IsDBNull(rup.MyPlanRow(c)) Then Assert.True(Equals(rup.MyPlanRow(c), opened.MyPlanRow(c.ColumnName)), c.ColumnName)
        Next
    End Sub

    <Theory>
    <InlineData("tpVO")>
    <InlineData("tpSPO")>
    <InlineData("tpDPO")>
    <InlineData("tpOO")>
    Public Sub NewPlan_EveryTabOfThePlanWindowOpens(kind As String)
        ' A new plan of each kind of education as DialogNewPlan makes it with its defaults. Entering a tab
        ' fills it (title, schedule, plan, courses, summary, competences ...); an error there fails the test.
        Dim frm As frnMain = PlanWindow("&new", NewPlan(kind))
        Answering(Function()
                      frm.Show() ' with the demo-mode notice of a program without a licence
                      Return True
                  End Function)
        Dim tabs = CType(frm.Controls.Find("TabMain", True)(0), TabControl)
        Assert.Contains(tabs.TabPages.Cast(Of TabPage)(), Function(p) p.Text = "План")
        Dim shown As New List(Of String)
        Answering(Function()
                      For Each page As TabPage In tabs.TabPages
                          tabs.SelectedTab = page
                          Application.DoEvents()
                      Next
                      Return True
                  End Function, Sub(f)
                                    shown.Add(f.Text)
                                    f.Close()
                                End Sub)
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub NewPlan_SettingsDialogsShowItsSettings()
        ' The plan's settings, its profile settings and the plan grid's view, as their commands make them;
        ' a dialog whose loading fails closes before it is shown.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim shown As New List(Of String)
        Dim dialogs As Func(Of Form)() = {Function() New DialogPlanSettings(frm.myRUP), Function() New DialogProfilSettings(frm.myRUP),
                                          Function() New DialogSetViewPlan(frm.myRUP.ModulPlan, frm.Designer.DPlanModule)}
        For Each make In dialogs
            Answering(Function() make().ShowDialog(), Sub(f)
                                                            shown.Add(f.Name)
                                                            f.Close()
                                                        End Sub)
        Next
        Assert.Equal({"DialogPlanSettings", "DialogProfilSettings", "DialogSetViewPlan"}, shown)
    End Sub

    <Fact>
    Public Sub PlanView_SemesterCreditsTickedAndOK_ShowTheirColumns()
        ' План -> Настроить вид плана (ucPlan's command): "з.е." ticked, OK; the grid shows the semesters' з.е. columns.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        PlanCommand(frm, "tsbSetViewPlan", Sub(f)
                                               If TypeOf f IsNot DialogSetViewPlan Then f.Close() : Return
                                               CType(f.Controls.Find("chkZET", True)(0), DevExpress.XtraEditors.CheckEdit).Checked = True
                                               CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                           End Sub)
        Assert.True(frm.Designer.DPlanModule.MainGrid.Columns("ZET1").Visible)
    End Sub

    <Fact>
    Public Sub PlanWithTwoDisciplines_Opened_GivesTheirSemesterHours()
        ' Two disciplines in the plan's first discipline block, added as CPlanModule.PhizToFGOS3plus adds
        ' one, with hours of the plan's first kind of work in semesters 1 and 2 (CPlanModule.UpdateHours,
        ' as an edit in the plan grid), saved as .plx.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false", "Код DESC")(0)
        Dim work As cVidZan = CType(rup.Plan.CollVZ(1), cVidZan)
        Dim disciplines = {("Математика", 1, 72D), ("Физика", 2, 36D), ("Химия", 2, 18D)}
        For Each d In disciplines
            rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), CInt(If(IsDBNull(rup.MyPlanRow("КодООП")), 0, rup.MyPlanRow("КодООП"))), rup.MyPlanRow.Код, 2, 1, 1, d.Item1, True, 0, 0)
            rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, work.ID, d.Item3, 1, d.Item2)
        Next
        Assert.True(Answering(Function() rup.SaveToFile(file)))

        ' Opened as the start opens a file named on its command line; each discipline's hours come back in the plan model's level table (CPlanModule.Item).
        Dim opened As CRUP = PlanWindow("&fopen" & file).myRUP
        Assert.Equal({"Математика", "Физика", "Химия"}, opened.PlanDS.ПланыСтроки.Select("КодБлока=" & block("Код") & " and Дисциплина<>''", "Номер").Select(Function(r) CStr(r("Дисциплина"))).ToArray())
        For Each d In disciplines
            Dim row As DataRow = opened.ModulPlan.Item(1).Select("Name='" & d.Item1 & "'")(0)
            Assert.Equal(d.Item3, CDec(row(work.AttrH & d.Item2)))
        Next
    End Sub

    <Fact>
    Public Sub PlanGridEdit_ShowsInTheSummary()
        ' In the plan grid: a name typed into the empty row of Б1's compulsory part adds a discipline,
        ' then 72 hours of the first kind of work in semester 1, changed to 100.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        Dim part As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        Dim work As cVidZan = CType(rup.Plan.CollVZ(1), cVidZan)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("IDPart"), part("Код")) AndAlso Equals(grid.GetDataRow(h)("Name"), ""))
        grid.SetRowCellValue(handle, grid.Columns("Name"), "Математика")
        Assert.Single(rup.PlanDS.ПланыСтроки.Select("Дисциплина='Математика' and КодБлока=" & CStr(part("Код"))))
        grid.SetRowCellValue(handle, grid.Columns(work.AttrH & "1"), 72D)
        grid.SetRowCellValue(handle, grid.Columns(work.AttrH & "1"), 100D)

        ' The summary tab, as entering it fills it: the contact hours of all blocks, in total and in semester 1.
        frm.Designer.DPivotTbl.FillData()
        Dim fg = frm.Designer.DPivotTbl.Grid
        Dim total As Integer = Enumerable.Range(1, fg.Rows - 1).First(Function(r) fg.Cell(r, 2).Text = "Итого по всем блокам")
        Dim texts = Enumerable.Range(3, fg.Cols - 3).Select(Function(c) fg.Cell(total, c).Text).Where(Function(t) t <> "" AndAlso t <> fg.Cell(total, 2).Text).ToList()
        Assert.Equal("100", texts(0))
        Assert.DoesNotContain("72", texts)
    End Sub

    <Fact>
    Public Sub PlanGridCreditsAndHours_OpenedAndSavedAgain_StayInThePlan()
        ' In the plan grid of a new bachelor plan: three disciplines of Б1's compulsory part with their
        ' з.е. and hours in semesters 1, 2 and 3, saved as .plx.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim disciplines = {("Математика", 1, 3D, 108D), ("Физика", 2, 2D, 72D), ("Химия", 3, 4D, 144D)}
        For Each d In disciplines
            Dim handle = AddDiscipline(frm, CompulsoryPart(frm.myRUP), d.Item1)
            grid.SetRowCellValue(handle, grid.Columns("ZET" & d.Item2), d.Item3)
            grid.SetRowCellValue(handle, grid.Columns("ЧасовИтого" & d.Item2), d.Item4)
        Next
        Assert.True(Answering(Function() frm.myRUP.SaveToFile(file)))

        ' Opened as the start opens a file, saved and opened again: the plan's ЗЕТфакт/ЧасовПоПлану and the
        ' grid's totals of each discipline.
        Dim expected = {"3/108 3/108", "2/72 2/72", "4/144 4/144"}
        For Each pass In {1, 2}
            Dim opened As CRUP = PlanWindow("&fopen" & file).myRUP
            Assert.Equal(expected, disciplines.Select(Function(d) (opened.PlanDS.ПланыСтроки.Select("Дисциплина='" & d.Item1 & "'")(0), opened.ModulPlan.Item(1).Select("Name='" & d.Item1 & "'")(0))).
                Select(Function(r) CDec(r.Item1("ЗЕТфакт")) & "/" & CDec(r.Item1("ЧасовПоПлану")) & " " & CDec(r.Item2("ZETFact")) & "/" & CDec(r.Item2("HPlanItogo"))).ToArray())
            Assert.True(Answering(Function() opened.SaveToFile(file)))
        Next
    End Sub

    <Fact>
    Public Sub CorrectCmptPS_FilesThatDoNotLoad_AreListed_AndTheNextFileIsCorrected()
        ' "Исправить компетенции ПС в файлах" (dlgChangePlanFiles) on three picked files: one gone since it
        ' was picked, a damaged .plx, then a saved new bachelor plan, which the correction writes again.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Assert.True(Answering(Function() frm.myRUP.SaveToFile(file)))
        IO.File.SetLastWriteTime(file, New Date(2000, 1, 1))
        Dim gone As String = IO.Path.ChangeExtension(file, ".gone.plx")
        Dim damaged As String = IO.Path.ChangeExtension(file, ".damaged.plx")
        IO.File.WriteAllText(damaged, "<?xml version=""1.0""?><Document")
        Dim dlg As New dlgChangePlanFiles(frm.Designer)
        CType(dlg.Controls.Find("ucSelectFilesForChange", True)(0), ucSelectFiles).listFiles.AddRange({gone, damaged, file})
        Dim messages As New List(Of String)
        Try
            Answering(Function()
                          dlg.Show()
                          CType(dlg.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                          Return True
                      End Function, Sub(f)
                                        messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                        f.Close()
                                    End Sub)
        Finally
            IO.File.Delete(damaged)
            dlg.Dispose()
        End Try
        Assert.Equal({"Ошибка при попытке проверить отличия в следующих файлах: " & vbLf & vbTab & "- " & IO.Path.GetFileName(gone) & vbLf &
                      vbTab & "- " & IO.Path.GetFileName(damaged) & vbLf}, messages)
        Assert.True(IO.File.GetLastWriteTime(file) > New Date(2000, 1, 1))
    End Sub
End Class
