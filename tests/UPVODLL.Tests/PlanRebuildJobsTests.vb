''' <summary>
''' Сервис → Сдвинуть план and Перестроить план на набор с 9 классов (both behind the licence gate):
''' the code behind the gate copies the plan's data set (clsWorkSpace.AsCopy), changes the copy and
''' shows it in a new plan window.
''' </summary>
Public Class PlanRebuildJobsTests
    Inherits PlanWindows

    ''' <summary>The new plan window the command makes (Main.file_name set to "&amp;newplan" and the plan's parameters, as the command sets it).</summary>
    Private Function NewWindow(rup As CRUP) As frnMain
        GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetField("file_name").SetValue(Nothing,
            "&newplan" & rup.FormType & "|" & rup.OST & "|" & rup.CountC & "|" & rup.CountI & "|" & rup.CountS & "|" & rup.GYP.MaxCountD & "|" & rup.EduForm & "|" & If(rup.Settings.MagM3, 1, 0) & "|" & If(rup.Settings.Military, 1, 0) & "|" & rup.PlanParamRow("TypeHours").ToString())
        Dim frm As frnMain = Answering(Function() New frnMain())
        windows.Add(frm)
        Return frm
    End Function

    ''' <summary>The copy shown in the new window, as the command ends.</summary>
    Private Shared Sub Show(frm As frnMain, copy As CRUP, levels As Integer)
        For i As Integer = 1 To levels
            copy.CreateColumnsExpression(copy.myPlanDS.Tables("СтрокиПлана_Уровень" & i.ToString))
        Next
        Answering(Function()
                      frm.SetDataSources(copy)
                      frm.SetRUP(copy)
                      frm.Show()
                      Return True
                  End Function)
    End Sub

    <Fact>
    Public Sub MovePlan_OneCourseForward_NewPlanHoldsTheHoursAndScheduleThere()
        ' A bachelor plan with 72 hours of a discipline in course 1; dlgMovePlanItems as it opens
        ' (forward, one course), items and schedule moved.
        Dim rup As CRUP = PlanWindow("&new", AddressOf CreateBachelorPlan).myRUP
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
        rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, CType(rup.Plan.CollVZ(1), cVidZan).ID, 72D, 1, 1)
        Dim delta As Integer = New dlgMovePlanItems(rup).Delta

        Dim frm As frnMain = NewWindow(rup)
        Dim ws As New SOLBEFEN.clsWorkSpace(CType(rup.MyWS.plds.Copy, SOLBEFEN.dsSOLBEFEN), False, 0, 0.0!)
        ws.AsCopy()
        Dim moved As New CRUP(ws)
        moved.MyWS.MovePlanItem(delta)
        moved.MyWS.MoveScheduler(delta)
        moved.FillInfoPlan(True)
        moved.ModulPlan.FillVDforPlan()
        moved.ModulPlan.ImportInfoFromPlanInTables(False, True, True)
        Show(frm, moved, rup.CountLevel)

        Assert.Same(moved, frm.myRUP)
        Dim row = moved.PlanDS.ПланыСтроки.Single(Function(r) r.Дисциплина = "Математика")
        Assert.Equal({2S}, moved.PlanDS.ПланыНовыеЧасы.Where(Function(h) h.КодОбъекта = row.Код AndAlso h.Количество > 0).Select(Function(h) h.Курс).Distinct())
    End Sub

    <Fact>
    Public Sub NewSPOPlanByProfession_RebuiltFor9Classes_OpensInANewWindow()
        ' A new СПО по профессии plan (no hours in its general-education cycle, so the command is
        ' offered); the rebuilt copy, one year longer, is shown in a new window.
        Dim rup As CRUP = PlanWindow("&new", NewPlan("tpSPO", "rbNPO")).myRUP
        Assert.False(rup.MyWS.HasSPO_BlockOOP())
        Dim years As Integer = rup.MyPlanRow.СрокОбучения

        Dim frm As frnMain = NewWindow(rup)
        Dim ws As New SOLBEFEN.clsWorkSpace(CType(rup.MyWS.plds.Copy, SOLBEFEN.dsSOLBEFEN), False, 0, 0, "", "", "", False, Nothing)
        ws.AsCopy(0)
        Dim rebuilt As New CRUP(ws)
        rebuilt.MyWS.RebuildPlanSPO_11To9()
        rebuilt.FillInfoPlan(True)
        rebuilt.ModulPlan.ImportInfoFromPlanInTables(False, True, True)
        Show(frm, rebuilt, rup.CountLevel)

        Assert.Same(rebuilt, frm.myRUP)
        Assert.Equal(years + 1, rebuilt.MyPlanRow.СрокОбучения)
    End Sub

    <Fact>
    Public Sub ConvertedPlan_SearchCodeOfAProgramNotInUse_TakesThatProgram()
        ' The converted plan (ConvertTo) has no programme; the one top-level programme of its
        ' standard with the search code is not marked in use, so the second search must find it.
        Dim frm As frnMain = PlanWindow("&new", AddressOf CreateBachelorPlan)
        Dim rup As CRUP = frm.myRUP
        rup.MyPlanRow("КодООП") = DBNull.Value
        Dim oop = rup.PlanDS.ООП.NewООПRow()
        oop.Шифр = "99.03.99"
        oop.Название = "Программа не в работе"
        oop.ТипГОСа = rup.MyPlanRow.ТипГОСа
        oop.Используется = False
        rup.PlanDS.ООП.AddООПRow(oop)

        Answering(Function()
                      frm.SetOtherParam(New CParamConvertGOS_3_plus With {.ClearSpec = True, .FindCodeOOP = "99.03.99"})
                      Return True
                  End Function)

        Assert.Equal(Of Object)(oop.Код, rup.MyPlanRow("КодООП"))
    End Sub
End Class
