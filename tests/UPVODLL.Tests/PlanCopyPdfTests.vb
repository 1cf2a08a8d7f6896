Imports PdfSharp.Pdf

''' <summary>
''' The plan's PDF copy as frnMain makes it behind its licence check (frnMain.ExportSections.vb ExportPDForExcel): each section
''' printed to its PDF file, then the files joined page by page by frnMain.CopyPagesPDF into one document.
''' </summary>
Public Class PlanCopyPdfTests
    Implements IDisposable

    Private ReadOnly dir As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "upvodll_copy_" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        System.IO.Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ScheduleAndPlanSections_JoinedByCopyPagesPDF_GiveOnePdf()
        System.IO.Directory.CreateDirectory(dir)
        GetType(frnMain).Assembly.GetType("UPVODLL.Constants").GetField("OfflineDB").SetValue(Nothing, True)
        GetType(frnMain).Assembly.GetType("UPVODLL.Main").GetField("file_name").SetValue(Nothing, "&new")
        Using frm As frnMain = Answering(Function() New frnMain(True), Sub(f) CType(f.Controls.Find("OK_Button", True)(0), Button).PerformClick())
            ' The schedule goes through FlexCell's Excel export and the spreadsheet (its readable PDF), the plan through a printing link.
            Answering(Function()
                          frm.Designer.DGYP.Print(True, 2, System.IO.Path.Combine(dir, "sheetGYP.pdf"))
                          frm.Designer.DPlanModule.Print(False, 2, System.IO.Path.Combine(dir, "sheetPlan.pdf"), False)
                          Return True
                      End Function)
            Dim copyPages = GetType(frnMain).GetMethod("CopyPagesPDF", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim file As String = System.IO.Path.Combine(dir, "plan.pdf")
            Using doc As New PdfDocument
                For Each section In {"sheetGYP.pdf", "sheetPlan.pdf"}
                    copyPages.Invoke(frm, {doc, System.IO.Path.Combine(dir, section)})
                Next
                doc.Save(file)
            End Using
            Using joined As PdfDocument = IO.PdfReader.Open(file, IO.PdfDocumentOpenMode.Import)
                Assert.True(joined.PageCount >= 2, joined.PageCount.ToString())
            End Using
        End Using
    End Sub
End Class
