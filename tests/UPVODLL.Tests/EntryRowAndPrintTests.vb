''' <summary>
''' A new plan's window (frnMain in hidden mode): an entry typed into the empty new-entry row of a
''' list dialog reaches the plan, and each tab the print job prints shows its preview.
''' </summary>
Public Class EntryRowAndPrintTests
    Inherits PlanWindows

    Private ReadOnly frm As frnMain

    ''' <summary>
    ''' Each test gets a new bachelor plan, because xUnit makes a fresh instance of the class for
    ''' every test.
    ''' </summary>
    Public Sub New()
        frm = PlanWindow("&new", AddressOf CreateBachelorPlan)
    End Sub

    <Fact>
    Public Sub FacultyTypedIntoTheNewEntryRow_JoinsThePlan()
        Dim dlg As New DialogFacultyList(frm.myRUP)
        ' The typing runs on Shown, inside ShowDialog's loop. Finally closes the dialog even if a
        ' lookup throws, so ShowDialog returns and the test fails instead of hanging.
        AddHandler dlg.Shown, Sub()
                                  Try
                                      ' As a user types: the last row of the list is the empty new-entry row.
                                      Dim grid = CType(dlg.Controls.Find("GridFacultyControl", True)(0).Controls(0), DataGridView)
                                      Dim name = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText = "Название факультета")
                                      ' The text is entered in the last, new-entry row through its
                                      ' editor, and EndEdit then commits it the way a user's
                                      ' typing would.
                                      grid.CurrentCell = grid.Rows(grid.RowCount - 1).Cells(name.Index)
                                      grid.BeginEdit(True)
                                      grid.EditingControl.Text = "Экономический"
                                      grid.EndEdit()
                                      CType(dlg.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                  Finally
                                      dlg.Close()
                                  End Try
                              End Sub
        Assert.Equal(DialogResult.OK, dlg.ShowDialog())
        ' The typed name is looked up in the plan's faculties table, and exactly one row must
        ' carry it.
        Dim added = frm.myRUP.PlanDS.Факультеты.Select("Факультет='Экономический'")
        Assert.Single(added)
        ' The new faculty is tied to the plan's organisation: its Код_филиала must equal the plan
        ' row's КодОрганизации.
        Assert.Equal(frm.myRUP.MyPlanRow("КодОрганизации"), added(0)("Код_филиала"))
    End Sub

    <Fact>
    Public Sub WorkKindTypedIntoTheNewEntryRow_IsChosenForThePlan()
        Dim dlg As New frmAddNewVZ(frm.myRUP.PlanDS, frm.myRUP)
        AddHandler dlg.Shown, Sub()
                                  Try
                                      ' The name typed into the new-entry row, the row ticked, then OK.
                                      Dim grid = CType(dlg.Controls.Find("GridVZControl", True)(0).Controls(0), DataGridView)
                                      Dim last = grid.Rows(grid.RowCount - 1)
                                      ' Both the name and the "+" tick are set on the new-entry
                                      ' row before btOK is pressed.
                                      last.Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText.StartsWith("Наименование видов")).Index).Value = "Проектная работа"
                                      last.Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.HeaderText = "+").Index).Value = True
                                      CType(dlg.Controls.Find("btOK", True)(0), Button).PerformClick()
                                  Finally
                                      dlg.Close()
                                  End Try
                              End Sub
        Assert.Equal(DialogResult.OK, Answering(Function() dlg.ShowDialog()))
        ' The kind must appear once in the directory, once among the plan's chosen kinds under its
        ' Код, and in the dialog's CollVZ as a string.
        Dim kind = frm.myRUP.PlanDS.СправочникВидыРабот.Select("Название='Проектная работа'").Single()
        Assert.Single(frm.myRUP.PlanDS.ВыбранныеВидыРабот.Select("КодВидаРабот=" & CStr(kind("Код"))))
        Assert.True(dlg.CollVZ.Contains(CStr(kind("Код"))))
    End Sub

    <Fact>
    Public Sub TitleAndScheduleEachShowTheirPreview()
        ' The sections tsbMainPrint_Click prints for Титул and График (behind the licence gate).
        ' The title's template, from Dat beside the running exe (the runner's folder), as LibraryJobsTests puts it.
        Dim dat As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Dat")
        ' The template sits in Dat beside the running exe. madeDat and put record what this test
        ' creates, so Finally removes only those and leaves any folder or file that was already
        ' there.
        Dim tpl As String = IO.Path.Combine(dat, "TitlePrintFormNew.flx")
        Dim madeDat As Boolean = Not IO.Directory.Exists(dat), put As Boolean = Not IO.File.Exists(tpl)
        IO.Directory.CreateDirectory(dat)
        ' The template is copied from the Dat folder that sits beside the test assembly.
        If put Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dat", "TitlePrintFormNew.flx"), tpl)
        Dim previews As New List(Of String)
        Try
            ' Both prints run inside one Answering call. Each preview form is read in the order it
            ' is shown, its text boxes are joined, and it is then closed, so previews(0) is the
            ' title and previews(1) is the schedule.
            Answering(Function()
                          frm.Designer.DTitle.Print(True, 0, "", 0)
                          frm.Designer.DGYP.Print(True, 0, "")
                          Return True
                      End Function, Sub(f)
                                        previews.Add(String.Concat(f.Controls.OfType(Of TextBox)().Select(Function(t) t.Text)))
                                        f.Close()
                                    End Sub)
        Finally
            If put Then IO.File.Delete(tpl)
            ' Directory.Delete without recursion removes only an empty folder and throws
            ' otherwise, so it must run after the template has been deleted.
            If madeDat Then IO.Directory.Delete(dat)
        End Try
        Assert.Equal(2, previews.Count)
        Assert.Contains(frm.myRUP.Title.RUPText, previews(0))
        Assert.Contains("Календарный учебный график", previews(1))
    End Sub

    <Fact>
    Public Sub TitleOfAnOrdinaturaPlanOfFGOS3_ShowsItsHeadingAndApprover()
        ' An ordinatura plan of ФГОС ВПО (3) prints on the IO template (laid as the plain grid); its approver, "Ректор" Иванов И.И.
        Dim ord As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbOrd", "rbGOS3"))
        Dim rup As CRUP = ord.myRUP
        ' An official is added, then linked to this plan with Утвердил set, which makes him the
        ' plan's approver.
        Dim o = rup.PlanDS.ДолжностныеЛица.NewДолжностныеЛицаRow()
        o.ФИО = "Иванов И.И." : o.Должность = "Ректор"
        rup.PlanDS.ДолжностныеЛица.AddДолжностныеЛицаRow(o)
        Dim s = rup.PlanDS.ДолжЛица_Планы.NewДолжЛица_ПланыRow()
        s.КодПлана = rup.MyPlanRow.Код : s.КодДолжЛица = o.Код : s.Утвердил = True
        rup.PlanDS.ДолжЛица_Планы.AddДолжЛица_ПланыRow(s)
        Dim dat As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Dat")
        Dim tpl As String = IO.Path.Combine(dat, "TitlePrintFormIO.flx")
        Dim madeDat As Boolean = Not IO.Directory.Exists(dat), put As Boolean = Not IO.File.Exists(tpl)
        IO.Directory.CreateDirectory(dat)
        ' When the IO template is absent, its name is filled from the New template's file.
        If put Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dat", "TitlePrintFormNew.flx"), tpl)
        Dim preview As String = Nothing
        Try
            Answering(Function()
                          ord.Designer.DTitle.Print(True, 0, "", 0)
                          Return True
                      End Function, Sub(f)
                                        ' Only the last preview shown is kept, since this print is
                                        ' expected to show just one.
                                        preview = String.Concat(f.Controls.OfType(Of TextBox)().Select(Function(t) t.Text))
                                        f.Close()
                                    End Sub)
        Finally
            If put Then IO.File.Delete(tpl)
            If madeDat Then IO.Directory.Delete(dat)
        End Try
        ' This confirms the case the test intends: an ordinatura plan under a standard below 3.5.
        Assert.True(rup.EduOrd_Int AndAlso rup.OST < 3.5)
        Assert.Contains(rup.Title.RUPText, preview)
        Assert.Contains("Ректор", preview)
        Assert.Contains("Иванов И.И.", preview)
    End Sub
End Class
