' Builds and previews a FastReport protocol from the ProtokolReport_USJU.frx template for the plan
' held in PlanDS and MyPlanRow. CreateProtokol_USJU fills the commission tables and the student,
' institution and specialty parameters. It then calls CreateRow_USJU once per qualifying plan row,
' and each call appends a row to tbDisc. CreateRow_USJU reports back through three ByRef flags
' which kinds of credit detail it saw, and the caller reads them after the loop to word sZachAtt
' and sZachAtt1. COpt gives every generated discipline cell the same look.
Imports UPVODLL.Main
Imports FastReport
Imports FastReport.Table
Imports SOLBEFEN
Imports SOLBEFEN.clsUPVODataSet
Imports SOLBEFEN.clsWorkSpace
Imports System.Data.SqlClient
Imports UPVODLL.Common
Imports DevExpress
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns

Partial Public Class CRUP
#Region "Печать протоколов"

    ''' <summary>
    ''' The template must contain each object looked up by name below, with the type it is cast to:
    ''' a missing object comes back as Nothing and the next property access throws.
    ''' </summary>
    Public Sub CreateProtokol_USJU()
        Dim cPathfrxProt As String = CorPath("Dat\ProtokolReport_USJU.frx")
        If Not IO.File.Exists(cPathfrxProt) Then
            MsgBox("Не найден шаблон протокола! Путь: " & cPathfrxProt, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim myReport As Report = New Report()
        myReport.Load(cPathfrxProt)

        If myReport Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' All template changes happen between BeginInit and EndInit, so the report takes them
        ' together before it is shown.
        myReport.BeginInit()

        Dim myDate As Date = Now.Date
        ' The date cells further down refer to this picker's value instead of copying it.
        CType(myReport.FindObject("dtDate"), FastReport.Dialog.DateTimePickerControl).Value = myDate


        'состав комиссии
        Dim iNPP As Integer = 1
        'председатель
        Dim rPlanDolz() As dsSOLBEFEN.ДолжЛица_ПланыRow
        ' The chairman is the type 1 official with Утвердил set. Only the first such row is used,
        ' because the loop exits after filling the three fixed cells. With no such row those cells
        ' keep the template text.
        rPlanDolz = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=True")
        For Each r As dsSOLBEFEN.ДолжЛица_ПланыRow In rPlanDolz
            Dim c As TableCell = New TableCell
            c = CType(myReport.FindObject("Cell1"), TableCell)
            c.Text = "Председатель:"

            c = New TableCell
            c = CType(myReport.FindObject("Cell2"), TableCell)
            ' Position and full name are joined by a comma, or only the name is shown when the
            ' position is empty. FindByКод must find the official, or Item is read from Nothing.
            c.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetStrValueIsDBNull(r("КодДолжЛица"))).Item("Должность"))
            c.Text = c.Text + If(c.Text = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(r("КодДолжЛица"))).Item("ФИО"))

            c = New TableCell
            c = CType(myReport.FindObject("Cell3"), TableCell)
            c.Text = ChangeFIO(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(r("КодДолжЛица"))).Item("ФИО")))
            Exit For
        Next
        'члены комиссии
        Dim rcomiss() As dsSOLBEFEN.ДолжЛица_ПланыRow = PlanDS.ДолжЛица_Планы.Select("Тип=1 and Утвердил=False")
        ' Every other type 1 official is a member. Each gets a row in TableComiss (label, position
        ' and name) and a row in TableComiss1 (label, blank, signature cell, blank, short name),
        ' so the two tables stay row-aligned.
        Dim tableComiss As TableObject = CType(myReport.FindObject("TableComiss"), TableObject)
        Dim tableComiss1 As TableObject = CType(myReport.FindObject("TableComiss1"), TableObject)
        For Each rMember As dsSOLBEFEN.ДолжЛица_ПланыRow In rcomiss
            Dim rowComiss, rowComiss1 As TableRow
            rowComiss = New TableRow
            rowComiss1 = New TableRow
            tableComiss.Rows.Add(rowComiss)
            tableComiss1.Rows.Add(rowComiss1)

            rowComiss.AutoSize = True
            rowComiss1.AutoSize = True

            Dim c, c1 As TableCell
            c = New TableCell
            c1 = New TableCell
            rowComiss.AddChild(c)
            rowComiss1.AddChild(c1)
            c.Font = New Font("Times New Roman", 12)
            c.HorzAlign = HorzAlign.Left
            c.VertAlign = VertAlign.Center
            c1.Font = New Font("Times New Roman", 12)
            c1.HorzAlign = HorzAlign.Left
            c1.VertAlign = VertAlign.Bottom
            ' With three members, member 1 gets the heading, member 2 a blank and member 3
            ' Секретарь, and the last member's short name is left empty. With a single member the
            ' first branch wins, so no secretary label is printed.
            If iNPP = 1 Then
                c.Text = "Члены комиссии:"
                c1.Text = "Члены комиссии:"
            ElseIf (iNPP < rcomiss.Length And iNPP > 1) Then
                c.Text = " "
                c1.Text = " "
            ElseIf iNPP = rcomiss.Length Then
                c.Text = "Секретарь"
                c1.Text = ""
            End If
            c1 = New TableCell
            rowComiss1.AddChild(c1)

            ' The middle spacer cell has only a bottom border, which draws the signature line.
            c1 = New TableCell
            rowComiss1.AddChild(c1)
            c1.Border.Lines = BorderLines.Bottom

            c1 = New TableCell
            rowComiss1.AddChild(c1)

            c = New TableCell
            rowComiss.AddChild(c)
            c1 = New TableCell
            rowComiss1.AddChild(c1)
            c.Font = New Font("Times New Roman", 12)
            c.HorzAlign = HorzAlign.Left
            c.VertAlign = VertAlign.Center
            c1.Font = New Font("Times New Roman", 12)
            c1.HorzAlign = HorzAlign.Left
            c1.VertAlign = VertAlign.Bottom
            c.Text = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(rMember("КодДолжЛица"))).Item("Должность"))
            c.Text = c.Text + If(c.Text = "", "", ", ") + GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(rMember("КодДолжЛица"))).Item("ФИО"))
            c1.Text = If(iNPP = rcomiss.Length, "", ChangeFIO(GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(rMember("КодДолжЛица"))).Item("ФИО"))))

            iNPP = iNPP + 1
        Next

        Dim c2 As TableCell = New TableCell
        c2 = CType(myReport.FindObject("Cell13"), TableCell)
        ' A bracketed FastReport expression rather than fixed text, so both fields print whatever
        ' date dtDate holds when the report is built, including one the user changed in the
        ' dialog.
        c2.Text = "[FormatDateTime(dtDate.Value)]"
        CType(myReport.FindObject("Text1"), TextObjectBase).Text = "[FormatDateTime(dtDate.Value)]"

        'Фамилия студента
        CType(myReport.FindObject("txbFIOIm"), Dialog.TextBoxControl).Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        ' Both text boxes get the same unchanged ФИО value.
        CType(myReport.FindObject("txbFIORod"), Dialog.TextBoxControl).Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        'Вуз
        If Not IsDBNull(MyPlanRow("КодПодразделения")) Then
            ' A КодПодразделения with no matching row in Филиалы would throw here.
            myReport.SetParameterValue("strNameInst", PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(MyPlanRow("КодПодразделения"))).Полное_название)
        Else
            myReport.SetParameterValue("strNameInst", "")
        End If
        'Название учебного плана
        myReport.SetParameterValue("sPlanName", MyPlanRow("ИмяФайла"))
        'Специальность
        If EduSpec Then
            ' For a specialty both parameters use the same word; for a direction of training they
            ' differ in grammatical case.
            myReport.SetParameterValue("sSpecRod", "специальности")
            myReport.SetParameterValue("sSpecRod1", "специальности")
        Else
            myReport.SetParameterValue("sSpecRod", "направления подготовки")
            myReport.SetParameterValue("sSpecRod1", "направлению подготовки")
        End If
        myReport.SetParameterValue("sSpecCode", Title.SpecCode)
        If GetStrValueIsDBNull(MyPlanRow("КодООП")) <> "" Then
            ' When the plan has no КодООП, sSpecName keeps its template value.
            myReport.SetParameterValue("sSpecName", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetStrValueIsDBNull(MyPlanRow("КодООП"))).Название))
        End If
        'номер строки
        Dim tbDisc As TableObject = CType(myReport.FindObject("tbDisc"), TableObject)
        Dim indexRow As Integer = 0

        ' These flags start False and are only ever set True inside CreateRow_USJU. After the
        ' loop, each one means that at least one listed discipline had that kind of detail.
        Dim bPereZach, bPereAtt, bPereDosd As Boolean
        bPereZach = False
        bPereAtt = False
        bPereDosd = False

        ' Rows with ТипОбъекта 1 or 5 are skipped. Only rows with a positive ТипПерезачета are
        ' listed, ordered by ДисциплинаКод and numbered from 1.
        Dim rPlanRows() As dsSOLBEFEN.ПланыСтрокиRow = PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0", "ДисциплинаКод ASC")

        For Each row As dsSOLBEFEN.ПланыСтрокиRow In rPlanRows
            indexRow += 1
            CreateRow_USJU(tbDisc, row, indexRow, bPereZach, bPereAtt, bPereDosd)
        Next

        ' Any FormType other than 1, 2 or 3 leaves sFormType as the template has it; the same
        ' holds for sZachAtt below when neither flag is set.
        Select Case FormType
            Case 1
                myReport.SetParameterValue("sFormType", "очной")
            Case 3
                myReport.SetParameterValue("sFormType", "очно-заочной")
            Case 2
                myReport.SetParameterValue("sFormType", "заочной")
        End Select
        If bPereZach And Not bPereAtt Then
            myReport.SetParameterValue("sZachAtt", "перезачета")
        ElseIf Not bPereZach And bPereAtt Then
            myReport.SetParameterValue("sZachAtt", "переаттестации")
        ElseIf bPereZach And bPereAtt Then
            myReport.SetParameterValue("sZachAtt", "перезачета / переаттестации")
        End If

        ' With the credit and debt flags both set, the text is the credit line, a semicolon, a
        ' line break and the debt line. With only credit it is the credit line plus a period. With
        ' no flag at all it is just a period.
        Dim txbZach As String = ""
        If bPereZach Or bPereAtt Then
            txbZach = txbZach & "- с зачетом приведенных выше результатов предшествующего обучения"
        End If
        If bPereDosd Then
            txbZach = txbZach & If(txbZach = "", "", ";" & Chr(13) & Chr(10)) _
                    & "- с условием ликвидации приведенной выше разницы в учебных планах в соответствии с индивидуальным учебным планом."
        Else
            txbZach = txbZach & "."
        End If
        myReport.SetParameterValue("sZachAtt1", txbZach)

        myReport.EndInit()
        myReport.Show()

    End Sub

    ''' <summary>
    ''' Appends one ten-cell row for disc, numbered ind, from its ПереаттестацияДетали rows.
    ''' Work-type codes 1 to 49 are listed per detail, while code 50 is only summed. ТипЗачета 1 or
    ''' 4 counts as credit, 2 or 5 as re-attestation and 3 as academic debt.
    ''' </summary>
    Private Sub CreateRow_USJU(ByRef tb As TableObject, ByVal disc As dsSOLBEFEN.ПланыСтрокиRow, ByVal ind As Integer,
                               ByRef bPereZach As Boolean, ByRef bPereAtt As Boolean, ByRef bPereDosd As Boolean)
        Dim WorkTDS As dsSOLBEFEN.СправочникВидыРаботDataTable
        WorkTDS = PlanDS.СправочникВидыРабот

        ' In offline mode, work-type abbreviations come from a new clsWorkSpace dataset instead of
        ' PlanDS.
        If OfflineDB Then
            Dim o As New clsWorkSpace(True)
            WorkTDS = o.plds.СправочникВидыРабот
        End If


        Dim rowMyRow As TableRow = New TableRow
        tb.AddChild(rowMyRow)
        rowMyRow.AutoSize = True
        Dim cell As TableCell = New TableCell
        Dim strBonu, strMark As String
        strBonu = ""
        strMark = ""

        'номер строки
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = ind
        'дисциплина
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        ' This cell adds the literal suffix // редактируется; the sixth cell repeats the plain
        ' name.
        cell.Text = GetStrValueIsDBNull(disc("Дисциплина")) + " // редактируется"
        'номера переаттестации
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        ' A sum over no rows yields DBNull, so it goes through GetValueIsDBNull before the
        ' comparison. For example, sums of 4 and 2 give Изучено-4 and Пройдено-2 on two lines.
        If GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & disc.Код & " and КодВидаРабот=50 and (ТипЗачета=1 or ТипЗачета=4)")) > 0 Then
            strBonu = "Изучено-" & CStr(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & disc.Код & " and КодВидаРабот=50 and (ТипЗачета=1 or ТипЗачета=4)"))
        End If
        If GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & disc.Код & " and КодВидаРабот=50 and (ТипЗачета=2 or ТипЗачета=5)")) > 0 Then
            strBonu = strBonu & If(strBonu = "", "", vbCrLf) & "Пройдено-" & CStr(PlanDS.ПереаттестацияДетали.Compute("sum(КоличествоИзучено)", "КодСтроки=" & disc.Код & " and КодВидаРабот=50 and (ТипЗачета=2 or ТипЗачета=5)"))
        End If
        cell.Text = strBonu
        '***
        strBonu = ""
        ' Credit details come first, then re-attestation details, and each group is ordered by
        ' course and semester. Grades are collected in the same order, so line n of the grade cell
        ' belongs to line n of the abbreviation cell.
        Dim r1() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50 and (ТипЗачета=1 or ТипЗачета=4)", "Курс ASC, Семестр ASC")
        For Each r1row As dsSOLBEFEN.ПереаттестацияДеталиRow In r1
            strBonu = strBonu + If(strBonu = "", "", vbCrLf) + GetStrValueIsDBNull(WorkTDS.FindByКод(GetStrValueIsDBNull(r1row("КодВидаРабот"))).Item("Аббревиатура"))
            strMark = strMark & If(strMark = "", "", vbCrLf) & strOcenka(GetValueIsDBNull(r1row("Оценка")), True, False)
        Next
        Dim r2() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50 and (ТипЗачета=2 or ТипЗачета=5)", "Курс ASC, Семестр ASC")
        For Each r2row As dsSOLBEFEN.ПереаттестацияДеталиRow In r2
            strBonu = strBonu + If(strBonu = "", "", vbCrLf) + GetStrValueIsDBNull(WorkTDS.FindByКод(GetStrValueIsDBNull(r2row("КодВидаРабот"))).Item("Аббревиатура"))
            strMark = strMark & If(strMark = "", "", vbCrLf) & strOcenka(GetValueIsDBNull(r2row("Оценка")), True, False)
        Next

        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = strBonu
        'оценка
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = strMark
        'название дисциплины
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = GetStrValueIsDBNull(disc("Дисциплина"))
        'кол-во ЗЕТ
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = GetStrValueIsDBNull(disc("ЗЕТфакт"))
        '********
        strBonu = ""
        strMark = ""
        ' A second pass that also takes ТипЗачета 3 and writes a fixed label instead of a grade.
        ' One credit detail and one debt detail give the labels Перезачет and Акад. задол. and set
        ' bPereZach and bPereDosd.
        Dim r10() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50 and (ТипЗачета=1 or ТипЗачета=4)", "Курс ASC, Семестр ASC")
        For Each r1row As dsSOLBEFEN.ПереаттестацияДеталиRow In r10
            strBonu = strBonu + If(strBonu = "", "", vbCrLf) + GetStrValueIsDBNull(WorkTDS.FindByКод(GetStrValueIsDBNull(r1row("КодВидаРабот"))).Item("Аббревиатура"))
            strMark = strMark & If(strMark = "", "", vbCrLf) & "Перезачет"
            bPereZach = True
        Next
        Dim r20() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50 and (ТипЗачета=2 or ТипЗачета=5)", "Курс ASC, Семестр ASC")
        For Each r2row As dsSOLBEFEN.ПереаттестацияДеталиRow In r20
            strBonu = strBonu + If(strBonu = "", "", vbCrLf) + GetStrValueIsDBNull(WorkTDS.FindByКод(GetStrValueIsDBNull(r2row("КодВидаРабот"))).Item("Аббревиатура"))
            strMark = strMark & If(strMark = "", "", vbCrLf) & "Переаттестация"
            bPereAtt = True
        Next
        Dim r30() As DataRow = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50 and ТипЗачета=3", "Курс ASC, Семестр ASC")
        For Each r3row As dsSOLBEFEN.ПереаттестацияДеталиRow In r30
            strBonu = strBonu + If(strBonu = "", "", vbCrLf) + GetStrValueIsDBNull(WorkTDS.FindByКод(GetStrValueIsDBNull(r3row("КодВидаРабот"))).Item("Аббревиатура"))
            strMark = strMark & If(strMark = "", "", vbCrLf) & "Акад. задол."
            bPereDosd = True
        Next

        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = strBonu
        'оценка
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        cell.Text = strMark
        '*******
        cell = New TableCell
        rowMyRow.AddChild(cell)
        COpt(cell)
        strBonu = ""
        ' A competency code is listed, comma separated and in Номер order, when a link row exists
        ' for this discipline in ПланыКомпетенцииДисциплины.
        For Each cRow1 As dsSOLBEFEN.ПланыКомпетенцииRow In PlanDS.ПланыКомпетенции.Select(DefFilterOOPCode("КодООП", 0), "Номер ASC")
            If PlanDS.ПланыКомпетенцииДисциплины.Select("КодСтроки=" & disc.Код & " and КодКомпетенции=" & cRow1.Код).Length <> 0 Then
                strBonu = strBonu & If(strBonu = "", "", ", ") & cRow1.ШифрКомпетенции
            End If
        Next
        cell.Text = strBonu
    End Sub

    ''' <summary>
    ''' All-side borders make the generated rows form a grid, and word wrap lets multi-line texts
    ''' grow the auto-sized row.
    ''' </summary>
    Private Sub COpt(ByRef cell As TableCell)
        Dim font As Font = New Font("Times New Roman", 10)
        cell.Font = font
        cell.WordWrap = True
        cell.VertAlign = VertAlign.Center
        cell.HorzAlign = HorzAlign.Left
        cell.Border.Lines = BorderLines.All
    End Sub

#End Region


End Class
