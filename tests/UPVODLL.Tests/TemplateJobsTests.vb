''' <summary>
''' The templates the plan editor's jobs load, on a new bachelor plan made as the start makes one, whose
''' title is given a direction and a term: the ОПОП description and the additional template written to a
''' folder, the reports on the programme under orders 667, 360 and 913 (called behind the licence gate),
''' the workspace's message for a plan without a direction code, the global check's result window, and
''' universities' own descriptions from templates laid in Dat\ (a plan with an empty term, or without a direction).
''' </summary>
Public Class TemplateJobsTests
    Inherits PlanWindows

    Private Shared ReadOnly MainModule As Type = GetType(frnMain).Assembly.GetType("UPVODLL.Main")
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_tpl_" & Guid.NewGuid().ToString("N"))
    ' The program reads Dat\ beside the running exe (Main.CorPath), under xunit the runner's folder: the
    ' shipped files are laid there for the run.
    Private ReadOnly dat As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Dat")
    Private ReadOnly written As New List(Of String)
    Private ReadOnly frm As frnMain
    ' The user's saved template paths, which the ОПОП dialog rewrites: put back after the run.
    Private ReadOnly paths As String = IO.Path.Combine(CStr(MainModule.GetMethod("PathForTemplates").Invoke(Nothing, Nothing)), "PathTemplates.xml")
    Private ReadOnly savedPaths As String = If(IO.File.Exists(paths), IO.File.ReadAllText(paths), Nothing)

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        Dim shipped As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CRUP).Assembly.Location), "Dat")
        For Each name In {"OPOP_General.frx", "AddTemplate.frx", IO.Path.Combine("GlCheck", "XSLTFileRezultGl.xslt")}
            Dim target As String = IO.Path.Combine(dat, name)
            If IO.File.Exists(target) Then Continue For
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            IO.File.Copy(IO.Path.Combine(shipped, name), target) : written.Add(target)
        Next
        ' The start's "new plan": DialogNewPlan, higher education with its defaults (bachelor, full-time).
        frm = PlanWindow("&new", AddressOf CreateBachelorPlan)
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        If savedPaths Is Nothing Then IO.File.Delete(paths) Else IO.File.WriteAllText(paths, savedPaths)
        written.ForEach(AddressOf IO.File.Delete)
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' The title as a user fills it: a direction typed into the list of directions with its term
    ''' (DialogSpecList adds it to ООП with a negative code) and chosen in the code editor, and the term
    ''' of study, 4 years 0 months, in its dialog (TitleSetSrokO).
    ''' </summary>
    Private Sub FillTitle()
        Dim rup As CRUP = frm.myRUP
        Dim oop = rup.PlanDS.ООП.NewООПRow()
        oop.Код = -1 : oop.Шифр = "09.03.01" : oop.Название = "Информатика и вычислительная техника" : oop.СрокЛет = 4
        oop.ТипГОСа = rup.OST : oop("Квалификация") = rup.MyPlanRow("КодУровняОбразования")
        rup.PlanDS.ООП.AddООПRow(oop)
        Dim edit As Object = frm.Controls.Find("SpecCodeEdit", True)(0)
        Answered(Sub() edit.EditValue = -1)
        Answering(Function()
                      frm.TitleSetSrokO()
                      Return True
                  End Function, Sub(f)
                                    Dim lookups = AllControls(f).Where(Function(c) c.GetType().Name = "LookUpEdit").Cast(Of Object)().ToList()
                                    lookups(0).EditValue = 4 : lookups(1).EditValue = 0
                                    CType(f.AcceptButton, Button).PerformClick()
                                End Sub)
        Assert.Equal(-1, rup.MyPlanRow.КодООП)
        Assert.Equal(4, rup.MyPlanRow.СрокОбучения)
        ' A discipline of 72 hours in semester 1, as the plan grid adds one.
        Dim block As DataRow = rup.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
        rup.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, rup.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
        rup.ModulPlan.UpdateHours(rup.ModulPlan.ID_Disc, CType(rup.Plan.CollVZ(1), cVidZan).ID, 72D, 1, 1)
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>
    ''' Runs a job as a user answers it: each window it opens is recorded (caption and text) and accepted
    ''' (dialogs' OK, the folder dialog with the test's folder), or closed when it has no OK.
    ''' </summary>
    Private Function Answered(job As Action) As List(Of String)
        Dim shown As New List(Of String)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Answering(Function()
                      job()
                      Return True
                  End Function, Sub(f)
                                    Dim message = f.GetType().GetField("msgbox_text", flags)
                                    shown.Add(f.Text & vbLf & If(message IsNot Nothing, CStr(message.GetValue(f)), String.Join(vbLf, AllControls(f).Select(Function(c) c.Text))))
                                    Dim owner = f.GetType().GetField("owner", flags)
                                    If owner IsNot Nothing AndAlso TypeOf owner.GetValue(f) Is FolderBrowserDialog Then CType(owner.GetValue(f), FolderBrowserDialog).SelectedPath = folder
                                    Dim ok = f.Controls.Find("OK_Button", True)
                                    If ok.Length > 0 Then CType(ok(0), Button).PerformClick() Else If f.AcceptButton IsNot Nothing Then CType(f.AcceptButton, Button).PerformClick() Else f.Close()
                                End Sub)
        Return shown
    End Function

    <Fact>
    Public Sub OPOP_IsWrittenWithThePlansDirection()
        FillTitle()
        Dim shown = Answered(AddressOf frm.myRUP.CreateOPOP_General)
        Dim doc As String = IO.Directory.GetFiles(folder, "*_Описание_ОПОП.docx").Single()
        Assert.Contains("Шаблон ОПОП успешно создан в папке: " & folder & "\" & IO.Path.GetFileName(doc), shown.Last())
        Dim text As String = IO.File.ReadAllText(doc)
        Assert.Contains("Направление подготовки: 09.03.01 Информатика и вычислительная техника", text)
        Assert.Contains("<td>Математика</td><td>72</td>", text)
    End Sub

    <Fact>
    Public Sub OPOP_SavedEmptyTemplatePath_KeepsTheShippedTemplate()
        ' An empty path saved for the ОПОП template (as the dialog's OK saved it when no template shipped).
        FillTitle()
        frm.myRUP.pathTemplates.Find(Function(p) p.type = 1).path = ""
        frm.myRUP.SerializeFilePathTemplates("PathTemplates.xml")
        Dim shown = Answered(AddressOf frm.myRUP.CreateOPOP_General)
        Assert.Contains("Шаблон ОПОП успешно создан", shown.Last())
    End Sub

    <Fact>
    Public Sub OPOP_OfAnOrdinaturaPlan_NamesItsLevel()
        ' A new plan of ordinatura (DialogNewPlan, ВО, Ординатура).
        Dim ord As frnMain = PlanWindow("&new", NewPlan("tpVO", "rbOrd"))
        Answered(AddressOf ord.myRUP.CreateOPOP_General)
        Dim text As String = IO.File.ReadAllText(IO.Directory.GetFiles(folder, "*_Описание_ОПОП.docx").Single())
        Assert.Contains("Уровень ординатура: программа ординатуры", text)
    End Sub

    <Fact>
    Public Sub OPOP_ProfessionalCompetenceLinkedToAGeneralizedFunctionOnly_IsListed()
        ' A ПК whose link names a generalized function of a standard but no standard code, as the
        ' competence's link filter admits.
        FillTitle()
        Dim ds = frm.myRUP.PlanDS
        Dim pk = ds.ПланыКомпетенции.NewПланыКомпетенцииRow()
        pk.КодПлана = frm.myRUP.MyPlanRow.Код : pk.ШифрКомпетенции = "ПК-1" : pk.Наименование = "Способен разрабатывать программы"
        ds.ПланыКомпетенции.AddПланыКомпетенцииRow(pk)
        Dim std = ds.псСтандарты.NewпсСтандартыRow()
        std.Код = 1 : std.НомерВГруппе = "06.001" : std.НаименованиеСтандарта = "Программист"
        ds.псСтандарты.AddпсСтандартыRow(std)
        Dim otf = ds.псОбобщенныеФункции.NewпсОбобщенныеФункцииRow()
        otf.Код = 1 : otf.КодСтандарта = 1 : otf.Шифр = "A" : otf.ОбобщеннаяФункция = "Разработка программного обеспечения"
        ds.псОбобщенныеФункции.AddпсОбобщенныеФункцииRow(otf)
        Dim link = ds.ПланыКомпетенцииПрофСтандарты.NewПланыКомпетенцииПрофСтандартыRow()
        link.Код = 1 : link.КодКомпетенции = pk.Код : link.КодОТФ = 1
        ds.ПланыКомпетенцииПрофСтандарты.AddПланыКомпетенцииПрофСтандартыRow(link)
        Dim shown = Answered(AddressOf frm.myRUP.CreateOPOP_General)
        Assert.Contains("Шаблон ОПОП успешно создан", shown.Last())
        Assert.Contains("ПК-1", IO.File.ReadAllText(IO.Directory.GetFiles(folder, "*_Описание_ОПОП.docx").Single()))
    End Sub

    ''' <summary>
    ''' Runs a programme description job of a university's own template, laid in Dat\ with the given data
    ''' bands (each holding a text "tx" and the band's name from its third letter on) after the title band,
    ''' then run and answered as Answered does.
    ''' </summary>
    Private Function Described(template As String, bands As String, job As Action, Optional title As XElement = Nothing) As List(Of String)
        Dim frx As String = IO.Path.Combine(dat, template)
        Call <Report><ReportPage Name="Page1"><%= title %>
                 <%= bands.Split(" "c).Select(Function(b) <DataBand Name=<%= b %>><TextObject Name=<%= "tx" & b.Substring(2) %>/></DataBand>) %>
             </ReportPage></Report>.Save(frx)
        written.Add(frx)
        Return Answered(job)
    End Function

    <Fact>
    Public Sub OPOP_CALROMEX_OfAPlanWithoutTerm_IsWritten()
        ' A full-time plan whose study term is empty (a plan file saved without it).
        FillTitle()
        frm.myRUP.MyPlanRow("СрокОбучения") = DBNull.Value
        Dim shown = Described("КИУOPOP.frx", "dbOF dbOZF dbZF DBKadMag dbTrebMag dbTrebBak DBKadBak dbPS DbUK DbOPK DbPK dbRazr dbElemPS",
                              AddressOf frm.myRUP.CreateOPOP_CALROMEX,
                              <ReportTitleBand Name="Title"><TextObject Name="txtIndSrok"/><TextObject Name="Text3"/>
                                  <TableObject Name="Table1"><TableColumn Name="Column1"/><TableRow Name="Row1">
                                      <TableCell Name="CellB1"/><TableCell Name="CellB2"/><TableCell Name="CellB3"/><TableCell Name="CellB4"/>
                                  </TableRow></TableObject></ReportTitleBand>)
        Assert.Contains("Протокол успешно создан в папке: ", shown.Last())
        Assert.Contains("в очной форме обучения", IO.File.ReadAllText(IO.Directory.GetFiles(folder, "*_Описание_ОПОП.docx").Single()))
    End Sub

    <Fact>
    Public Sub OPOP_ObraLor_OfAPlanWithoutDirection_IsWritten()
        ' The new plan has no direction: its programme codes are empty.
        Dim shown = Described("МГУТиУOPOP.frx", "dbOF DbGE DbMagRuk DbOPK DbOPKG DbOPKH DbOPKHG DbPK DbPK1 DbPP DbPpr DbUK DbUpr DbVKR dbDiscNotMag dbPS dbPS1 dbRab dbRab1 dbRabot1 dbZadOb",
                              AddressOf frm.myRUP.CreateOPOP_MGUTiU)
        Assert.Contains("Протокол успешно создан в папке: ", shown.Last())
    End Sub

    <Fact>
    Public Sub AdditionalTemplate_IsWrittenWithThePlansDisciplines()
        FillTitle()
        Dim shown = Answered(AddressOf frm.myRUP.CreateSpecTemplate)
        Dim doc As String = IO.Directory.GetFiles(folder, "AddTemplate_*.docx").Single()
        Assert.Contains("Дополнительный шаблон успешно создан в папке: " & folder & "\" & IO.Path.GetFileName(doc), shown.Last())
        Assert.Contains("<td>Математика</td>", IO.File.ReadAllText(doc))
    End Sub

    <Fact>
    Public Sub Report667_IsBuiltForThePlansDirection()
        FillTitle()
        Dim report As String = Answered(Sub() frm.myRUP.MyWS.CreateFReportOOP(False)).Single()
        Assert.StartsWith("OOPReport.frx", report)
        Assert.Contains("09.03.01 Информатика и вычислительная техника", report)
    End Sub

    <Fact>
    Public Sub Report360_ListsThePlansDisciplines()
        FillTitle()
        Dim shown = Answered(Sub() frm.myRUP.MyWS.CreateFReportOOP2020(Nothing))
        Assert.StartsWith("Параметры отчета", shown(0))
        Assert.StartsWith("OOPReport2020.frx", shown(1))
        Assert.Contains("1 | Математика", shown(1))
    End Sub

    <Fact>
    Public Sub Report913_ListsThePlansDisciplines()
        FillTitle()
        Dim shown = Answered(Sub() frm.myRUP.MyWS.CreateFReportOOP2024(Nothing))
        Assert.StartsWith("Параметры отчета", shown(0))
        Assert.StartsWith("OOPReport2024.frx", shown(1))
        Assert.Contains(" | Математика", shown(1))
    End Sub

    <Fact>
    Public Sub ReportOnAPlanWithoutDirection_ShowsTheWorkspacesMessage()
        Assert.Equal({"Ошибка" & vbLf & "В плане не указан код направления/специальности! Построение отчета невозможно."},
                     Answered(Sub() frm.myRUP.MyWS.CreateFReportOOP(False)))
    End Sub

    <Fact>
    Public Sub GlobalCheck_ResultWindowShowsTheChecksRows()
        FillTitle()
        ' As the command does behind its licence gate: the settings window, then "Проверить".
        Dim param As New frmParamGlobalCheck(frm.myRUP, frm.Designer)
        Dim shown = Answered(Sub()
                                 param.Show()
                                 CType(param.Controls.Find("Button1", True)(0), Button).PerformClick()
                             End Sub)
        Dim result As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) TypeOf f Is frmRezultGlobalCheck)
        Assert.StartsWith("Глобальная проверка УП(", result.Text)
        ' The page the window shows, made from the check's CurResult.xml by the shipped stylesheet.
        Dim html As String = IO.File.ReadAllText(IO.Path.Combine(CStr(MainModule.GetMethod("PathForGlCheckResults").Invoke(Nothing, Nothing)), "CurResult.html"))
        Assert.Contains("<td style=""padding-left:12px"">Всего_ЗЕТ</td><td>Отклонение: 1<br />Норма: 240<br />Факт: 0<br />", html)
        ' Closing asks whether to keep the page; not kept.
        Answering(Function()
                      result.Close()
                      Return True
                  End Function)
    End Sub
End Class
