' Builds and previews a protocol report from the Dat\ProtokolSIRAO.frx FastReport template, using
' the class's shared plan state (PlanDS, MyPlanRow, Title, CountS, FormType, EduSpec, OfflineDB).
' CreateProtokolSIRAO fills header parameters and the officials' lists first. It then sorts the
' plan rows by ТипПерезачета into three groups and fills the template's paired tables.
' CreateRowTableSIRAO appends one numbered four-cell row per discipline. Type-3 rows go to
' DosdachForSIRAO. Last, bands and headings are hidden or renumbered according to which groups are
' empty, and all template edits happen between BeginInit and EndInit before Show.
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports FastReport
Imports FastReport.Utils
Imports FastReport.Data
Imports FastReport.Table
Imports FastReport.Dialog
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports SOLBEFEN
Imports SOLBEFEN.clsWorkSpace

Partial Public Class CRUP


    Public Sub CreateProtokolSIRAO()
        ' If the template is missing, the user sees a critical message and the method returns
        ' without building any report.
        Dim sFileName As String = Main.CorPath("Dat\ProtokolSIRAO.frx")
        If System.IO.File.Exists(sFileName) = False Then
            MsgBox(System.Convert.ToString("Не найден шаблон протокола! Путь: ") + sFileName, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
            Return
        End If
        Dim WRep As New FastReport.Report
        WRep.Load(sFileName)
        If WRep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
            Return
        End If
        ' Paired with EndInit near the end, so every parameter, text and band change below is
        ' applied to the loaded template before the preview opens.
        WRep.BeginInit()
        ' Начинаем заполнение основных данных отчета
        Dim sFacul As String = ""
        ' Any exception from the lookup is swallowed, for example when FindByКод finds no faculty
        ' and returns Nothing, so sFaculty is printed as an empty string.
        Try
            sFacul = PlanDS.Факультеты.FindByКод(MyPlanRow.КодФакультета).Факультет
        Catch ex As Exception
        End Try
        ' Головная организация или филиал
        If Not IsDBNull(MyPlanRow("КодОрганизации")) Then
            ' The organization name is looked up only when КодОрганизации is not null; otherwise
            ' strNameOrg is blanked.
            WRep.SetParameterValue("strNameOrg", PlanDS.Филиалы.FindByКод_филиала(Main.GetValueIsDBNull(MyPlanRow("КодОрганизации"))).Полное_название)
        Else
            WRep.SetParameterValue("strNameOrg", "")
        End If
        WRep.SetParameterValue("sFaculty", sFacul)
        WRep.SetParameterValue("sStudentFIO", Main.GetStrValueIsDBNull(MyPlanRow("ФИО")))
        WRep.SetParameterValue("sSpecCode", Title.SpecCode)
        ' sSpecName is set only when КодООП is non-empty; otherwise the parameter keeps whatever
        ' value the template holds.
        If Main.GetStrValueIsDBNull(MyPlanRow("КодООП")) <> "" Then WRep.SetParameterValue("sSpecName", Main.GetStrValueIsDBNull(PlanDS.ООП.FindByКод(Main.GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название))
        WRep.SetParameterValue("sPlanName", Main.GetStrValueIsDBNull(MyPlanRow("ИмяФайла")))

        WRep.SetParameterValue("sSpec", Title.OSTName)
        If EduSpec Then
            WRep.SetParameterValue("sSpecDP", "специальности")
        Else
            WRep.SetParameterValue("sSpecDP", "направлению подготовки")
        End If

        If EduSpec Then
            WRep.SetParameterValue("sSpec", "специальность")
        Else
            WRep.SetParameterValue("sSpec", "направление подготовки")
        End If
        ' CountS also decides, in CreateRowTableSIRAO, whether hour rows are filtered by
        ' Семестр=1.
        If CountS = 0 Then
            WRep.SetParameterValue("strVidSem", "Семестр")
        Else
            WRep.SetParameterValue("strVidSem", "Курс")
        End If

        ' Only FormType values 1, 3 and 2 set the parameter (genitive forms here, nominative in
        ' the next block); any other value leaves both parameters as the template has them.
        Select Case FormType
            Case 1 : WRep.SetParameterValue("sFormType", "очной")
            Case 3 : WRep.SetParameterValue("sFormType", "очно-заочной")
            Case 2 : WRep.SetParameterValue("sFormType", "заочной")
        End Select

        Select Case FormType
            Case 1 : WRep.SetParameterValue("sFormTypeIm", "очная")
            Case 3 : WRep.SetParameterValue("sFormTypeIm", "очно-заочная")
            Case 2 : WRep.SetParameterValue("sFormTypeIm", "заочная")
        End Select
        ' 3. ФИО
        Dim strDL As String = ""
        Dim ccount As Integer = 0
        ' Officials with Тип=1 are split by Утвердил, approved first and non-approved second, and
        ' every list built below keeps this order.
        Dim rowsDL() As dsSOLBEFEN.ДолжЛица_ПланыRow = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
        For Each row As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDL
            strDL = strDL + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row.КодДолжЛица)).ФИО) + " - " + _
                                       Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row.КодДолжЛица)).Должность) + ";" + vbCrLf
        Next
        Dim rowsDL_not_Utv() As dsSOLBEFEN.ДолжЛица_ПланыRow = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
        For Each row As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDL_not_Utv
            ccount = ccount + 1
            ' Only the last non-approved official ends with a period. With two such rows, ccount
            ' reaches 2 = Length on the second row and gets ".", while the first gets ";".
            ' Approved rows always end with ";", so with no non-approved rows the text ends with
            ' ";".
            strDL = strDL + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row.КодДолжЛица)).ФИО) + " - " + _
                                Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row.КодДолжЛица)).Должность) + If(ccount = rowsDL_not_Utv.Length, ".", ";") + vbCrLf
        Next

        Dim FIO As New FastReport.TextObject
        FIO = DirectCast(WRep.FindObject("Text11"), TextObject)
        FIO.Text = strDL
        ' strDL and ccount are reset so the signature block is built from scratch.
        strDL = ""
        ccount = 0
        ' 4. ФИО штамп
        For Each row As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDL
            ' Each official becomes a signature blank followed by the name, with an empty line
            ' between entries.
            strDL = strDL + "_______________          " + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row.КодДолжЛица)).ФИО) + _
                                              vbCrLf + vbCrLf
        Next
        For Each row As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDL_not_Utv
            ccount = ccount + 1
            strDL = strDL + "_______________          " + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row.КодДолжЛица)).ФИО) + _
                                                vbCrLf + vbCrLf
        Next

        Dim FIO_Stemp As New FastReport.TextObject
        FIO_Stemp = DirectCast(WRep.FindObject("Text12"), TextObject)
        FIO_Stemp.Text = strDL
        ' The same signature text goes to both Text12 and Text48.
        Dim FIO_Stemp2 As New FastReport.TextObject
        FIO_Stemp2 = DirectCast(WRep.FindObject("Text48"), TextObject)
        FIO_Stemp2.Text = strDL


        ' rs takes rows whose ТипОбъекта is neither 5 nor 1 and whose ТипПерезачета is 1, 4, 5 or
        ' 2. rs_dosd uses the same object filter but only ТипПерезачета 3. Both are sorted by
        ' ДисциплинаКод, so numbering follows that order.
        Dim rs() As dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and " & _
                                                                "ТипОбъекта<>" & 1 & " and (" & _
                                                                "ТипПерезачета=" & 1 & " or " & _
                                                                "ТипПерезачета=" & 4 & " or " & _
                                                                "ТипПерезачета=" & 5 & " or " & _
                                                                "ТипПерезачета=" & 2 & ")", "ДисциплинаКод ASC") 'переаттестованы полностью|частично, перезачтены
        Dim rs_dosd() As dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and " & _
                                                         "ТипОбъекта<>" & 1 & " and " & _
                                                         "ТипПерезачета=" & 3, "ДисциплинаКод ASC")
        ' vtab defaults to PlanDS's table. Only when type-3 rows exist and OfflineDB is set, a new
        ' clsWorkSpace is created and its plds table is used instead.
        Dim vtab As dsSOLBEFEN.СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
        If rs_dosd.Length > 0 And OfflineDB = True Then
            Dim clsW As New SOLBEFEN.clsWorkSpace(True, 0, 0, "", "", "", True, Nothing)
            vtab = clsW.plds.СправочникВидыРабот
        End If

        Dim index As Integer = 0
        Dim index_2 As Integer = 0
        Dim tableObj_pereatt As TableObject = DirectCast(WRep.FindObject("Table1"), TableObject)
        Dim tableObj_nezach As TableObject = DirectCast(WRep.FindObject("Table2"), TableObject)
        Dim tableObj_dosd As TableObject = DirectCast(WRep.FindObject("Table3"), TableObject)
        Dim tableObj_pr_pereatt As TableObject = DirectCast(WRep.FindObject("Table4"), TableObject)
        Dim tableObj_pr_nezach As TableObject = DirectCast(WRep.FindObject("Table5"), TableObject)
        Dim tableObj_pr_dosd As TableObject = DirectCast(WRep.FindObject("Table6"), TableObject)
        Dim tableObj_stamp As TableObject = DirectCast(WRep.FindObject("Table7"), TableObject)
        ' Types 1 and 4 go to Table1/Table4 numbered by index; types 2 and 5 go to Table2/Table5
        ' numbered by index_2. Each discipline is written twice with the same number, at 11 pt and
        ' 10 pt. For sorted rows of types 1, 2, 4 the type-1 and type-4 rows get 1 and 2, and the
        ' type-2 row gets 1.
        For Each row As dsSOLBEFEN.ПланыСтрокиRow In rs
            If row.ТипПерезачета = 1 Or row.ТипПерезачета = 4 Then
                index = index + 1
                CreateRowTableSIRAO(tableObj_pereatt, row, index, vtab, New Drawing.Font("Times New Roman", 11))
                CreateRowTableSIRAO(tableObj_pr_pereatt, row, index, vtab, New Drawing.Font("Times New Roman", 10))
            Else
                index_2 = index_2 + 1
                CreateRowTableSIRAO(tableObj_nezach, row, index_2, vtab, New Drawing.Font("Times New Roman", 11))
                CreateRowTableSIRAO(tableObj_pr_nezach, row, index_2, vtab, New Drawing.Font("Times New Roman", 10))
            End If
        Next
        ' The type-3 rows are passed to DosdachForSIRAO three times: Table6 at 10 pt, Table3 at 11
        ' pt, and Table7 at 10 pt.
        DosdachForSIRAO(rs_dosd, tableObj_pr_dosd, vtab, New Drawing.Font("Times New Roman", 10))
        DosdachForSIRAO(rs_dosd, tableObj_dosd, vtab, New Drawing.Font("Times New Roman", 11))
        DosdachForSIRAO(rs_dosd, tableObj_stamp, vtab, New Drawing.Font("Times New Roman", 10))
        ' With only type 2/5 rows, Data5 is hidden and Text57 is relabelled as section 4.1. Any
        ' type-3 heading in Text35 becomes 4.2.
        If index = 0 And index_2 > 0 Then
            Dim d_empty As New FastReport.DataBand
            d_empty = DirectCast(WRep.FindObject("Data5"), FastReport.DataBand)
            d_empty.Visible = False
            Dim d_header As New FastReport.TextObject
            d_header = DirectCast(WRep.FindObject("Text57"), TextObject)

            d_header.Text = "4.1 Переаттестовать освоенные ранее дисциплины (разделы дисциплин, модули), практики:"
            If rs_dosd.Length > 0 Then
                Dim d_header_dosd As New FastReport.TextObject
                d_header_dosd = DirectCast(WRep.FindObject("Text35"), TextObject)
                d_header_dosd.Text = "4.2 Определить разницу в учебных планах:"
            End If
        End If
        ' With only type 1/4 rows, DataHeader6 is hidden and any type-3 heading stays 4.2. When
        ' both groups are filled, neither branch runs and Text57/Text35 keep their template text.
        If index > 0 And index_2 = 0 Then
            Dim dose As New FastReport.DataHeaderBand
            dose = DirectCast(WRep.FindObject("DataHeader6"), FastReport.DataHeaderBand)
            dose.Visible = False
            If rs_dosd.Length > 0 Then
                Dim d_header_dosd As New FastReport.TextObject
                d_header_dosd = DirectCast(WRep.FindObject("Text35"), TextObject)
                d_header_dosd.Text = "4.2 Определить разницу в учебных планах:"
            End If
        End If

        ' With only type-3 rows, both earlier sections are hidden and the type-3 heading moves up
        ' to 4.1.
        If index = 0 And index_2 = 0 And rs_dosd.Length > 0 Then
            Dim dose As New FastReport.DataHeaderBand
            dose = DirectCast(WRep.FindObject("DataHeader6"), FastReport.DataHeaderBand)
            dose.Visible = False
            Dim ddose As New FastReport.DataBand
            ddose = DirectCast(WRep.FindObject("Data5"), FastReport.DataBand)
            ddose.Visible = False
            Dim d_header_dosd As New FastReport.TextObject
            d_header_dosd = DirectCast(WRep.FindObject("Text35"), TextObject)
            d_header_dosd.Text = "4.1 Определить разницу в учебных планах:"
        End If
        ' Without type-3 rows, DataHeader7 is hidden regardless of the other groups.
        If rs_dosd.Length = 0 Then
            Dim dose As New FastReport.DataHeaderBand
            dose = DirectCast(WRep.FindObject("DataHeader7"), FastReport.DataHeaderBand)
            dose.Visible = False
        End If

        'Footer
        Dim strzam As String = ""
        strzam = ""
        strDL = ""
        ' Positions go to Text32 and names to Text33 in the same order, each followed by a blank
        ' line, so the two columns line up entry by entry.
        For Each row As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDL
            strDL = strDL + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row("КодДолжЛица")))("Должность")) + vbCrLf + vbCrLf
            strzam = strzam + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row("КодДолжЛица")))("ФИО")) + vbCrLf + vbCrLf
        Next
        For Each row As dsSOLBEFEN.ДолжЛица_ПланыRow In rowsDL_not_Utv
            strDL = strDL + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row("КодДолжЛица")))("Должность")) + vbCrLf + vbCrLf
            strzam = strzam + Main.GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(Main.GetStrValueIsDBNull(row("КодДолжЛица")))("ФИО")) + vbCrLf + vbCrLf
        Next
        Dim st As New FastReport.TextObject
        st = DirectCast(WRep.FindObject("Text32"), TextObject)
        st.Text = strDL
        Dim st2 As New FastReport.TextObject
        st2 = DirectCast(WRep.FindObject("Text33"), TextObject)
        st2.Text = strzam
        ' Data13 is hidden when there are no type 1/4 rows, Data14 when there are no type 2/5
        ' rows, and Data19, Data15 and DataHeader1 when there are no type-3 rows.
        If index = 0 Then
            Dim d As New FastReport.DataBand
            d = DirectCast(WRep.FindObject("Data13"), FastReport.DataBand)
            d.Visible = False
        End If
        If index_2 = 0 Then
            Dim d2 As New FastReport.DataBand
            d2 = DirectCast(WRep.FindObject("Data14"), FastReport.DataBand)
            d2.Visible = False
        End If
        If rs_dosd.Length = 0 Then
            Dim d2 As New FastReport.DataBand
            d2 = DirectCast(WRep.FindObject("Data19"), FastReport.DataBand)
            d2.Visible = False

            Dim d3 As New FastReport.DataBand
            d3 = DirectCast(WRep.FindObject("Data15"), FastReport.DataBand)
            d3.Visible = False
            Dim dhead2 As New FastReport.DataHeaderBand
            dhead2 = DirectCast(WRep.FindObject("DataHeader1"), FastReport.DataHeaderBand)
            dhead2.Visible = False
        End If
        ' EndInit closes the BeginInit block, and Show opens the preview of the filled report.
        WRep.EndInit()
        WRep.Show()
        Return
    End Sub

    ''' <summary>
    ''' Appends one row to dt with four bordered cells: running number, discipline name, studied
    ''' credits/hours, and grade text. The caller passes the numbering and the font, so the same row
    ''' can be written at different sizes.
    ''' </summary>
    Public Sub CreateRowTableSIRAO(ByRef dt As TableObject, ByVal dis As dsSOLBEFEN.ПланыСтрокиRow, ByVal index As Integer, ByVal FK As dsSOLBEFEN.СправочникВидыРаботDataTable, ByVal font As Drawing.Font)
        ' создание строки в таблице
        Dim ROWS_ As dsSOLBEFEN.ПланыНовыеЧасыRow()
        If CountS = 0 Then
            ROWS_ = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & dis.Код _
                                                                   & " and КодВидаРаботы<50 and КодВидаРаботы>0", "КодВидаРаботы DESC")
        Else
            ROWS_ = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта= " & dis.Код _
                                                                   & " and КодВидаРаботы<50 and КодВидаРаботы>0 and Семестр=1", "КодВидаРаботы DESC")
        End If

        Dim row As New TableRow
        ' The row is added to the table before its cells. AutoSize lets its height grow with the
        ' word-wrapped discipline name in the second cell.
        dt.Rows.Add(row)
        row.AutoSize = True
        Dim cell As New FastReport.Table.TableCell
        ' *** 1 cell
        cell.Font = font
        row.AddChild(cell)
        ' The Integer index is implicitly converted to text for the row number.
        cell.Text = index ' № п/п
        cell.Border.Lines = BorderLines.All

        cell.HorzAlign = HorzAlign.Center
        cell.VertAlign = VertAlign.Center

        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        ' *** 2 cell
        cell.WordWrap = True
        cell.Font = font
        cell.Text = dis.Дисциплина
        cell.VertAlign = VertAlign.Center
        cell.Border.Lines = BorderLines.All

        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        ' *** 3 cell
        cell.Font = font
        ' For ЗЕТизучено 3 and ЧасовИзучено 108 the cell reads "(3зет/108час)". Each value passes
        ' through GetValueIsDBNull before concatenation.
        cell.Text = "(" & Main.GetValueIsDBNull(dis("ЗЕТизучено")) & "зет/" & Main.GetValueIsDBNull(dis("ЧасовИзучено")) & "час)"
        cell.Border.Lines = BorderLines.All
        cell.HorzAlign = HorzAlign.Center
        cell.VertAlign = VertAlign.Center
        ' *** 4 cell
        cell = New FastReport.Table.TableCell
        cell.Font = font
        row.AddChild(cell)
        cell.Border.Lines = BorderLines.All
        ' Оценка 5, 4 and 3 become the graded results, 6 becomes a pass and 0 an explicit empty
        ' string. Any other value assigns no text.
        Select Case dis.Оценка
            Case 5 : cell.Text = "Отлично"
            Case 4 : cell.Text = "Хорошо"
            Case 3 : cell.Text = "Удовлетворительно"
            Case 6 : cell.Text = "Зачет"
            Case 0 : cell.Text = ""
        End Select
        cell.HorzAlign = HorzAlign.Center
        cell.VertAlign = VertAlign.Center
    End Sub
End Class
