Option Strict Off
Option Explicit On

Imports FlexCell.Grid
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet.Utils
Imports FastReport
Imports FastReport.Table
Imports FastReport.Utils
Imports System.Data.OleDb
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Menu
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet.Model.History
Imports DevExpress.XtraSpreadsheet.Export
Imports FlexCell
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraEditors.Calendar
Imports FastReport.Export.Pdf
Imports DevExpress.Spreadsheet
Imports DevExpress.Spreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Import.Xlsx
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports FastReport.Dialog
Imports DevExpress.Utils
Imports DevExpress.Office.Layout
Imports DevExpress.Office
Imports DevExpress.Office.History
Imports DevExpress.XtraSpreadsheet.History
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts.Printing
Imports DevExpress.XtraSpreadsheet.Tables.Style
Imports DevExpress.XtraSpreadsheet.Tables
Imports DevExpress.XtraSpreadsheet.Extensions
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraRichEdit.Forms
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class CRUP


    'РЌРЈРЌ
    Private Sub DrawRow(ByRef row As FastReport.Table.TableRow, ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
        Dim cell As FastReport.Table.TableCell

        ' Three cells are appended in order with the same style. Each is added to the row before
        ' it is styled and filled.
        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        OpCellKSU(cell)
        cell.Text = str1

        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        OpCellKSU(cell)
        cell.Text = str2

        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        OpCellKSU(cell)
        cell.Text = str3

    End Sub
    'РЌРЈРЌ
    Private Sub OpCellKSU(ByRef cell As FastReport.Table.TableCell)
        Dim f As System.Drawing.Font

        ' Every cell gets its own new Font instance.
        f = New System.Drawing.Font("Times New Roman", 12)
        cell.Font = f
        cell.WordWrap = True
        cell.VertAlign = FastReport.VertAlign.Top
        cell.HorzAlign = FastReport.HorzAlign.Left
        cell.Border.Lines = FastReport.BorderLines.All

    End Sub
    'РЌРЈРЌ
    Public Function ZamenaBigOnSmall(ByVal strname As String) As String
        Dim i As Integer
        ZamenaBigOnSmall = ""
        strname = Trim(strname)
        If strname = "" Then Exit Function
        ' The count and the characters both come from the trimmed string. For a one-character
        ' name the loop runs zero times.
        For i = 1 To strname.Length - 1
            ZamenaBigOnSmall = ZamenaBigOnSmall & VB.LCase(strname(i))
        Next
        ' The first character is kept as given, not upper-cased, so "SMITH" gives "Smith". An
        ' empty or blank name gives an empty string.
        ZamenaBigOnSmall = strname(0) & ZamenaBigOnSmall

    End Function

    'РЌРЈРЌ
    '=================================================================================
    ' Название процедуры: SrokNiceKSU
    ' Описание процедуры: красивый вывод срока выполнения
    '=================================================================================
    Private Function SrokNiceKSU(ByVal iG As Integer, _
                                 ByVal iM As Integer) As String
        '************************************************************************************
        Dim strResult As String = ""
        Dim str As String = ""

        ' The Case values are strings compared with an Integer, which works only because Option
        ' Strict is Off. The year word is chosen from the last digit, with 10 to 19 and whole tens
        ' taking the word for 5.
        Select Case If((iG Mod 100) \ 10 = 1 OrElse iG Mod 10 = 0, 5, iG Mod 10)
            Case "1"
                str = "год"
            Case "2"
                str = "года"
            Case "3"
                str = "года"
            Case "4"
                str = "года"
            Case "5"
                str = "лет"
            Case "6"
                str = "лет"
            Case "7"
                str = "лет"
            Case "8"
                str = "лет"
            Case "9"
                str = "лет"

        End Select
        ' The year part is written only when there is at least one year.
        If iG > 0 Then
            strResult = iG & " " & str
        End If

        str = ""
        Select Case iM
            Case "1"
                str = "месяц"
            Case "2"
                str = "месяца"
            Case "3"
                str = "месяца"
            Case "4"
                str = "месяца"
            Case "5"
                str = "месяцев"
            Case "6"
                str = "месяцев"
            Case "7"
                str = "месяцев"
            Case "8"
                str = "месяцев"
            Case "9"
                str = "месяцев"
            Case "10"
                str = "месяцев"
            Case "11"
                str = "месяцев"
            Case "12"
                str = "месяцев"

        End Select
        ' The month part is added only for 1 to 12. With iG = 2 and iM = 5 the result is "2 года 5
        ' месяцев".
        If str <> "" Then
            strResult = Trim(strResult & " " & iM & " " & str)
        End If

        Return strResult
        '************************************************************************************
    End Function
    '=================================================================================


End Class
