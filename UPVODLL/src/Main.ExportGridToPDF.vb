' A FlexCell grid is exported to PDF by a round trip through Excel: the grid is saved as a
' temporary xls beside the target file, loaded into a DevExpress spreadsheet form, given landscape
' layout, margins, first-page headers and footers, and one-page-wide scaling, then written as PDF.
' The temporary xls is deleted afterwards. Two small data classes for version and news details sit
' alongside.
Imports SOLBEFEN.DB
Imports FlexCell

Imports System.Data.DataTableExtensions
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports System.Drawing.Printing

Partial Module Main
    Public Class _newVersionInfo
        Public o_version As System.Version = Nothing
        Public s_message As String = ""
        Public s_url As String = ""
    End Class
    Public Class _news
        ''' <summary>
        ''' Defaults to the moment the instance is created, not to a value taken from any news
        ''' source.
        ''' </summary>
        Public d As Date = Date.Now
        Public s_title As String = ""
        Public s_message As String = ""
        Public s_url As String = ""

    End Class

    Sub ExportGridToReadablePDF(fGrid As FlexCell.Grid, ByVal fileSheetName As String)
        Dim pdfFileName As String = CorPath(fileSheetName)
        ' The temporary xls shares the PDF's folder and base name, so it is written and deleted
        ' next to the output.
        Dim xlsFileName As String = System.IO.Path.ChangeExtension(pdfFileName, "xls")
        fGrid.ExportToExcel(xlsFileName, True, True)

        Dim spreadsheet As New frmSHeet
        spreadsheet.SpreadsheetControl1.LoadDocument(xlsFileName)

        spreadsheet.SpreadsheetControl1.Document.Worksheets(0).ActiveView.Orientation = DevExpress.Spreadsheet.PageOrientation.Landscape
        Dim rr = spreadsheet.SpreadsheetControl1.Document.Worksheets(0).ActiveView
        rr.Margins.Left = 30
        rr.Margins.Top = 60
        rr.Margins.Right = 30
        rr.Margins.Bottom = 30
        rr.Margins.Header = 20


        Dim hfOptions = spreadsheet.SpreadsheetControl1.Document.Worksheets(0).HeaderFooterOptions
        ' With DifferentFirst set, the grid's header and footer texts apply to the first page
        ' only; this code sets nothing for later pages.
        hfOptions.DifferentFirst = True
        hfOptions.FirstHeader.Left = fGrid.PageSetup.LeftHeader
        hfOptions.FirstHeader.Center = fGrid.PageSetup.CenterHeader
        hfOptions.FirstHeader.Right = fGrid.PageSetup.RightHeader

        hfOptions.FirstFooter.Left = fGrid.PageSetup.LeftFooter
        hfOptions.FirstFooter.Center = fGrid.PageSetup.CenterFooter
        hfOptions.FirstFooter.Right = fGrid.PageSetup.RightFooter

        ' FitToPage together with FitToWidth 1 and FitToHeight 0 scales the sheet so that all columns
        ' fit one page width, on as many pages as its rows take.
        spreadsheet.SpreadsheetControl1.Document.Worksheets(0).PrintOptions.FitToPage = True
        spreadsheet.SpreadsheetControl1.Document.Worksheets(0).PrintOptions.FitToWidth = 1
        spreadsheet.SpreadsheetControl1.Document.Worksheets(0).PrintOptions.FitToHeight = 0
        spreadsheet.SpreadsheetControl1.Document.Worksheets(0).Cells.Alignment.ShrinkToFit = True
        ' "@" is the text number format, applied to every cell before the PDF is written.
        spreadsheet.SpreadsheetControl1.Document.Worksheets(0).Cells.NumberFormat = "@"
        spreadsheet.SpreadsheetControl1.ExportToPdf(pdfFileName)
        spreadsheet.Dispose()
        System.IO.File.Delete(xlsFileName)

    End Sub


End Module
