' Builds and shows a FastReport protocol that lists a plan's credited disciplines in three tables:
' fully studied, partly studied, and those with outstanding work. CreateProtokol_BridaVel loads
' the template and shows its first dialog page so the user can pick a course and semester. It then
' fills the report parameters and routes each plan row with a credit type to CreateRow_BridaVel,
' which appends one table row and updates running totals passed ByRef. CreateRowItog_BridaVel then
' closes each non-empty table with a totals row, and empty tables have their data bands hidden and
' the section numbers shifted. COpt_BridaVel gives every cell the same look, and the two grade
' functions turn grade codes into text.
Imports System.IO
Imports SOLBEFEN.DB
Imports SOLBEFEN.DB.Global
Imports SOLBEFEN.DB.ПланыСтроки
Imports SOLBEFEN.DB.Планы
Imports SOLBEFEN.DB.РаспределениеНагрузки
Imports Pr = UPVODLL.Main
Imports FW = FastReport
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports SOLBEFEN
Imports FastReport.Table

Partial Public Class CRUP

    ''' <summary>
    ''' Takes the second space-separated word of the current culture's long date string, which is
    ''' the month word when the format is day month year. Any exception, such as fewer than two
    ''' words, gives an empty string.
    ''' </summary>
    Public Function MonthRod(ByVal d As Date) As String
        Dim s As String
        s = ""
        Try
            s = Split(d.ToLongDateString, " ")(1)
        Catch ex As Exception
            s = ""
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Codes 3, 4 and 5 give their digit, 6 gives "Зачтено", and 0 or any other code gives an empty
    ''' string.
    ''' </summary>
    Public Function strOcenkaShort(ByVal iOcenca As Integer) As String
        Dim s As String = ""
        Try
            Select Case iOcenca
                Case 5
                    s = "5"
                Case 4
                    s = "4"
                Case 3
                    s = "3"
                Case 6
                    s = "Зачтено"
                Case 0
                    s = ""
            End Select
        Catch ex As Exception
            s = ""
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Shows the protocol for the current plan row. If the template file is missing, it shows a
    ''' message and returns before any report object exists.
    ''' </summary>
    Sub CreateProtokol_BridaVel()
        Dim reppath As String = Pr.CorPath("Dat\ProtokolReport_BridaVel.frx")
        If Not File.Exists(reppath) Then MsgBox("Не найден шаблон протокола! Путь: " & reppath, MsgBoxStyle.Critical) : Exit Sub
        Dim Report As New FW.Report
        Report.Load(reppath)
        If Report Is Nothing Then MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical) : Exit Sub
        ' BeginInit here is paired with EndInit just before Show, and all template objects are
        ' changed between the two calls.
        Report.BeginInit()
        Dim dt As Date = Now.Date
        Dim dtDate As FW.Dialog.DateTimePickerControl
        dtDate = Report.FindObject("dtDate")
        ' The date picker defaults to today's date, without the time.
        dtDate.Value = dt
        Dim fFirst As FW.Dialog.DialogPage
        fFirst = Report.FindObject("fFirst")
        ' The first dialog page is shown modally at this point so that nFC and nFS hold the user's
        ' choice before they are read. It is deleted afterwards so it does not appear again when
        ' the report is shown.
        fFirst.ShowDialog()
        Dim nFC As FW.Dialog.NumericUpDownControl
        Dim nFS As FW.Dialog.NumericUpDownControl
        nFC = Report.FindObject("nFC")
        nFS = Report.FindObject("nFS")
        Dim ObCntSem As Integer = 0
        ' Sets the semester count for the comparison in CreateRow_BridaVel. When CountS = 0 it is
        ' (course - 1) * CountI + semester: course 3, semester 2, CountI 2 gives 6. Otherwise it
        ' is the course number.
        ObCntSem = If(Me.CountS = 0, (nFC.Value - 1) * Me.CountI + nFS.Value, nFC.Value)
        fFirst.Delete()
        Dim nCourse As FW.Dialog.NumericUpDownControl
        Dim nSem As FW.Dialog.NumericUpDownControl
        nCourse = Report.FindObject("nCourse")
        nSem = Report.FindObject("nSem")
        ' The second page's course and semester controls copy the first page's choice and are
        ' disabled so the user cannot change them there.
        nCourse.Enabled = False
        nSem.Enabled = False
        nCourse.Value = nFC.Value
        nSem.Value = nFS.Value

        Dim s As String = ""
        ' sSpecName is the specialty code, a space, and the name of the ООП found by the plan
        ' row's КодООП.
        s = GetStrValueIsDBNull(Me.Title.SpecCode)
        s = s + " " + GetStrValueIsDBNull(Me.PlanDS.ООП.FindByКод(GetStrValueIsDBNull(Me.MyPlanRow.Item("КодООП"))).Название)
        Report.SetParameterValue("sSpecName", s)
        If Me.EduSpec Then
            Report.SetParameterValue("sSpecVin", "специальность")
        Else
            Report.SetParameterValue("sSpecVin", "направление подготовки")
        End If
        ' Form types 1, 3 and 2 pick the wording; any other value leaves sFormType at its template
        ' value.
        Select Case Me.FormType
            Case 1
                Report.SetParameterValue("sFormType", "очную")
            Case 3
                Report.SetParameterValue("sFormType", "очно-заочную")
            Case 2
                Report.SetParameterValue("sFormType", "заочную")
        End Select
        ' With no organization code, sCYTEREL keeps its template value.
        If Not IsDBNull(Me.MyPlanRow.Item("КодОрганизации")) Then
            ' InStrRev returns the position of the substring, or 0 when it is absent. Any non-zero
            ' position counts as True, so a full branch name containing "автодорожн" selects the
            ' first wording.
            If InStrRev(GetStrValueIsDBNull(PlanDS.Филиалы.FindByКод_филиала(GetValueIsDBNull(MyPlanRow.Item("КодОрганизации")))("Полное_название")), "автодорожн") Then
                Report.SetParameterValue("sCYTEREL", "Береговом транспортном колледже (отделении) Приречной технической академии")
            Else
                Report.SetParameterValue("sCYTEREL", "Приречной технической академии")
            End If
        End If
        Dim TextBoxControl1 As FW.Dialog.TextBoxControl
        ' Both text boxes receive the same ФИО value from the plan row.
        TextBoxControl1 = Report.FindObject("txbFIORod")
        TextBoxControl1.Text = GetStrValueIsDBNull(MyPlanRow.Item("ФИО"))
        TextBoxControl1 = Report.FindObject("txbFIOVin")
        TextBoxControl1.Text = GetStrValueIsDBNull(MyPlanRow.Item("ФИО"))
        Dim tbDiscAll As FastReport.Table.TableObject
        Dim tDiscPart As FastReport.Table.TableObject
        Dim tDiscDosd As FastReport.Table.TableObject
        tbDiscAll = Report.FindObject("tbDiscAll")
        tDiscPart = Report.FindObject("tDiscPart")
        tDiscDosd = Report.FindObject("tDiscDosd")
        Dim dNumDiscAll As Integer = 0 'номер строки в общей таблице
        Dim dNumDiscPart As Integer = 0 'номер строки в таблице переаттестации
        Dim dNumDiscDosd As Integer = 0 'номер строки в таблице досдачи
        Dim dZETall As Single = 0 'сумма ЗЕТ в общей таблице
        Dim dZETPart As Single = 0 'сумма ЗЕТ в таблице переаттестации
        Dim dZETDosd As Single = 0 'сумма ЗЕТ в таблице досдачи
        Dim dZET1Season As Single = 0 'сумма изученных ЗЕТ в общей таблице
        Dim dZET1Part As Single = 0 'сумма изученных ЗЕТ в таблице переаттестации
        Dim dZET1Dosd As Single = 0 'сумма изученных ЗЕТ в таблице досдачи
        Dim dHousrAll As Single = 0 'сумма часов в общей таблице
        Dim dHouesPart As Single = 0 'сумма часов в таблице переаттестации
        ' Takes plan rows whose object type is neither 5 nor 1 and whose ТипПерезачета is above
        ' zero, ordered by discipline code, so row numbers follow that order.
        Dim PlanStr() As dsSOLBEFEN.ПланыСтрокиRow = DirectCast(Me.PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & 5 & " and ТипОбъекта<>" & 1 & " and ТипПерезачета>0", "ДисциплинаКод ASC"), dsSOLBEFEN.ПланыСтрокиRow())
        For Each r As dsSOLBEFEN.ПланыСтрокиRow In PlanStr
            ' Rows whose planned hours equal their studied hours go to the main table. Otherwise a
            ' row goes to the partial table only if some hours were studied and it has a detail
            ' with ТипЗачета other than 3.
            If GetValueIsDBNull(r.Item("ЧасовПоПлану")) = GetValueIsDBNull(r.Item("ЧасовИзучено")) Then
                dNumDiscAll += 1 : CreateRow_BridaVel(tbDiscAll, r, dNumDiscAll, ObCntSem, dZETall, dZET1Season, dHousrAll)
            ElseIf GetValueIsDBNull(r.Item("ЧасовИзучено")) > 0 And Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r.Код & " and ТипЗачета<>3").Length > 0 Then
                dNumDiscPart += 1 : CreateRow_BridaVel(tDiscPart, r, dNumDiscPart, ObCntSem, dZETPart, dZET1Part, dHouesPart)
            End If
            ' This test is separate from the one above, so a row can appear in both the partial
            ' and the outstanding tables. For example, 72 planned hours, 36 studied, and details
            ' with ТипЗачета 1 and 3 put the row in both. The outstanding table never adds hours,
            ' so passing dHouesPart here leaves it unchanged.
            If GetValueIsDBNull(r.Item("ЧасовПоПлану")) <> GetValueIsDBNull(r.Item("ЧасовИзучено")) And Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & r.Код & " and ТипЗачета=3").Length > 0 Then
                dNumDiscDosd += 1 : CreateRow_BridaVel(tDiscDosd, r, dNumDiscDosd, ObCntSem, dZETDosd, dZET1Dosd, dHouesPart)
            End If
        Next
        ' A table with no rows has its data band hidden and gets no totals row.
        If dNumDiscAll = 0 Then
            TryCast(Report.Report.FindObject("Data9"), FW.DataBand).Visible = False
        Else
            CreateRowItog_BridaVel(tbDiscAll, dZETall, dZET1Season, dHousrAll)
        End If
        If dNumDiscPart = 0 Then
            TryCast(Report.Report.FindObject("Data1"), FW.DataBand).Visible = False
        Else
            CreateRowItog_BridaVel(tDiscPart, dZETPart, dZET1Part, dHouesPart)
        End If
        If dNumDiscDosd = 0 Then
            TryCast(Report.Report.FindObject("Data2"), FW.DataBand).Visible = False
        Else
            ' The outstanding table's totals row shows only its ZET sum.
            CreateRowItog_BridaVel(tDiscDosd, dZETDosd)
        End If
        ' Present tables are numbered consecutively in the order main, partial, outstanding, and
        ' iNumText takes the next number. With the main table empty and the other two present:
        ' iNumPart 1, iNumDosd 2, iNumText 3. With only the main table present, iNumText is 2.
        If dNumDiscAll = 0 Then
            If dNumDiscPart <> 0 Then
                Report.SetParameterValue("iNumPart", "1")
                If dNumDiscDosd <> 0 Then
                    Report.SetParameterValue("iNumDosd", "2")
                    Report.SetParameterValue("iNumText", "3")
                Else
                    Report.SetParameterValue("iNumText", "2")
                End If
            Else
                If dNumDiscDosd <> 0 Then
                    Report.SetParameterValue("iNumDosd", "1")
                    Report.SetParameterValue("iNumText", "2")
                Else
                    Report.SetParameterValue("iNumText", "1")
                End If
            End If
        Else
            If dNumDiscPart <> 0 Then
                Report.SetParameterValue("iNumPart", "2")
                If dNumDiscDosd <> 0 Then
                    Report.SetParameterValue("iNumDosd", "3")
                    Report.SetParameterValue("iNumText", "4")
                Else
                    Report.SetParameterValue("iNumText", "3")
                End If
            Else
                If dNumDiscDosd <> 0 Then
                    Report.SetParameterValue("iNumDosd", "2")
                    Report.SetParameterValue("iNumText", "3")
                Else
                    Report.SetParameterValue("iNumText", "2")
                End If
            End If
        End If
        Report.EndInit()
        Report.Show()
    End Sub
    ''' <summary>
    ''' Appends one row for disc to tb and adds to the caller's totals through the ByRef parameters.
    ''' The cells produced depend on tb.Name, so the table names must match the template.
    ''' </summary>
    Private Sub CreateRow_BridaVel(ByRef tb As FastReport.Table.TableObject, ByVal disc As dsSOLBEFEN.ПланыСтрокиRow, ByVal ind As Integer, ByVal iNumSem As Integer, ByRef ZetAll As Single, ByRef ZetPart As Single, ByRef Hourse As Single)
        Dim dtVidRab As dsSOLBEFEN.СправочникВидыРаботDataTable
        dtVidRab = Me.PlanDS.СправочникВидыРабот
        ' When OfflineDB is set, the work-type lookup comes from a new clsWorkSpace's dataset
        ' instead of PlanDS.
        If OfflineDB Then
            Dim ws As clsWorkSpace
            ws = New clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing)
            dtVidRab = ws.plds.СправочникВидыРабот
        End If
        Dim row As New FastReport.Table.TableRow
        Dim cell As FastReport.Table.TableCell
        Dim colspan As String = ""
        Dim colspan1 As String = ""

        tb.AddChild(row)
        row.AutoSize = True
        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        COpt_BridaVel(cell)
        cell.Text = CStr(ind)
        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        COpt_BridaVel(cell)
        cell.HorzAlign = FW.HorzAlign.Left
        ' Only in the main table, and only when iNumSem does not exceed the last entry of
        ' ListSemPerezDisc(disc), a second line lists the credited periods. One entry gives "- за
        ' 3сем", two give "- за 3, 4сем", and three or more give a range from the first to the
        ' last entry, such as "- за 3-5сем". The suffix is "курс" when CountS is non-zero.
        If tb.Name = "tbDiscAll" AndAlso Me.ListSemPerezDisc(disc).Count > 0 AndAlso iNumSem <= Me.ListSemPerezDisc(disc)(Me.ListSemPerezDisc(disc).Count - 1) Then
            Select Case Me.ListSemPerezDisc(disc).Count
                Case 1
                    colspan = "- за " & Me.ListSemPerezDisc(disc)(0) & If(Me.CountS = 0, "сем", "курс")
                Case 2
                    colspan = "- за " & Me.ListSemPerezDisc(disc)(0) & ", " & Me.ListSemPerezDisc(disc)(1) & If(Me.CountS = 0, "сем", "курс")
                Case Else
                    colspan = "- за " & Me.ListSemPerezDisc(disc)(0) & "-" & Me.ListSemPerezDisc(disc)(Me.ListSemPerezDisc(disc).Count - 1) & If(Me.CountS = 0, "сем", "курс")
            End Select
        End If
        cell.Text = GetStrValueIsDBNull(disc.Item("Дисциплина")) + If(colspan = "", "", vbCrLf & colspan)
        colspan = ""
        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        COpt_BridaVel(cell)
        ' When ЗЕТфакт is positive, the cell shows ZET; in the outstanding table it shows the
        ' remainder, ЗЕТфакт minus ЗЕТизучено. Otherwise it shows hours followed by "/-". For
        ' example, 108 planned and 72 studied in the outstanding table gives "36/-".
        If GetValueIsDBNull(disc.Item("ЗЕТфакт")) > 0 Then
            If tb.Name <> "tDiscDosd" Then
                cell.Text = GetValueIsDBNull(disc.Item("ЗЕТфакт"))
            Else
                cell.Text = GetValueIsDBNull(disc.Item("ЗЕТфакт")) - GetValueIsDBNull(disc.Item("ЗЕТизучено"))
            End If
        Else
            cell.Text = If(tb.Name <> "tDiscDosd", GetValueIsDBNull(disc.Item("ЧасовПоПлану")), GetValueIsDBNull(disc.Item("ЧасовПоПлану")) - GetValueIsDBNull(disc.Item("ЧасовИзучено"))) & "/-"
        End If
        ' The other tables add the full ЗЕТфакт and the studied hours to the totals. The
        ' outstanding table adds only the remaining ZET and leaves hours alone. ZetPart always
        ' receives the studied ZET.
        If tb.Name <> "tDiscDosd" Then
            ZetAll += GetValueIsDBNull(disc.Item("ЗЕТфакт"))
            Hourse += GetValueIsDBNull(disc.Item("ЧасовИзучено"))
        Else
            ZetAll = ZetAll + GetValueIsDBNull(disc.Item("ЗЕТфакт")) - GetValueIsDBNull(disc.Item("ЗЕТизучено"))
        End If
        ZetPart += GetValueIsDBNull(disc.Item("ЗЕТизучено"))
        ' Only the main and partial tables get the studied hours/ZET, percentage and grade cells,
        ' which makes six cells against four in the outstanding table.
        If tb.Name <> "tDiscDosd" Then
            cell = New FastReport.Table.TableCell
            row.AddChild(cell)
            COpt_BridaVel(cell)
            cell.Text = GetValueIsDBNull(disc.Item("ЧасовИзучено")) & "/" & GetValueIsDBNull(disc.Item("ЗЕТизучено"))
            cell = New FastReport.Table.TableCell
            row.AddChild(cell)
            COpt_BridaVel(cell)
            If GetValueIsDBNull(disc.Item("ЗЕТфакт")) > 0 Then
                ' The percentage is rounded: 2 ZET studied out of 3 gives 66.67, shown as 67.
                ' Without positive ЗЕТфакт, hours are used instead.
                cell.Text = Math.Round((100 * GetValueIsDBNull(disc.Item("ЗЕТизучено"))) / GetValueIsDBNull(disc.Item("ЗЕТфакт")))
            Else
                cell.Text = Math.Round((100 * GetValueIsDBNull(disc.Item("ЧасовИзучено"))) / GetValueIsDBNull(disc.Item("ЧасовПоПлану")))
            End If

            colspan1 = ""
            Dim dr() As DataRow
            ' Details are sorted newest course and semester first, and only the first match is
            ' used (Exit For), so the grade comes from the latest detail with work type 1 to 3.
            dr = Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<4 and ТипЗачета<>3", "Курс DESC, Семестр DESC, КодВидаРабот ASC")
            Dim rws As dsSOLBEFEN.ПереаттестацияДеталиRow
            For i As Integer = 0 To dr.Length - 1
                rws = DirectCast(dr(i), dsSOLBEFEN.ПереаттестацияДеталиRow)
                colspan1 = strOcenka_BridaVel(GetValueIsDBNull(rws.Item("Оценка")))
                Exit For
            Next
            ' Only the latest detail with work type 4 or 5 is used. Its grade is appended in lower
            ' case after a comma, or capitalised if no grade came before, followed by the work
            ' type's abbreviation in parentheses.
            dr = Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and (КодВидаРабот=4 or КодВидаРабот=5) and ТипЗачета<>3", "Курс DESC, Семестр DESC")
            For i As Integer = 0 To dr.Length - 1
                rws = DirectCast(dr(i), dsSOLBEFEN.ПереаттестацияДеталиRow)
                colspan1 = colspan1 + If(colspan1 = "", strOcenka_BridaVel(GetValueIsDBNull(rws.Item("Оценка"))), "," & strOcenka_BridaVel(GetValueIsDBNull(rws.Item("Оценка")), True)) + "(" + GetStrValueIsDBNull(dtVidRab.FindByКод(GetStrValueIsDBNull(rws.Item("КодВидаРабот")))("Аббревиатура")) + ")"
                Exit For
            Next
            cell = New FastReport.Table.TableCell
            row.AddChild(cell)
            COpt_BridaVel(cell)
            cell.Text = colspan1
        End If
        ' The outstanding table lists the abbreviations of every type-3 detail with work type 1 to
        ' 48, separated by spaces, or "Без отчетности" when there are none.
        If tb.Name = "tDiscDosd" Then
            colspan1 = ""
            Dim dr() As DataRow
            dr = Me.PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<49 and ТипЗачета=3", "Курс DESC, Семестр DESC, КодВидаРабот ASC")
            Dim rws As dsSOLBEFEN.ПереаттестацияДеталиRow
            For i As Integer = 0 To dr.Length - 1
                rws = DirectCast(dr(i), dsSOLBEFEN.ПереаттестацияДеталиRow)
                colspan1 = colspan1 + If(colspan1 = "", "", " ") + GetStrValueIsDBNull(dtVidRab.FindByКод(GetStrValueIsDBNull(rws.Item("КодВидаРабот")))("Аббревиатура"))
            Next
            cell = New FastReport.Table.TableCell
            row.AddChild(cell)
            COpt_BridaVel(cell)
            cell.Text = If(colspan1 <> "", colspan1, "Без отчетности")
        End If
    End Sub
    ''' <summary>
    ''' Appends a totals row whose cell count matches CreateRow_BridaVel's: six cells for the main
    ''' and partial tables and four for the outstanding one.
    ''' </summary>
    Private Sub CreateRowItog_BridaVel(ByRef tb As FastReport.Table.TableObject, ByVal ZAll As Single, Optional ByVal ZPart As Single = 0, Optional ByVal Chasy As Single = 0)
        Dim cell As FastReport.Table.TableCell
        Dim row As New FastReport.Table.TableRow
        tb.AddChild(row)
        row.AutoSize = True
        Dim cell1 As New FastReport.Table.TableCell
        Dim cell0 As New FastReport.Table.TableCell
        row.AddChild(cell1)
        COpt_BridaVel(cell1)
        cell1.Text = "ИТОГО:"
        cell1.HorzAlign = FW.HorzAlign.Left
        cell0 = New FastReport.Table.TableCell
        row.AddChild(cell0)
        COpt_BridaVel(cell0)
        cell0.HorzAlign = FW.HorzAlign.Left
        cell0.Text = ""
        ' The "ИТОГО:" cell spans both the number and name columns, and the empty cell0 sits under
        ' that span to keep the column count.
        cell1.ColSpan += 1
        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        COpt_BridaVel(cell)
        cell.Text = ZAll
        If tb.Name <> "tDiscDosd" Then
            cell = New FastReport.Table.TableCell
            row.AddChild(cell)
            COpt_BridaVel(cell)
            cell.Text = Chasy & "/" & ZPart
            cell = New FastReport.Table.TableCell
            row.AddChild(cell)
            COpt_BridaVel(cell)
            cell.Text = ""
        End If
        cell = New FastReport.Table.TableCell
        row.AddChild(cell)
        COpt_BridaVel(cell)
        cell.Text = ""
    End Sub
    ''' <summary>
    ''' Each cell gets its own 10 pt Times New Roman font, word wrap, centred text and borders on
    ''' all sides. Callers that need left alignment set it after this call, because this call resets
    ''' it to centre.
    ''' </summary>
    Private Sub COpt_BridaVel(ByRef cell As FastReport.Table.TableCell)
        Dim font As New Font("Times New Roman", 10.0!)
        cell.Font = font
        cell.WordWrap = True
        cell.VertAlign = FW.VertAlign.Center
        cell.HorzAlign = FW.HorzAlign.Center
        cell.Border.Lines = FW.BorderLines.All
    End Sub
    ''' <summary>
    ''' Codes 5, 4 and 3 give abbreviated grade words, and bKr switches to lower case for use after
    ''' a comma. Code 6 gives "Зачет" in either case, 0 gives an en dash (ChrW(8211)), and any other
    ''' code gives an empty string.
    ''' </summary>
    Public Function strOcenka_BridaVel(ByVal iOcenca As Integer, Optional bKr As Boolean = False) As String
        Dim s As String = ""
        Try
            Select Case iOcenca
                Case 5
                    s = If(Not bKr, "Отл.", "отл.")
                Case 4
                    s = If(Not bKr, "Хор.", "хор.")
                Case 3
                    s = If(Not bKr, "Удов.", "удов.")
                Case 6
                    s = "Зачет"
                Case 0
                    s = ChrW(8211)
            End Select
        Catch ex As Exception
            s = ""
        End Try
        Return s
    End Function

End Class
