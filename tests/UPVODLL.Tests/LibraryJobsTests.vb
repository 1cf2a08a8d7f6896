''' <summary>
''' The outside libraries' jobs as the plan editor's own code runs them: spell check, the licence
''' gate, the plan grid's Excel export and the title's Excel copy (the last two in a plan window,
''' frnMain in hidden mode, on a new plan made, saved and opened as DialogPrintTests do).
''' </summary>
Public Class LibraryJobsTests
    Implements IDisposable

    Private Shared ReadOnly MainModule As Type = GetType(frnMain).Assembly.GetType("UPVODLL.Main")
    Private ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_lib_" & Guid.NewGuid().ToString("N"))

    Private Shared Function CallMain(name As String, ParamArray args As Object()) As Object
        Return MainModule.GetMethod(name).Invoke(Nothing, args)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        MainModule.GetField("RuHunspell").SetValue(Nothing, Nothing)
        IO.File.Delete(file) : IO.File.Delete(file & ".plx")
    End Sub

    ''' <summary>A new plan, made offline as the start makes one, with a discipline of 72 hours in semester 1, saved and opened in a plan window.</summary>
    Private Function PlanWindow() As frnMain
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        MainModule.GetField("file_name").SetValue(Nothing, "&newplan1|" & CStr(3.5F) & "|4|2|0|6|2|0|0|0")
        Using made As New frnMain(True)
            Dim block As DataRow = made.myRUP.PlanDS.ПланыЦиклы.Select("ТипБлока=2 and ТипОбъекта=2 and Факультативы=false")(0)
            made.myRUP.ModulPlan.AddNewObject(CLng(block("Код")), CInt(block("Код")), 0, made.myRUP.MyPlanRow.Код, 2, 1, 1, "Математика", True, 0, 0)
            made.myRUP.ModulPlan.UpdateHours(made.myRUP.ModulPlan.ID_Disc, CType(made.myRUP.Plan.CollVZ(1), cVidZan).ID, 72D, 1, 1)
            Assert.True(Answering(Function() made.myRUP.SaveToFile(file & ".plx")))
        End Using
        MainModule.GetField("file_name").SetValue(Nothing, "&fopen" & file & ".plx")
        Return Answering(Function() New frnMain(True))
    End Function

    <Fact>
    Public Sub SpellCheck_AnswersFromTheRussianDictionary()
        ' The start sets Main.RuHunspell = Main.Hunspell("ru_RU") from <program folder>\Dat\Dict; under
        ' xunit the program folder is the runner's, so the same dictionary is taken from beside the tests.
        Dim dict As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dat", "Dict", "ru_RU")
        MainModule.GetField("RuHunspell").SetValue(Nothing, New NHunspell.Hunspell(dict & ".aff", dict & ".dic"))
        Assert.Equal({"плна"}, CType(CallMain("SpellCheck", "Учебный плна составлен"), List(Of String)))
        Assert.Empty(CType(CallMain("SpellCheck", "Учебный план составлен"), List(Of String)))
        Assert.Contains("план", CType(CallMain("Suggest", "плна"), List(Of String)))
    End Sub

    <Fact>
    Public Sub LicenceRefused_GateShowsTheDemoModeMessage()
        Assert.False(CBool(CallMain("IsLegal")))
        ' As the save, print and check commands gate on CRUP.IsLegal (-1 without a licence).
        Dim captions As New List(Of String)
        Assert.True(CBool(Answering(Function() CallMain("NotLegalMsg", -1, "Печать недоступна."), Sub(f)
                                                                                                 captions.Add(f.Text)
                                                                                                 f.Close()
                                                                                             End Sub)))
        Assert.Equal({"ВНИМАНИЕ!"}, captions)
    End Sub

    <Fact>
    Public Sub PlanGridExportToExcel_WritesAWorkbookWithTheGridsValues()
        Using frm As frnMain = PlanWindow()
            Assert.NotNull(frm.Designer)
            Dim grid = frm.Designer.DPlanModule.MainGrid
            Assert.True(grid.RowCount > 0)
            ' What ucPlan.tsbExportExcel_Click does once its save dialog has given the name.
            Dim excelVersion As String = CreateObject("Excel.application").version
            Assert.True(CDbl(excelVersion.Substring(0, excelVersion.IndexOf("."))) > 11)
            grid.ExportToXlsx(file)
            Using zip As New IO.Compression.ZipArchive(IO.File.OpenRead(file))
                Dim sheet As String = New IO.StreamReader(zip.GetEntry("xl/worksheets/sheet1.xml").Open()).ReadToEnd()
                Assert.Contains(">Наименование<", sheet)
                Assert.Contains(">Математика<", sheet)
                Assert.Contains(">72<", sheet)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TitleExcelCopy_ExportsTheTitlesCellTexts()
        ' Main.CorPath looks in Dat beside the running exe: under xunit, the runner's folder, so the
        ' shipped template is put there for the run.
        Dim dat As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Dat")
        Dim tpl As String = IO.Path.Combine(dat, "TitlePrintFormNew.flx")
        Dim madeDat As Boolean = Not IO.Directory.Exists(dat), put As Boolean = Not IO.File.Exists(tpl)
        IO.Directory.CreateDirectory(dat)
        If put Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Dat", "TitlePrintFormNew.flx"), tpl)
        Try
            Using frm As frnMain = PlanWindow()
                ' As frnMain's Excel copy (frnMain.ExportSections.vb) has the title written.
                frm.Designer.DTitle.Print(True, 1, file)
                Assert.Contains(frm.myRUP.Title.RUPText, IO.File.ReadAllText(file))
            End Using
        Finally
            If put Then IO.File.Delete(tpl)
            If madeDat Then IO.Directory.Delete(dat)
        End Try
    End Sub
End Class
