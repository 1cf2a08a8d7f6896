' Builds FastReport table cells and columns for a curriculum report from the ПланыНовыеЧасы,
' ПланыСтроки and ПланыГрафикиЯчейки tables, and derives per-discipline semester ranges and
' per-course week counts. CellHourse relies on FirstSemDisc and LastSemDisc to decide how many
' semester cells to add to a row. strCompet uses the same two functions to place a discipline
' among the other disciplines of a competency. Methods that take an optional dataset fall back to
' PlanDS when it is Nothing, so every sum in one call reads from the same dataset.
Imports SOLBEFEN
Imports SOLBEFEN.DB
Imports FastReport
Imports FastReport.Table
Imports System.Windows.Forms
Imports System.IO
Imports FastReport.Barcode
Imports System.Drawing
Imports FastReport.Utils

Partial Public Class CRUP
    ''' <summary>
    ''' Strips every character from Path.GetInvalidFileNameChars out of the name rather than
    ''' replacing it, so "a/b" becomes "ab".
    ''' </summary>
    Public Function ZamenaSymbols(ByVal strname As String) As String
        Dim strarr As Char()
        Dim i As Char
        strarr = IO.Path.GetInvalidFileNameChars
        For Each i In strarr
            strname = strname.Replace(CType(i, String), "")
        Next
        Return strname
    End Function

    ''' <summary>
    ''' Appends one centred, fully bordered cell whose text holds vcount plus signs separated by
    ''' spaces: vcount 3 gives "+ + +", and vcount 0 or less leaves the text empty.
    ''' </summary>
    Private Sub FOSTable(ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow, ByVal vrow As TableRow, ByVal vcount As Integer)
        Dim cell As TableCell
        Dim strV As String
        strV = ""
        Dim j As Integer
        For j = 1 To vcount
            strV = strV & If(strV = "", "+", " +")
        Next
        cell = New TableCell

        cell.Font = New Font("Times New Roman", 12)

        vrow.AddChild(cell)
        cell.Border.Lines = BorderLines.All
        cell.HorzAlign = HorzAlign.Center
        cell.VertAlign = VertAlign.Center


        cell.Text = strV
    End Sub
    ''' <summary>
    ''' Writes the type-1 hour sum for vstrQuery into the cell named NameCell, or hides the column
    ''' named NameColl when that sum is not positive. Both names must exist in the report, because
    ''' FindObject's result is cast and used directly.
    ''' </summary>
    Private Sub WriteColl(ByVal vrep As Report, ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow, ByVal vstrQuery As String, ByVal NameColl As String, ByVal NameCell As String)
        If GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & CStr(1) & " and " & vstrQuery)) > 0 Then
            Dim cellVL As New TableCell
            cellVL = CType(vrep.FindObject(NameCell), TableCell)
            cellVL.Text = CType(GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("sum(Количество)", "КодТипаЧасов=" & CStr(1) & " and " & vstrQuery)), String)
        Else
            CType(vrep.FindObject(NameColl), TableColumn).Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Adds cells to vrow: an optional leading total cell when bVor is set, then one cell per
    ''' semester from FirstSemDisc to LastSemDisc. vstrQuery must be a non-empty filter, because
    ''' clauses are appended to it with " and ". vstrQuery1 only affects the text when bPP is set.
    ''' </summary>
    Private Sub CellHourse(ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow, ByVal vrow As TableRow, ByVal vstrQuery As String, ByVal vfont As Font, ByVal bVor As Boolean, Optional ByVal bPlus As Boolean = False, Optional ByVal ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional ByVal vstrQuery1 As String = "", Optional ByVal bPP As Boolean = False)
        Dim iCourse As Integer = 0
        Dim iSem As Integer = 0
        Dim rValue As Single = 0.0
        Dim dsPlan As SOLBEFEN.dsSOLBEFEN = If(ds Is Nothing, PlanDS, ds)
        If bVor Then
            Dim cell As New TableCell

            cell.Font = vfont

            vrow.AddChild(cell)
            cell.Border.Lines = BorderLines.All

            cell.HorzAlign = HorzAlign.Center
            cell.VertAlign = VertAlign.Center

            ' With bPlus the total cell shows only "+". Otherwise it shows the type-1 sum, with
            ' the vstrQuery1 sum on a second line when bPP is set and that sum is positive.
            If Not bPlus Then
                cell.Text = GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1))).ToString
                If GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery1)) > 0 And bPP Then
                    cell.Text = cell.Text & ControlChars.NewLine & GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery1)).ToString
                End If
            Else
                cell.Text = "+"
            End If
        End If

        ' Turns the loop index into a course and a semester within it. For example, with
        ' FirstSemDisc 3 and CountI 2, i=1 gives iCourse Int(2/2)+1 = 2 and iSem 3-2 = 1. When
        ' CountS is not 0, iSem is always 1.
        For i = 1 To LastSemDisc(vdis, dsPlan) - FirstSemDisc(vdis, dsPlan) + 1
            iCourse = Int((FirstSemDisc(vdis, dsPlan) + i - 2) / CountI) + 1
            iSem = If(CountS = 0, FirstSemDisc(vdis, dsPlan) + i - 1 - (iCourse - 1) * CountI, 1)


            Dim cell As New TableCell

            cell.Font = vfont

            vrow.AddChild(cell)
            cell.Border.Lines = BorderLines.All


            cell.HorzAlign = HorzAlign.Center
            cell.VertAlign = VertAlign.Center

            ' The second number is the sum of all hour types in this course and semester, divided
            ' by ЧасовВЗЕТ and rounded to two decimals, for example 108/36 gives 3. It is taken
            ' only when the type-1 sum there is positive and is 0 otherwise.
            If GetValueIsDBNull(vdis.Item("ЧасовВЗЕТ")) <> 0 Then
                rValue = Math.Round(If(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))) > 0 _
                               , CStr(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem)))), 0) * 100 / vdis.ЧасовВЗЕТ) / 100
            Else
                rValue = 0.0
            End If
            ' Disciplines flagged СчитатьБезЗЕТ or ПризнакФизкультуры always show 0 after the
            ' slash.
            If vdis.СчитатьБезЗЕТ Or vdis.ПризнакФизкультуры Then
                rValue = 0.0
            End If
            ' Without bVor the cell reads "hours/rValue", or just "/rValue" when there are no
            ' type-1 hours. In plus mode it shows "+" or stays empty.
            If Not bVor Then
                If Not bPlus Then
                    cell.Text = If(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))) > 0 _
                                   , CStr(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem)))), "") & "/" & CStr(rValue)
                Else
                    cell.Text = If(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))) > 0, "+", "")
                End If
            ElseIf Not bPlus And bVor Then
                cell.Text = If(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))) = 0, "-", GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))))
                If bPP Then
                    If GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery1 & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))) > 0 Then
                        cell.Text = cell.Text & ControlChars.NewLine & GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery1 & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))).ToString
                    End If
                End If
            ElseIf bPlus And bVor Then
                cell.Text = If(GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("sum(Количество)", vstrQuery & " and КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and Семестр=" & CStr(iSem))) > 0, "+", "")

            End If

        Next
    End Sub

    ''' <summary>
    ''' Returns an absolute semester number: the lowest Курс with positive type-1 hours that are not
    ''' Переаттестовано, then the lowest Семестр within it, combined as (course-1)*CountI+semester.
    ''' Course 2, semester 1 with CountI 2 gives 3. With bCourse the course alone is returned.
    ''' </summary>
    Public Function FirstSemDisc(ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional ByVal bCourse As Boolean = False) As Integer
        Dim iSem As Integer = 0

        Dim iCourse As Integer = 0
        Dim dsPlan As SOLBEFEN.dsSOLBEFEN = If(ds Is Nothing, PlanDS, ds)
        iCourse = GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("Min(Курс)", "КодТипаЧасов=" & CStr(1) & " and КодОбъекта=" & vdis.Код & " and IsNull(Количество,0)>0 and not Переаттестовано"))
        If Not bCourse Then
            iSem = (iCourse - 1) * CountI + GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("Min(Семестр)", "КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and КодОбъекта=" & vdis.Код & " and IsNull(Количество,0)>0 and not Переаттестовано"))
        Else
            iSem = iCourse
        End If
        Return iSem

    End Function
    ''' <summary>
    ''' Mirrors FirstSemDisc using Max, but rows marked Переаттестовано are not excluded here.
    ''' </summary>
    Public Function LastSemDisc(ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow, Optional ByVal ds As SOLBEFEN.dsSOLBEFEN = Nothing, Optional ByVal bCourse As Boolean = False) As Integer
        Dim iSem As Integer = 0
        Dim iCourse As Integer = 0
        Dim dsPlan As SOLBEFEN.dsSOLBEFEN = If(ds Is Nothing, PlanDS, ds)

        iCourse = GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("Max(Курс)", "КодТипаЧасов=" & CStr(1) & " and КодОбъекта=" & vdis.Код & " and IsNull(Количество,0)>0"))
        If Not bCourse Then
            iSem = (iCourse - 1) * CountI + GetValueIsDBNull(dsPlan.ПланыНовыеЧасы.Compute("Max(Семестр)", "КодТипаЧасов=" & CStr(1) & " and Курс=" & CStr(iCourse) & " and КодОбъекта=" & vdis.Код & " and IsNull(Количество,0)>0"))
        Else
            iSem = iCourse
        End If
        Return iSem
    End Function
    ''' <summary>
    ''' Classifies the discipline within a competency against the other disciplines linked to it. It
    ''' returns "завершающий" when it ends no earlier than all of them and "начальный" when it
    ''' starts no later than all of them. The first test wins when both hold.
    ''' </summary>
    Private Function strCompet(ByVal vdis As dsSOLBEFEN.ПланыСтрокиRow, ByVal vcomp As dsSOLBEFEN.ПланыКомпетенцииRow) As String
        Dim iMaxSemCourse As Integer = 0
        Dim iMinSemCourse As Integer = 14
        Dim dr As dsSOLBEFEN.ПланыКомпетенцииДисциплиныRow()
        dr = PlanDS.ПланыКомпетенцииДисциплины.Select("КодКомпетенции=" & CStr(vcomp.Код) & " and КодСтроки<>" & CStr(vdis.Код))
        Dim rowDis As dsSOLBEFEN.ПланыСтрокиRow
        If dr.Length = 0 Then
            Return CType("Полностью формируется данной дисциплиной", String)
        Else
            ' Only linked rows with ТипОбъекта 2 widen the range. If none qualify, iMaxSemCourse
            ' stays 0, so "завершающий" is returned whenever LastSemDisc is not negative.
            For Each i In dr
                rowDis = PlanDS.ПланыСтроки.FindByКод(i.КодСтроки)
                If rowDis.ТипОбъекта = 2 Then
                    If iMinSemCourse > FirstSemDisc(rowDis) Then
                        iMinSemCourse = FirstSemDisc(rowDis)
                    End If
                    If iMaxSemCourse < LastSemDisc(rowDis) Then
                        iMaxSemCourse = LastSemDisc(rowDis)
                    End If
                End If
            Next
            If LastSemDisc(vdis) >= iMaxSemCourse Then
                Return CType("завершающий", String)
            ElseIf FirstSemDisc(vdis) <= iMinSemCourse Then
                Return CType("начальный", String)
            Else
                Return CType("промежуточный", String)
            End If
        End If
    End Function
    ''' <summary>
    ''' For КоличествоЧастейВНеделе from 1 to 6, each schedule cell counts as 1/i of a week. For
    ''' example, 4 cells at i=2 and 3 at i=1 give 5. Activity codes 12, 13 and 15 are excluded. The
    ''' result is rounded to one decimal through CInt, which rounds halves to even.
    ''' </summary>
    Public Function CountNedEduCourse(ByVal iCourse) As Single
        Dim dCount As Single = 0
        Dim i As Integer = 1
        Do
            dCount = dCount + Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(Код)", "КодВидаДеятельности <>" & CStr(13) + " and КодВидаДеятельности <>" & CStr(15) + " and КодВидаДеятельности <>" & CStr(12) + " and Курс = " & CStr(iCourse) & " and КоличествоЧастейВНеделе=" & CStr(i))) / i
            i = i + 1
        Loop While i <= 6

        Return CInt(dCount * 10) / 10
    End Function
    ''' <summary>
    ''' Same weighting as CountNedEduCourse, but it counts only cells with activity code 12.
    ''' </summary>
    Public Function CountNedKanikCourse(ByVal iCourse) As Single
        Dim dCount As Single = 0
        Dim i As Integer = 1
        Do
            dCount = dCount + Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(Код)", "КодВидаДеятельности =" & CStr(12) & " and Курс = " & CStr(iCourse) & " and КоличествоЧастейВНеделе=" & CStr(i))) / i
            i = i + 1
        Loop While i <= 6
        Return CInt(dCount * 10) / 10
    End Function
    ''' <summary>
    ''' Same weighting, but it counts only cells with activity code 15.
    ''' </summary>
    Public Function CountNedPzdCourse(ByVal iCourse) As Single
        Dim dCount As Single = 0
        Dim i As Integer = 1
        Do
            dCount = dCount + Main.GetValueIsDBNull(PlanDS.ПланыГрафикиЯчейки.Compute("Count(Код)", "КодВидаДеятельности =" & CStr(15) & " and Курс = " & CStr(iCourse) & " and КоличествоЧастейВНеделе=" & CStr(i))) / i
            i = i + 1
        Loop While i <= 6
        Return CInt(dCount * 10) / 10
    End Function
End Class
