' Adds one row to a FastReport table for a single ПланыСтрокиRow, with a number cell, five blank
' cells, the discipline name, the ЗЕТизучено and ЧасовИзучено values, and then work-type names
' with grades. The work-type and grade columns come from one of two sources, chosen by bDetail:
' ПланыНовыеЧасы rows marked Переаттестовано, or ПереаттестацияДетали rows. Each cell gets the
' shared style from COpt_MIPA before its own text and alignment are set. Work-type codes are
' turned into names through a СправочникВидыРабот table.
Partial Public Class CRUP

#Region "Таблицы"
    ' 01.02.2017
    Private Sub CreateRow_MIPA(ByRef tb As FastReport.Table.TableObject, ByVal disc As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow, ByRef ind As Integer, ByVal bDetail As Boolean)

        ' The name lookup normally uses PlanDS's table, but when Constants.OfflineDB is set it
        ' uses the table from a newly built clsWorkSpace instead.
        Dim MyTable As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботDataTable
        MyTable = PlanDS.СправочникВидыРабот
        If Constants.OfflineDB Then
            Dim newWP As New SOLBEFEN.clsWorkSpace(True, 0, 0.0F, "", "", "", True, Nothing)
            MyTable = newWP.plds.СправочникВидыРабот
        End If

        Dim sVid As String = ""
        Dim sOcenka As String = ""

        Dim tr As New FastReport.Table.TableRow
        ' Cells show in the order AddChild is called, so both branches give 11 cells: 1 + 5 + 3 +
        ' 2.
        tb.AddChild(tr)
        With tr
            .AutoSize = True
            'номер года по порядку в плане
            Dim tc As New FastReport.Table.TableCell
            tr.AddChild(tc)
            ' Styling before setting text lets any later HorzAlign override the centring from
            ' COpt_MIPA.
            COpt_MIPA(tc)
            ' ind is only read here, never changed.
            tc.Text = ind

            For i As Integer = 1 To 5
                tc = New FastReport.Table.TableCell
                tr.AddChild(tc)
                COpt_MIPA(tc)
                If i = 1 Then
                    tc.HorzAlign = FastReport.HorzAlign.Left
                End If
            Next
            Dim dr As DataRow()

            tc = New FastReport.Table.TableCell
            tr.AddChild(tc)
            COpt_MIPA(tc)
            tc.Text = GetStrValueIsDBNull(disc("Дисциплина"))
            tc.HorzAlign = FastReport.HorzAlign.Left

            tc = New FastReport.Table.TableCell
            tr.AddChild(tc)
            COpt_MIPA(tc)
            tc.Text = GetValueIsDBNull(disc("ЗЕТизучено"))

            tc = New FastReport.Table.TableCell
            tr.AddChild(tc)
            COpt_MIPA(tc)
            tc.Text = GetValueIsDBNull(disc("ЧасовИзучено"))

            sVid = ""

            ' The summary branch takes the grade from the discipline row itself. The detailed
            ' branch builds one grade per detail row.
            If bDetail = False Then
                tc = New FastReport.Table.TableCell
                tr.AddChild(tc)
                COpt_MIPA(tc)

                ' The filter text is built by concatenation, so Код 15 gives "КодОбъекта=15 and
                ' КодВидаРаботы<49 ...".
                dr = PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & disc.Код & " and КодВидаРаботы<49 and Количество>0 and Переаттестовано=true")
                For Each nch As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In dr
                    ' Every selected code must exist in MyTable, because FindByКод returns Nothing
                    ' for an unknown key. Two matches give "name1", vbCrLf, "name2".
                    sVid = sVid + If(sVid = "", "", vbCrLf) + GetStrValueIsDBNull(MyTable.FindByКод(CInt(GetStrValueIsDBNull(nch("КодВидаРаботы"))))("Название"))
                Next
                tc.Text = If(sVid = "", "", sVid)

                tc = New FastReport.Table.TableCell
                tr.AddChild(tc)
                COpt_MIPA(tc)
                tc.Text = strOcenka(CInt(GetValueIsDBNull(disc("Оценка"))), True, True)
            Else
                tc = New FastReport.Table.TableCell
                tr.AddChild(tc)
                COpt_MIPA(tc)

                Dim det As DataRow()
                ' Only codes 1 to 49 are kept, sorted by Курс and then Семестр.
                det = PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & disc.Код & " and КодВидаРабот>0 and КодВидаРабот<50", "Курс ASC, Семестр ASC")
                For Each nch As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In det
                    sVid = sVid + If(sVid = "", "", vbCrLf) + GetStrValueIsDBNull(MyTable.FindByКод(CInt(GetStrValueIsDBNull(nch("КодВидаРабот"))))("Название"))
                    ' Grades are built alongside the names, so the nth grade line lines up with
                    ' the nth work-type line.
                    sOcenka = sOcenka & If(sOcenka = "", "", vbCrLf) & strOcenka(CInt(GetValueIsDBNull(nch("Оценка"))), True, True)
                Next
                tc.Text = If(sVid = "", "", sVid)

                tc = New FastReport.Table.TableCell
                tr.AddChild(tc)
                COpt_MIPA(tc)
                tc.Text = If(sOcenka = "", "", sOcenka)

            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Cell style of the MIPA protocol table: 10 pt Times New Roman, wrapped, centred, bordered on
    ''' all sides. Callers set the text and any other alignment afterwards.
    ''' </summary>
    Private Sub COpt_MIPA(ByRef cell As FastReport.Table.TableCell)
        ' Each call creates a new Font object for the cell.
        cell.Font = New Font("Times New Roman", 10)
        cell.WordWrap = True
        cell.VertAlign = FastReport.VertAlign.Center
        cell.HorzAlign = FastReport.HorzAlign.Center
        cell.Border.Lines = FastReport.BorderLines.All
    End Sub

End Class
