''' <summary>
''' The outside libraries' jobs as the plan editor's own code runs them: spell check, the licence
''' gate, the plan grid's Excel export and the title's Excel copy (the last two in a plan window,
''' frnMain in hidden mode, on a new plan made as DialogPrintTests make it).
''' </summary>
Public Class LibraryJobsTests
    Implements IDisposable

    Private Const NeedsPlanWindow As String = "frnMain does not yet open a plan here (CRUP new plan: DivideByZero in CWeekItem; opened plan: NullReference in CGDPlanModule.RunDesignerBandColumns)"
    Private Shared ReadOnly MainModule As Type = GetType(frnMain).Assembly.GetType("UPVODLL.Main")
    Private ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "upvodll_lib_" & Guid.NewGuid().ToString("N"))

    Private Shared Function CallMain(name As String, ParamArray args As Object()) As Object
        Return MainModule.GetMethod(name).Invoke(Nothing, args)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        MainModule.GetField("RuHunspell").SetValue(Nothing, Nothing)
        IO.File.Delete(file)
    End Sub

    ''' <summary>A new plan window, as the start makes one after "new plan" (offline, as the start window sets).</summary>
    Private Shared Function NewPlanWindow() As frnMain
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        MainModule.GetField("file_name").SetValue(Nothing, "&newplan1|" & CStr(3.5F) & "|4|2|0|6|2|0|0|0")
        Return New frnMain(True)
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
        Dim caption As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       caption = f.Text : f.Close() : timer.Stop() : Return
                                   Next
                               End Sub
        timer.Start()
        Assert.True(CBool(CallMain("NotLegalMsg", -1, "Печать недоступна.")))
        timer.Dispose()
        Assert.Equal("ВНИМАНИЕ!", caption)
    End Sub

    <Fact>
    Public Sub PlanGridExportToExcel_WritesAWorkbookWithTheGridsValues()
        Using frm As frnMain = NewPlanWindow()
            Dim grid = frm.Designer.DPlanModule.MainGrid
            Assert.True(grid.RowCount > 0)
            ' What ucPlan.tsbExportExcel_Click does once its save dialog has given the name.
            Dim excelVersion As String = CreateObject("Excel.application").version
            Assert.True(CDbl(excelVersion.Substring(0, excelVersion.IndexOf("."))) > 11)
            grid.ExportToXlsx(file)
            Using zip As New IO.Compression.ZipArchive(IO.File.OpenRead(file))
                Dim sheet As String = New IO.StreamReader(zip.GetEntry("xl/worksheets/sheet1.xml").Open()).ReadToEnd()
                Assert.Contains(">" & grid.VisibleColumns(0).Caption & "<", sheet)
                Assert.Contains(">" & grid.GetRowCellDisplayText(grid.GetVisibleRowHandle(0), grid.VisibleColumns(0)) & "<", sheet)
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
            Using frm As frnMain = NewPlanWindow()
                ' As frnMain's Excel copy (frnMain.8.vb) has the title written.
                frm.Designer.DTitle.Print(True, 1, file)
                Assert.Contains(frm.myRUP.Title.RUPText, IO.File.ReadAllText(file))
            End Using
        Finally
            If put Then IO.File.Delete(tpl)
            If madeDat Then IO.Directory.Delete(dat)
        End Try
    End Sub
End Class
