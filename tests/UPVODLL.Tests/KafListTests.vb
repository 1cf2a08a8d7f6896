''' <summary>The department list editor (DialogKafList) of a plan window, on a new plan made offline as the start makes one.</summary>
Public Class KafListTests
    Implements IDisposable

    Private Shared ReadOnly MainModule As Type = GetType(frnMain).Assembly.GetType("UPVODLL.Main")
    ''' <summary>
    ''' A fresh GUID in the name gives each test instance its own plan file, so runs never share
    ''' one; Dispose deletes it afterwards.
    ''' </summary>
    Private ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_kaf_" & Guid.NewGuid().ToString("N") & ".plx")

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(file)
    End Sub

    ''' <summary>
    ''' Values come in triples of code, number and name. For example, (20, 1, "Высшей математики",
    ''' 21, 2, "Общей физики") leaves two departments, with codes 20 and 21.
    ''' </summary>
    Private Shared Sub SetKafs(rup As CRUP, ParamArray kafs As Object())
        ' Existing rows are deleted first, so the list holds only the given departments. Select()
        ' skips rows already in the Deleted state.
        For Each r As DataRow In rup.PlanDS.Кафедры.Select() : r.Delete() : Next
        For i As Integer = 0 To kafs.Length - 1 Step 3
            ' The new row is added with the item array of a fresh NewRow, which carries the
            ' table's column defaults. It is then fetched back as the last row so its fields can
            ' be set.
            rup.PlanDS.Кафедры.Rows.Add(rup.PlanDS.Кафедры.NewRow().ItemArray)
            Dim k As DataRow = rup.PlanDS.Кафедры.Rows(rup.PlanDS.Кафедры.Rows.Count - 1)
            ' Every department starts not marked reorganised.
            k("Код") = kafs(i) : k("Номер") = kafs(i + 1) : k("Название") = kafs(i + 2) : k("Удалена") = False
        Next
    End Sub

    ''' <summary>"Импорт списка кафедр с сохранением закреплений дисциплин" from a second plan file: the list becomes the
    ''' file's, and a discipline of department № 2 moves to the file's department № 2.</summary>
    <Fact>
    Public Sub ImportWithLinks_MovesDisciplinesToTheFilesDepartments()
        ' Offline mode and this file_name string are set the way the start sets them for a new
        ' plan, before frnMain reads them.
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        MainModule.GetField("file_name").SetValue(Nothing, "&newplan1|" & CStr(3.5F) & "|4|2|0|6|2|0|0|0")
        ' The window is built inside Answering, so any modal message raised during construction is
        ' closed rather than blocking the test.
        Using win As frnMain = Answering(Function() New frnMain(True))
            Dim rup As CRUP = win.myRUP
            ' The saved file holds departments 20 and 21. The plan in memory is then switched to
            ' 10 and 11, so the import has a list to replace.
            SetKafs(rup, 20, 1, "Высшей математики", 21, 2, "Общей физики")
            Assert.True(Answering(Function() rup.SaveToFile(file)))
            SetKafs(rup, 10, 1, "Математики", 11, 2, "Физики")
            Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
            rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
            Dim disc As DataRow = rup.PlanDS.ПланыСтроки.Select("Дисциплина = 'Математика'")(0)
            ' Code 11 is department № 2 of the current list. Its counterpart in the file, also №
            ' 2, has code 21, which is why 21 is expected after the import.
            disc("КодКафедры") = 11
            Using dlg As New DialogKafList(rup)
                Dim item As Object = GetType(DialogKafList).GetProperty("bbiImportKafListWithLink", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg)
                Answering(Function()
                              ' OnClick is non-public and declared on BarItem, so it is invoked
                              ' through that type's reflection.
                              GetType(DevExpress.XtraBars.BarItem).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item, {Nothing})
                              Return True
                          End Function, Sub(f)
                                            ' Mono's file dialog: the file name box stands beside its label.
                                            Dim label As Label = Walk(f).OfType(Of Label)().First(Function(l) l.Text = "File name:")
                                            ' The file name box is the combo box whose top lies
                                            ' within 10 pixels of the "File name:" label.
                                            Walk(f).OfType(Of ComboBox)().First(Function(c) Math.Abs(c.Top - label.Top) < 10).Text = file
                                            ' The ampersand is stripped because a mnemonic may
                                            ' prefix the button's text.
                                            Walk(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                        End Sub)
            End Using
            Assert.Equal(21, CInt(disc("КодКафедры")))
            Assert.Equal({20, 21}, rup.PlanDS.Кафедры.Select().Select(Function(r) CInt(r("Код"))).OrderBy(Function(k) k).ToArray())
        End Using
    End Sub

    ''' <summary>A department list editor on a new plan, with the given departments (code, number, name).</summary>
    Private Shared Function KafList(win As frnMain, ParamArray kafs As Object()) As DialogKafList
        SetKafs(win.myRUP, kafs)
        ' AcceptChanges marks the given rows as unchanged, so the dialog opens on a list with no
        ' pending edits.
        win.myRUP.PlanDS.Кафедры.AcceptChanges()
        Return New DialogKafList(win.myRUP)
    End Function

    Private Shared Sub ClickItem(dlg As DialogKafList, name As String)
        Dim item As Object = GetType(DialogKafList).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg)
        GetType(DevExpress.XtraBars.BarItem).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item, {Nothing})
    End Sub

    ''' <summary>Two departments whose numbers are each other's codes; "replace the codes by the numbers", confirmed.</summary>
    <Fact>
    Public Sub ResetCodesToNumbers_SwapsCrossedCodes()
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        MainModule.GetField("file_name").SetValue(Nothing, "&newplan1|" & CStr(3.5F) & "|4|2|0|6|2|0|0|0")
        ' Each department's number is the other's code. Replacing codes by numbers must therefore
        ' swap them: Высшей математики goes from 2 to 3, and Общей физики from 3 to 2.
        Using win As frnMain = Answering(Function() New frnMain(True)), dlg As DialogKafList = KafList(win, 2, 3, "Высшей математики", 3, 2, "Общей физики")
            Answering(Function()
                          ClickItem(dlg, "tsbResetCodKaf")
                          Return True
                      End Function, Sub(f) f.DialogResult = DialogResult.OK)
            Assert.Equal({3, 2}, {"Высшей математики", "Общей физики"}.Select(Function(n) CInt(win.myRUP.PlanDS.Кафедры.Select("Название='" & n & "'")(0)("Код"))).ToArray())
        End Using
    End Sub

    ''' <summary>A department marked reorganised and unmarked again, then Cancel.</summary>
    <Fact>
    Public Sub DepartmentToggledTwice_IsKeptAfterCancel()
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        MainModule.GetField("file_name").SetValue(Nothing, "&newplan1|" & CStr(3.5F) & "|4|2|0|6|2|0|0|0")
        Using win As frnMain = Answering(Function() New frnMain(True)), dlg As DialogKafList = KafList(win, 2, 1, "Высшей математики")
            dlg.Show()
            Dim grid As Object = GetType(DialogKafList).GetProperty("GridKaf", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg)
            ' The only row is focused so the delete item acts on it. The first click marks the
            ' department reorganised and the second unmarks it.
            grid.FocusedRowHandle = 0
            ClickItem(dlg, "bbiDeleteKaf")
            ClickItem(dlg, "bbiDeleteKaf")
            CType(dlg.Controls.Find("Cancel_Button", True)(0), Button).PerformClick()
            ' After Cancel, the department must still read as not reorganised.
            Assert.False(CBool(win.myRUP.PlanDS.Кафедры.FindByКод(2).Удалена))
        End Using
    End Sub

    Private Shared Function Walk(c As Control) As IEnumerable(Of Control)
        ' Lists every descendant control depth-first, each parent before its children, so controls
        ' nested inside panels are found too.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Walk(x)))
    End Function
End Class
