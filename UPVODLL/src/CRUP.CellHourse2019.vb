' Fills a FastReport table row with one centred, bordered cell per semester that a discipline
' spans, or per course when bCourse is set. Each cell shows the hours summed from ПланыНовыеЧасы
' for that course and semester, plus a derived credit value, or only a "+" mark when bPlus is set.
' PlanDS is used when no dataset is passed.
Partial Public Class CRUP
#Region "Методы преобразования структуры"
    Private Sub CellHourse_2019(ByVal vdis As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByVal vrow As FastReport.Table.TableRow, ByVal vstrQuery As String, ByVal font As System.Drawing.Font, Optional ByVal bPlus As Boolean = False, Optional ByVal ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional ByVal bCourse As Boolean = False)
        Dim vkurs As Integer = 0
        Dim vsem As Integer = 0
        Dim vzet As Single = 0
        Dim dsMMIS As SOLBEFEN.dsSOLBEFEN
        If ds Is Nothing Then dsMMIS = PlanDS Else dsMMIS = ds
        Dim StMat As FastReport.Table.TableCell
        ' The column count is LastSemDisc minus FirstSemDisc plus one.
        For I = 1 To LastSemDisc(vdis, dsMMIS, bCourse) - FirstSemDisc(vdis, dsMMIS, bCourse) + 1
            ' Example: with CountI = 2 and first semester 3, I = 1 gives course Int(2/2)+1 = 2 and
            ' semester 3-2 = 1. With bCourse, the divisor is 1 and the semester stays 1, so each
            ' column is a course.
            vkurs = Int((FirstSemDisc(vdis, dsMMIS, bCourse) + I - 2) / If(Not bCourse, CountI, 1)) + 1
            vsem = If(Not bCourse, FirstSemDisc(vdis, dsMMIS, bCourse) + I - 1 - (vkurs - 1) * CountI, 1)
            StMat = New FastReport.Table.TableCell
            StMat.Font = font
            vrow.AddChild(StMat)
            StMat.Border.Lines = FastReport.BorderLines.All
            StMat.HorzAlign = FastReport.HorzAlign.Center
            StMat.VertAlign = FastReport.VertAlign.Center
            If Main.GetValueIsDBNull(vdis("ЧасовВЗЕТ")) <> 0 Then
                ' All-type hours count only when type-1 hours exist. They are divided by ЧасовВЗЕТ
                ' and rounded to two decimals, e.g. 100/36 gives Round(277.8)/100 = 2.78.
                vzet = Math.Round(If(Main.GetValueIsDBNull(dsMMIS.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & vkurs & " and Семестр=" & vsem)) > 0, CStr(Main.GetValueIsDBNull(dsMMIS.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and Курс=" & vkurs & " and Семестр=" & vsem))), 0) * 100 / vdis.ЧасовВЗЕТ) / 100
            Else
                vzet = 0
            End If
            ' These flags force the credit to 0 whatever hours were found.
            If vdis.СчитатьБезЗЕТ Or vdis.ПризнакФизкультуры Then vzet = 0

            If Not bPlus Then
                ' With no type-1 hours the hours part is blank, so the cell reads "/0".
                StMat.Text = If(Main.GetValueIsDBNull(dsMMIS.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & vkurs & " and Семестр=" & vsem)) > 0, CStr(Main.GetValueIsDBNull(dsMMIS.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and Курс=" & vkurs & " and Семестр=" & vsem))), "") & "/" & vzet
            Else
                StMat.Text = If(Main.GetValueIsDBNull(dsMMIS.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & vkurs & " and Семестр=" & vsem)) > 0, "+", "")
            End If
        Next
    End Sub

#End Region



End Class
