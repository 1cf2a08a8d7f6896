' Formats a FastReport table cell as wrapped, top-left aligned, fully bordered 12-point Times New
' Roman text holding one space.
Partial Public Class CRUP
    Private Sub COpt_KSU(ByRef cell As FastReport.Table.TableCell)
        Dim fontH10 As New Font("Times New Roman", 12)
        cell.Font = fontH10
        cell.WordWrap = True
        cell.VertAlign = FastReport.VertAlign.Top
        cell.HorzAlign = FastReport.HorzAlign.Left
        cell.Border.Lines = FastReport.BorderLines.All
        cell.Text = " "
    End Sub

End Class
