''' <summary>
''' The general transfer-credit protocol (CRUP.CreateFReportProtokol) and a variant of it, on a plan made
''' and opened as frnMain.OpenPlan opens plans, with one credited and one re-certified row.
''' </summary>
Public Class ProtokolTests
    Implements IDisposable

    Private ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_prot_" & Guid.NewGuid().ToString("N") & ".plx")
    ' The program looks for its templates in Dat beside the running exe (Main.CorPath); under the test
    ' runner that is the runner's folder, so the shipped general template is put there for the run.
    Private Shared ReadOnly dat As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Dat")
    Private ReadOnly written As New List(Of String)
    Private ReadOnly rup As CRUP

    Public Sub New()
        ' A full-time bachelor plan (level 2, OST 3.5) made offline, with one credited (ТипПерезачета 1)
        ' and one re-certified (2) discipline with their credit units, hours and grades, saved as .plx.
        Dim ws As New SOLBEFEN.clsWorkSpace(True, 2, 3.5F, "", "", "", True, Nothing)
        Dim p = ws.plds.Планы.NewПланыRow()
        p.ИмяФайла = "test" : p.УчебныйГод = "2024-2025" : p.КодУровняОбразования = 2 : p.ТипГОСа = 3.5F
        p.СеместровНаКурсе = 2 : p.ЧислоКурсов = 4 : p.ЧислоСессий = 0 : p.КодФормыОбучения = 1
        p.НомерВерсииПриложения = 40223 : p.ТипПереаттестации = 1
        Dim g = ws.plds.ПланыНовыеГрафики.NewПланыНовыеГрафикиRow()
        g.КоличествоЧастейВНеделе = 1
        ws.plds.ПланыНовыеГрафики.AddПланыНовыеГрафикиRow(g)
        p.КодГрафика = g.Код
        ws.plds.Планы.AddПланыRow(p)
        Dim block = ws.AddNewBlock(0, p.Код, 0, 1, 2, False, 1000, "Б1", "Дисциплины", 1)
        For Each d In {New Object() {"Математика", 1, 3, 108, SOLBEFEN.Global.Ocenka.Отлично}, New Object() {"Физика", 2, 2, 72, SOLBEFEN.Global.Ocenka.Зачет}}
            Dim r = ws.plds.ПланыСтроки.NewПланыСтрокиRow()
            r.КодПлана = p.Код : r.КодБлока = block.Код
            r.Дисциплина = d(0) : r.ТипОбъекта = 2 : r.ТипПерезачета = d(1)
            r.ЗЕТизучено = d(2) : r.ЧасовИзучено = d(3) : r("Оценка") = CInt(d(4))
            ws.plds.ПланыСтроки.AddПланыСтрокиRow(r)
        Next
        Assert.True(ws.SaveToFile(file))
        ' As frnMain.OpenPlan.
        Dim RI As New SOLBEFEN.RUPInfo(file, Nothing, False, False)
        rup = New CRUP(New SOLBEFEN.clsWorkSpace(Not RI.NewDS, RI.EduForm, RI.GOS, "", "", "", True, Nothing), RI.EduForm, RI.FormType, RI.GOS, RI.CountC, RI.CountI, RI.CountD, RI.CountS, RI.MagM3, False, RI.NewDS, RI.Military, False, False, 0, 0)
        Assert.True(rup.LoadFromFile(file, RI.NewDS))
        PutGeneralTemplate(written)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(file)
        Remove(written)
    End Sub

    ''' <summary>The shipped general template laid in Dat for the run (see PutTemplate).</summary>
    Friend Shared Sub PutGeneralTemplate(laid As List(Of String))
        PutTemplate("ProtokolReport.frx", IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CRUP).Assembly.Location), "Dat", "ProtokolReport.frx")), laid)
    End Sub

    ''' <summary>A template laid in Dat unless one lies there; what is laid (the file, Dat if made) goes first on laid, for Remove.</summary>
    Private Shared Sub PutTemplate(name As String, text As String, laid As List(Of String))
        Dim f = IO.Path.Combine(dat, name)
        If IO.File.Exists(f) Then Return
        If Not IO.Directory.Exists(dat) Then IO.Directory.CreateDirectory(dat) : laid.Insert(0, dat)
        IO.File.WriteAllText(f, text) : laid.Insert(0, f)
    End Sub

    Friend Shared Sub Remove(laid As List(Of String))
        laid.ForEach(Sub(p) If IO.File.Exists(p) Then IO.File.Delete(p) Else IO.Directory.Delete(p))
    End Sub

    ''' <summary>Runs the job; the window it opens (report or message) is read and closed.</summary>
    Private Shared Function Shown(job As Action) As String
        Dim text As String = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   text = f.Text & vbLf & String.Join(vbLf, f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                   t.Stop() : f.Close() : Exit For
                               Next
                           End Sub
        t.Start()
        job()
        t.Stop()
        Return text
    End Function

    <Fact>
    Public Sub GeneralProtocol_ListsCreditedAndRecertifiedRowsWithHours()
        Dim text = Shown(Sub() rup.CreateFReportProtokol())
        Assert.Contains("ProtokolReport.frx", text)
        Assert.Contains("1 | Математика | (3зет/108час) | Отлично", text)
        Assert.Contains("1 | Физика | (2зет/72час) | Зачет", text)
    End Sub

    <Fact>
    Public Sub GeneralProtocol_ListsEveryApprovingSignatory()
        For Each name In {"Иванов И.И.", "Петров П.П."}
            Dim o = rup.PlanDS.ДолжностныеЛица.NewДолжностныеЛицаRow()
            o.ФИО = name : o.Должность = "Проректор"
            rup.PlanDS.ДолжностныеЛица.AddДолжностныеЛицаRow(o)
            Dim s = rup.PlanDS.ДолжЛица_Планы.NewДолжЛица_ПланыRow()
            s.КодПлана = rup.MyPlanRow.Код : s.КодДолжЛица = o.Код : s.Тип = 1 : s.Утвердил = True
            rup.PlanDS.ДолжЛица_Планы.AddДолжЛица_ПланыRow(s)
        Next
        Dim text = Shown(Sub() rup.CreateFReportProtokol())
        Assert.Contains("Иванов И.И. - Проректор;", text)
        Assert.Contains("Петров П.П. - Проректор;", text)
        Assert.Contains("_______________          Иванов И.И.", text)
    End Sub

    <Fact>
    Public Sub VariantTemplate_IsLoadedAndFilled()
        PutTemplate("ProtokolReport_GALRARO.frx", IO.File.ReadAllText(IO.Path.Combine(dat, "ProtokolReport.frx")).Replace("ПРОТОКОЛ", "ПРОТОКОЛ GALRARO"), written)
        Dim text = Shown(AddressOf rup.CreateProtokol_GALRARO)
        Assert.Contains("ПРОТОКОЛ GALRARO", text)
        Assert.Contains("Математика", text)
        Assert.Contains("Физика", text)
    End Sub
End Class
