' Hosts a RichTextBox that edits the plan row's Примечание field and prints or exports its
' contents. Init loads the field. While it loads, fLoading is set, so the TextChanged handler does
' not write the value straight back. After loading, every edit is written back to the row at once.
' PrintNote builds a printable link around the same box for export, preview or printing.
Imports DevExpress.XtraPrinting

''' <summary>
''' The "Примечания" tab: the plan's notes (Планы.Примечание, kept as RTF) in a rich-text editor.
''' </summary>
Public Class ucNote
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents rtbNote As RichTextBox
    Private fRUP As CRUP
    Private fLoading As Boolean

    Public Sub New()
        rtbNote = New RichTextBox
        rtbNote.Dock = DockStyle.Fill
        rtbNote.Name = "rtbNote"
        Me.Controls.Add(rtbNote)
    End Sub

    ''' <summary>
    ''' Shows the notes of the plan; an empty or plain-text value is shown as text.
    ''' </summary>
    Public Sub Init(ByVal vRUP As CRUP)
        fRUP = vRUP
        fLoading = True
        Try
            Dim txt As String = If(fRUP Is Nothing OrElse fRUP.MyPlanRow Is Nothing, "", GetStrValueIsDBNull(fRUP.MyPlanRow("Примечание")))
            If txt.StartsWith("{\rtf") Then rtbNote.Rtf = txt Else rtbNote.Text = txt
        Finally
            ' Finally clears the flag even if assigning Rtf throws, so later edits are still
            ' saved.
            fLoading = False
        End Try
    End Sub

    Private Sub rtbNote_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbNote.TextChanged
        If fLoading OrElse fRUP Is Nothing OrElse fRUP.MyPlanRow Is Nothing Then Exit Sub
        ' An emptied box stores DBNull rather than the RTF of empty text, so it reloads as an
        ' empty string.
        fRUP.MyPlanRow("Примечание") = If(rtbNote.TextLength = 0, CObj(DBNull.Value), rtbNote.Rtf)
    End Sub

    ''' <summary>
    ''' CopyT 1 exports to XLS, 2 to PDF (fileSheetName); otherwise preview or print.
    ''' </summary>
    Public Sub PrintNote(Optional ByVal flagPreview As Boolean = True, Optional ByVal CopyT As Integer = 0, Optional ByVal fileSheetName As String = "")
        Dim PrLink As PrintableComponentLink = GetPrintableComponentLink()
        Dim phf As PageHeaderFooter = TryCast(PrLink.PageHeaderFooter, PageHeaderFooter)
        If phf IsNot Nothing AndAlso fRUP IsNot Nothing Then
            FillPageHeaderFooter(phf, fRUP, CopyT, "ПРИМЕЧАНИЯ     " & fRUP.RUPInfoForPrint(False, True), "")
            ' The header and footer are filled first, then cleared if this setting is on.
            If fRUP.Settings.Print.HideHeaderFooter Then
                phf.Header.Content.Clear()
                phf.Footer.Content.Clear()
            End If
        End If
        PrLink.Component = rtbNote
        PrLink.CreateDocument()
        If CopyT = 1 Then
            Dim xlsopt As New XlsExportOptions()
            xlsopt.ExportMode = XlsExportMode.SingleFile
            PrLink.ExportToXls(CorPath(fileSheetName), xlsopt)
        ElseIf CopyT = 2 Then
            PrLink.ExportToPdf(CorPath(fileSheetName))
        ElseIf flagPreview Then
            PrLink.ShowPreviewDialog()
        Else
            Try
                ' A new PrinterSettings names the default printer, so printing goes there without
                ' a dialog.
                PrLink.Print(New System.Drawing.Printing.PrinterSettings().PrinterName)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

End Class
