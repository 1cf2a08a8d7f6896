''' <summary>
''' Plan windows (frnMain) as the start makes them, offline: for a new plan ("&amp;new", DialogNewPlan answered)
''' or a plan file ("&amp;fopen" path). The windows and the test's plan file go when the test ends.
''' </summary>
Public MustInherit Class PlanWindows
    Implements IDisposable

    Protected ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_plan_" & Guid.NewGuid().ToString("N") & ".plx")
    Protected ReadOnly windows As New List(Of frnMain)

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        windows.ForEach(Sub(f) f.Dispose())
        IO.File.Delete(file)
    End Sub

    ''' <summary>A plan window for Main.file_name (offline, as the start window sets); the program's dialogs and messages are answered by answer.</summary>
    Friend Function PlanWindow(fileName As String, Optional answer As Action(Of Form) = Nothing) As frnMain
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetField("file_name").SetValue(Nothing, fileName)
        Dim frm As frnMain = Answering(Function() New frnMain(True), answer)
        windows.Add(frm)
        Return frm
    End Function

    ''' <summary>Б1's compulsory part (Б1.О).</summary>
    Friend Shared Function CompulsoryPart(rup As CRUP) As DataRow
        Return rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false", "Номер")(0)
    End Function

    ''' <summary>A name typed into the part's empty row of the plan grid, as a user adds a discipline (the program's dialogs handed to answer, or closed); the new row's handle.</summary>
    Friend Shared Function AddDiscipline(frm As frnMain, part As DataRow, name As String, Optional answer As Action(Of Form) = Nothing) As Integer
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("IDPart"), part("Код")) AndAlso Equals(grid.GetDataRow(h)("Name"), ""))
        Answering(Function()
                      grid.SetRowCellValue(handle, grid.Columns("Name"), name)
                      Return True
                  End Function, answer)
        Return Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("Name"), name))
    End Function

    ''' <summary>The plan window shown (its modal notices answered or closed) and its tab page entered, found by its text or name.</summary>
    Friend Shared Sub EnterTab(frm As frnMain, page As String)
        Answering(Function()
                      frm.Show()
                      Dim tabs = CType(frm.Controls.Find("TabMain", True)(0), TabControl)
                      tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().First(Function(p) p.Text = page OrElse p.Name = page)
                      Application.DoEvents()
                      Return True
                  End Function)
    End Sub

    ''' <summary>A command of the plan tab's menus (a ToolStripItem of ucPlan) clicked; its dialogs handed to answer.</summary>
    Friend Shared Sub PlanCommand(frm As frnMain, item As String, answer As Action(Of Form))
        Dim uc = frm.Controls.Find("UcPlan1", True)(0)
        Dim command = CType(uc.GetType().GetProperty(item, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(uc), ToolStripItem)
        Answering(Function()
                      command.PerformClick()
                      Return True
                  End Function, answer)
    End Sub

    ''' <summary>DialogNewPlan: higher education (tab ВО) with its defaults, bachelor, full-time, ФГОС ВО 3++; "Создать".</summary>
    Friend Shared Sub CreateBachelorPlan(f As Form)
        NewPlan("tpVO")(f)
    End Sub

    ''' <summary>DialogNewPlan on its tab kind with the given radio buttons checked, then "Создать"; other modal forms are closed.</summary>
    Friend Shared Function NewPlan(kind As String, ParamArray checks As String()) As Action(Of Form)
        Return Sub(f)
                   If TypeOf f IsNot DialogNewPlan Then f.Close() : Return
                   CType(f.Controls.Find("TabEduType", True)(0), TabControl).SelectedTab = CType(f.Controls.Find(kind, True)(0), TabPage)
                   For Each c In checks
                       CType(f.Controls.Find(c, True)(0), RadioButton).Checked = True
                   Next
                   CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick()
               End Sub
    End Function
End Class
