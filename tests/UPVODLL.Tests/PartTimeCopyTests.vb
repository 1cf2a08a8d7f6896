''' <summary>
''' Part-time copies of a full-time plan: Сервис → Создать план заочной (frmParamForPlanZ) or очно-заочной
''' (frmParamForPlanOZ) ф.о. на базе плана очной ф.о., behind the licence gate: the dialog frnMain opens there, with
''' its defaults (заочная: by courses, 3 sessions), OK.
''' </summary>
Public Class PartTimeCopyTests
    Inherits PlanWindows

    ''' <summary>Lectures (work kind 101) of each discipline: its semester in the full-time plan and its hours.</summary>
    Private Shared ReadOnly Disciplines As (Name As String, Semester As Integer, Hours As Decimal)() = {("Математика", 1, 72D), ("История", 1, 54D), ("Физика", 2, 36D), ("Химия", 2, 18D)}

    ''' <summary>The full-time bachelor plan with the disciplines in Б1's compulsory part, saved and opened.</summary>
    Private Function FullTimePlan() As frnMain
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        For Each d In Disciplines
            rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, d.Name, True, 0, 0)
            rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, 101, d.Hours, 1, d.Semester)
        Next
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Return PlanWindow("&fopen" & file)
    End Function

    ''' <summary>The copy dialog answered OK; the new plan's window.</summary>
    Private Function Copy(dlg As Form) As frnMain
        Answering(Function() dlg.ShowDialog(), Sub(f)
                                                   If f Is dlg Then CType(f.Controls.Find("btnOk", True)(0), Button).PerformClick() Else f.Close()
                                               End Sub)
        Dim made As frnMain = CObj(dlg).FFormMainNew
        windows.Add(made)
        Return made
    End Function

    ''' <summary>A discipline's cell in a column of the План tab's grid.</summary>
    Private Shared Function Cell(frm As frnMain, name As String, column As String) As Object
        Dim grid = frm.Designer.DPlanModule.MainGrid
        Dim handle As Integer = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) IsNot Nothing AndAlso Equals(grid.GetDataRow(h)("Name"), name))
        Return grid.GetRowCellValue(handle, grid.Columns(column))
    End Function

    ''' <summary>The Свод tab as entering it fills it: the contact hours of all blocks under "Сем. N".</summary>
    Private Shared Function SummaryContactHours(frm As frnMain, semester As Integer) As String
        frm.Designer.DPivotTbl.FillData()
        Dim fg = frm.Designer.DPivotTbl.Grid
        Dim total As Integer = Enumerable.Range(1, fg.Rows - 1).First(Function(r) fg.Cell(r, 2).Text = "Итого по всем блокам")
        Return fg.Cell(total, Enumerable.Range(0, fg.Cols).First(Function(c) fg.Cell(1, c).Text = "Сем. " & semester)).Text
    End Function

    ''' <summary>Semester 1's lectures in course 1's winter session (2), semester 2's in its summer session (3), and all in the course column.</summary>
    Private Shared Sub AssertCourseAndSessionHours(frm As frnMain)
        For Each d In Disciplines
            Assert.Equal(CObj(d.Hours), Cell(frm, d.Name, "Лек_S" & d.Semester + 1))
            Assert.Equal(CObj(d.Hours), Cell(frm, d.Name, "Лек1"))
        Next
    End Sub

    <Fact>
    Public Sub ExtramuralCopy_ShowsTheHoursInCourseAndSessionColumnsAndTheSummary()
        Dim made As frnMain = Copy(New frmParamForPlanZ(FullTimePlan()))
        AssertCourseAndSessionHours(made)
        ' Course 1 is the заочная plan's semester 1: 72 + 54 + 36 + 18.
        Assert.Equal("180", SummaryContactHours(made, 1))
    End Sub

    <Fact>
    Public Sub ExtramuralCopy_SavedAndOpened_ShowsTheSameHours()
        Dim made As CRUP = Copy(New frmParamForPlanZ(FullTimePlan())).myRUP
        Assert.True(Answering(Function() made.SaveToFile(file)))
        AssertCourseAndSessionHours(PlanWindow("&fopen" & file))
    End Sub

    <Fact>
    Public Sub ExtramuralCopy_CreditsTypedInTheLastSession_AreKeptForThatSession()
        ' 2 з.е. typed for Математика into the last session of the last course of the заочная copy.
        Dim rup As CRUP = Copy(New frmParamForPlanZ(FullTimePlan())).myRUP
        Dim row As DataRow = rup.ModulPlan(1).Select("Name='Математика'")(0)
        Dim last As Integer = rup.CountC * rup.CountS
        row("ZET_S" & last) = 2D
        rup.ModulPlan.ChangeZET("ZET_S" & last, row)
        Assert.Equal(2D, CDec(rup.PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & row("ID") & " and КодВидаРаботы=50 and Курс=" & rup.CountC)))
    End Sub

    <Fact>
    Public Sub ExtramuralCopy_LengthenedBySixMonths_IsBuilt()
        ' "Увеличить срок обучения" by 6 months, OK.
        Dim dlg As New frmParamForPlanZ(FullTimePlan())
        CType(dlg.Controls.Find("optUvelich", True)(0), RadioButton).Checked = True
        CType(dlg.Controls.Find("UpDownSrokMongth", True)(0), NumericUpDown).Value = 6
        Dim made As frnMain = Copy(dlg)
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.Single(made.myRUP.ModulPlan(1).Select("Name='Математика'"))
    End Sub

    <Fact>
    Public Sub SPOExtramuralCopyBySessions_SessionTotalOfABlockLeavesOutThatSessionsExamHours()
        ' A ФГОС СПО 3++ plan with 40 and 30 lecture hours of Основы философии in semesters 1 and 2, copied by courses
        ' (3 sessions); 6 and 4 exam hours typed into sessions 2 and 3 of the copy's plan grid.
        Dim full As CRUP = PlanWindow("&new", NewPlan("tpSPO", "rbSPO3pp")).myRUP
        full.ModulPlan.AddNewObject(-4, -4, 0, full.MyPlanRow.Код, 2, 1, 1, "Основы философии", True, 0, 0)
        full.ModulPlan.UpdateHours(full.ModulPlan.ID_Disc, 101, 40D, 1, 1)
        full.ModulPlan.UpdateHours(full.ModulPlan.ID_Disc, 101, 30D, 1, 2)
        Assert.True(Answering(Function() full.SaveToFile(file)))
        Dim dlg As New frmParamForPlanZ(PlanWindow("&fopen" & file))
        AddHandler dlg.Load, Sub() CType(dlg.Controls.Find("rbtCourse", True)(0), RadioButton).Checked = True
        Dim made As frnMain = Copy(dlg)
        Dim grid = made.Designer.DPlanModule.MainGrid
        Dim row As DataRow = made.myRUP.ModulPlan(1).Select("Name='Основы философии'")(0)
        Dim handle As Integer = Enumerable.Range(0, grid.RowCount).First(Function(h) grid.GetDataRow(h) Is row)
        grid.SetRowCellValue(handle, grid.Columns("Экз_S2"), 6D)
        grid.SetRowCellValue(handle, grid.Columns("Экз_S3"), 4D)
        Assert.Equal({CDec(row("ЧасовИтого_S2")) - 6D, CDec(row("ЧасовИтого_S3")) - 4D}, {made.myRUP.ModulPlan.HoursBlockItog(-4, 1, 0, 2), made.myRUP.ModulPlan.HoursBlockItog(-4, 1, 0, 3)})
    End Sub

    <Fact>
    Public Sub EveningCopy_ShowsItsContactHoursPerSemester()
        Dim made As frnMain = Copy(New frmParamForPlanOZ(FullTimePlan()))
        For Each d In Disciplines
            Assert.Equal(CObj(d.Hours), Cell(made, d.Name, "ЧасовАуд" & d.Semester))
        Next
        Assert.Equal({"126", "54"}, {SummaryContactHours(made, 1), SummaryContactHours(made, 2)})
    End Sub

    <Fact>
    Public Sub EveningCopy_WithoutTheScheduleCancelled_KeepsTheNewPlansConstraints()
        ' "Импорт графика" unticked, OK; the question about the missing schedule answered "Отмена".
        Dim dlg As New frmParamForPlanOZ(FullTimePlan())
        CType(dlg.Controls.Find("chkImportSpec", True)(0), CheckBox).Checked = False
        Dim clicked As Boolean = False
        Answering(Function() dlg.ShowDialog(), Sub(f)
                                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal AndAlso o IsNot dlg)
                                                   If box IsNot Nothing Then
                                                       box.DialogResult = DialogResult.Cancel
                                                   ElseIf Not clicked Then
                                                       clicked = True
                                                       dlg.BeginInvoke(Sub() CType(dlg.Controls.Find("btnOk", True)(0), Button).PerformClick())
                                                   End If
                                               End Sub)
        windows.Add(dlg.FFormMainNew)
        Assert.True(dlg.FFormMainNew.myRUP.PlanDS.EnforceConstraints)
    End Sub

    <Fact>
    Public Sub EveningCopy_WithEveryTransferTicked_IsBuilt()
        ' "Нормы" ticked as well, so every transfer option is ticked; OK once (its messages closed), then a dialog still open closed.
        Dim dlg As New frmParamForPlanOZ(FullTimePlan())
        CType(dlg.Controls.Find("chkNormy", True)(0), CheckBox).Checked = True
        Dim clicked As Boolean = False, done As Boolean = False
        Answering(Function() dlg.ShowDialog(), Sub(f)
                                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal AndAlso o IsNot dlg)
                                                   If box IsNot Nothing Then
                                                       box.Close()
                                                   ElseIf Not clicked Then
                                                       clicked = True
                                                       dlg.BeginInvoke(Sub()
                                                                           CType(dlg.Controls.Find("btnOk", True)(0), Button).PerformClick()
                                                                           done = True
                                                                       End Sub)
                                                   ElseIf done Then
                                                       dlg.Close()
                                                   End If
                                               End Sub)
        If dlg.FFormMainNew IsNot Nothing Then windows.Add(dlg.FFormMainNew)
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.Equal(CObj(72D), Cell(dlg.FFormMainNew, "Математика", "ЧасовАуд1"))
    End Sub

    <Fact>
    Public Sub ExtramuralCopyWithTwoSessions_ContactHoursOverTheMaximum_AreCutFromAPracticalClass()
        ' 4 з.е. and 36 lecture hours each in semester 1, with 2 and 40 practical hours (work kind 103) for Математика and
        ' Физика; copied with 2 sessions and 30 to 31 contact hours a course: the blocks' 20 % round up to 32 in session 1.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        For Each d In {("Математика", 2D), ("Физика", 40D), ("Химия", 0D)}
            rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, d.Item1, True, 0, 0)
            rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, 101, 36D, 1, 1)
            rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, 103, d.Item2, 1, 1)
            Dim row As DataRow = rup.ModulPlan(1).Select("Name='" & d.Item1 & "'")(0)
            row("ZET1") = 4D
            rup.ModulPlan.ChangeZET("ZET1", row)
        Next
        Assert.True(Answering(Function() rup.SaveToFile(file)))
        Dim dlg As New frmParamForPlanZ(PlanWindow("&fopen" & file))
        AddHandler dlg.Load, Sub()
                                 CType(dlg.Controls.Find("numCountS", True)(0), NumericUpDown).Value = 2
                                 CType(dlg.Controls.Find("chkMinAudCh", True)(0), CheckBox).Checked = True
                                 CType(dlg.Controls.Find("UpDownMinAudCh", True)(0), NumericUpDown).Value = 30
                                 CType(dlg.Controls.Find("UpDownMaxAudCh", True)(0), NumericUpDown).Value = 31
                             End Sub
        ' Математика's 0 practical hours cannot give 2, so Физика's 8 give them.
        Assert.Equal(6D, CDec(Copy(dlg).myRUP.ModulPlan(1).Select("Name='Физика'")(0)("Пр_S1")))
    End Sub

    ''' <summary>
    ''' A ФГОС СПО 3++ plan of 3 years 10 months, 40 lecture hours of Основы философии and theory weeks in semester 1 of each
    ''' course; its заочная copy (by semesters, as the dialog sets for it, or by courses) with "Увеличить срок обучения" by
    ''' 2 months, OK once: it shows no message (each is closed) and the copy is built.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub SPOExtramuralCopy_OfThreeYearsTenMonthsLengthenedByTwoMonths_IsBuiltWithoutAnError(byCourses As Boolean)
        Dim full As CRUP = PlanWindow("&new", NewPlan("tpSPO", "rbSPO3pp")).myRUP
        full.ModulPlan.AddNewObject(-4, -4, 0, full.MyPlanRow.Код, 2, 1, 1, "Основы философии", True, 0, 0)
        For course As Integer = 1 To full.CountC
            full.ModulPlan.UpdateHours(full.ModulPlan.ID_Disc, 101, 40D, course, 1)
        Next
        For Each week In full.PlanDS.ПланыГрафикиЯчейки.Select("Семестр=1")
            week("КодВидаДеятельности") = 1
        Next
        full.MyPlanRow.СрокОбучения = 3
        full.MyPlanRow.СрокОбученияМесяцев = 10
        Assert.True(Answering(Function() full.SaveToFile(file)))
        Dim dlg As New frmParamForPlanZ(PlanWindow("&fopen" & file))
        AddHandler dlg.Load, Sub()
                                 If byCourses Then CType(dlg.Controls.Find("rbtCourse", True)(0), RadioButton).Checked = True
                                 CType(dlg.Controls.Find("optUvelich", True)(0), RadioButton).Checked = True
                                 CType(dlg.Controls.Find("UpDownSrokMongth", True)(0), NumericUpDown).Value = 2
                             End Sub
        Dim shown As New List(Of String), clicked As Boolean = False, done As Boolean = False
        Answering(Function() dlg.ShowDialog(), Sub(f)
                                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal AndAlso o IsNot dlg)
                                                   If box IsNot Nothing Then
                                                       shown.Add(box.Text)
                                                       box.Close()
                                                   ElseIf Not clicked Then
                                                       clicked = True
                                                       dlg.BeginInvoke(Sub()
                                                                           Try
                                                                               CType(dlg.Controls.Find("btnOk", True)(0), Button).PerformClick()
                                                                           Finally
                                                                               done = True
                                                                           End Try
                                                                       End Sub)
                                                   ElseIf done Then
                                                       dlg.Close()
                                                   End If
                                               End Sub)
        If dlg.FFormMainNew IsNot Nothing Then windows.Add(dlg.FFormMainNew)
        Assert.Empty(shown)
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
    End Sub
End Class
