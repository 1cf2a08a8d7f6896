' Builds and saves a re-attestation protocol report from a FastReport template for the current
' plan. The method finds the template and lets the user set up a dialog. It then walks the plan's
' discipline rows four times. Each pass matches ПереаттестацияДетали source rows (hours or
' credits) against control-form rows of the same course and semester, using a different ТипЗачета
' filter, and fills its own DataTable; pass 2 also collects the distinct semester numbers. The
' tables are registered as report data sources and bound to named data bands, and the prepared
' report is handed to SaveProtocol.
Imports FastReport
Imports SOLBEFEN.SOLBEFEN
Imports System.IO

Partial Public Class CRUP

#Region "Протокола"

    Public Sub CreateProtokol_DorreVan()

        ' The template is looked up under NetPath, then UOPath, then at the path CorPath returns.
        ' The last candidate is kept even when it is missing, so the error message shows that
        ' path.
        Dim ff As String = Path.Combine(Main.NetPath, "Dat\ProtokolReport_DorreVan.frx")
        If Not IO.File.Exists(ff) Then
            ff = Path.Combine(Main.UOPath, "Dat\ProtokolReport_DorreVan.frx") 'проверяем наличие в папке УО
            If Not IO.File.Exists(ff) Then
                ff = Main.CorPath("Dat\ProtokolReport_DorreVan.frx") 'ищем в обоих возможных папках
            End If
        End If
        ' If none of the three candidates exists, the procedure stops before the report or the
        ' dialog is created, so nothing needs disposing.
        If Not IO.File.Exists(ff) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & ff, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim oRep As New Report
        oRep.Load(ff)
        If oRep Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Initialization stays open while the data sources are filled and bound; EndInit follows
        ' Prepare further down.
        oRep.BeginInit()

        Dim frm As New dlgCreateProtokol(Me, Nothing)
        ParamProt = New clParamProt(Me)

        ''Здесь неободимы специфические настройки формы
        With frm
            ' The dialog is set up for this protocol: the document-number field is shown, while
            ' the commission, study-term, difference, place, answer and basis controls are hidden.
            .lblNumVed.Visible = True ' Здесь будет Номер Увдомления
            .txtNumVed.Visible = True
            .pTimeComis.Visible = False
            .grbComisInfo.Visible = False
            .Label2.Text = "Студент претендует: "
            .LookUpEditOsnovIUP.Visible = False
            .pSrokObuch.Visible = False
            .pLikvidRazn.Visible = False
            .pPlaceInfo.Visible = False
            .pComisAnswer.Visible = False
            .Label3.Visible = False
            .Label4.Visible = False
            .LookUpEditOsnova.Visible = False
            ' When the trimmed, lower-cased FileNameProtok setting equals "протокол" and the
            ' student surname is not empty, "_" plus the surname is appended to the proposed file
            ' name; otherwise the name is left as it is.
            .txtFileName.Text += If(LCase(Settings.FileNameProtok.Trim) = "протокол", If(Main.GetStrValueIsDBNull(MyPlanRow("ФамилияСтуд")) <> "", "_" & MyPlanRow.ФамилияСтуд, ""), "")
        End With
        ' Anything other than Cancel counts as confirmation. The report is built only then, but
        ' the dialog and the report are disposed on both paths.
        If frm.ShowDialog <> DialogResult.Cancel Then
            SetParametersForProtocol(oRep)
            oRep.SetParameterValue("sNumDoc", frm.txtNumVed.Text)
            Dim СправочникВидыРаботDT As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
            ' In offline mode, work-kind abbreviations are looked up in the reference table of a
            ' new workspace dataset instead of PlanDS.
            If OfflineDB Then
                Dim WorkSpace As New SOLBEFEN.clsWorkSpace(True)
                СправочникВидыРаботDT = WorkSpace.plds.СправочникВидыРабот
            End If
            Dim NumberRange As Integer = 0
            Dim DisciplinesPDT As New DataTable
            Dim SRStr As String = ""
            ' All eight columns hold strings, including the Imestr number. The three tables cloned
            ' below share this schema but none of its rows.
            DisciplinesPDT.Columns.Add("Number", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("Name", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("Value", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("KontH", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("SRS", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("Control", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("Ocenka", Type.GetType("System.String"))
            DisciplinesPDT.Columns.Add("Imestr", Type.GetType("System.String"))

            Dim DosdDT As New DataTable
            Dim PAttDT As New DataTable
            Dim PZachDT As New DataTable
            Dim SemestrList As New List(Of Integer)
            Dim SelStr1 As String = ""
            Dim SelStr2 As String = ""
            Dim KodVrKont As String = ""
            ' Collects the codes of chosen work kinds whose reference row marks them as contact.
            ' Rows without a reference row or with a null flag are skipped.
            For Each VRPlanRow As SOLBEFEN.dsSOLBEFEN.ВыбранныеВидыРаботRow In PlanDS.ВыбранныеВидыРабот.Rows
                If VRPlanRow.СправочникВидыРаботRow IsNot Nothing AndAlso Not VRPlanRow.СправочникВидыРаботRow.IsКонтактныйNull AndAlso VRPlanRow.СправочникВидыРаботRow.Контактный Then KodVrKont &= (If(KodVrKont = "", "", ", ")) & VRPlanRow.СправочникВидыРаботRow.Код
            Next
            ' For example, codes 2 and 3 give " (2, 3)". When there are none, the result is "
            ' (0)", so the later "In" filter still receives a non-empty list.
            KodVrKont = If(KodVrKont <> "", " (" & KodVrKont & ")", " (0)")
            DosdDT = DisciplinesPDT.Clone
            PAttDT = DisciplinesPDT.Clone
            PZachDT = DisciplinesPDT.Clone
            ' Each pass pairs SelStr1, which picks source rows carrying hours (code 50) or credits
            ' (code 1000), with SelStr2, which picks control-form rows (code below 50) of the same
            ' course and semester. Pass 1 fills DosdDT, pass 2 DisciplinesPDT, pass 3 PZachDT and
            ' pass 4 PAttDT.
            For RecordsFilter As Integer = 1 To 4
                Select Case RecordsFilter
                    Case 1 'ДОСД->ДОСД
                        SelStr1 = "ТипЗачета=" & 1 & " or ТипЗачета=" & 5
                        SelStr2 = "ТипЗачета=" & 3
                    Case 2 'ЗАЧЕТ->ЗАЧЕТ
                        SelStr1 = "ТипЗачета=" & 3
                        SelStr2 = "ТипЗачета=" & 3
                    Case 3 'ДопускДЭ->ДопускДЭ ДОСД->ДопускДЭ ДопускДЭ->ДопускДЭ
                        SelStr1 = "ТипЗачета=" & 1 & " or ТипЗачета=" & 4
                        SelStr2 = "ТипЗачета=" & 1
                    Case 4 'ПереаттДЭ->ПереаттДЭ ЗАЧЕТ->ПереаттДЭ
                        SelStr1 = "ТипЗачета=" & 5 & " or ТипЗачета=" & 2
                        SelStr2 = "ТипЗачета=" & 5
                End Select
                ' The counter restarts on each pass, so every table is numbered from 1.
                NumberRange = 0
                ' Rows are taken in Порядок order, excluding ВидОбъекта 3 and ТипОбъекта 1, 5 and
                ' 6.
                For Each pr As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("ВидОбъекта<>3 And ТипОбъекта<>" & 5 & " And ТипОбъекта<>" & 1 & " And ТипОбъекта<>" & 6, "Порядок ASC")
                    ' Unless TypeReduce is 2, every pass leaves this loop at once, so all tables
                    ' stay empty and the report receives empty sources.
                    If TypeReduce <> 2 Then Exit For
                    ' This existence check skips disciplines that have no source row for the
                    ' current pass before the detailed query runs.
                    If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And (" & SelStr1 & ")").Length <> 0 Then
                        For Each Fh As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And (" & SelStr1 & ") And (КодВидаРабот=" & 50 & " or КодВидаРабот=" & 1000 & ")", "Курс ASC, Семестр ASC")
                            ' Example: a code-50 row with КоличествоБыло 4 and ЧасовВЗЕТ 2 gives
                            ' fHours 4, fCred 8 and Value "8/4". A code-1000 row with
                            ' КоличествоБыло 3 gives fHours 0 and Value "3".
                            Dim fHours As Single = If(Fh.КодВидаРабот = 50, GetValueIsDBNull(Fh("КоличествоБыло")), 0)
                            Dim fCred As Decimal = If(Fh.КодВидаРабот = 1000, GetValueIsDBNull(Fh("КоличествоБыло")), fHours * GetValueIsDBNull(pr("ЧасовВЗЕТ")))
                            Select Case RecordsFilter
                                Case 1
                                    ' Pass 1 adds one row for each ТипЗачета 3 control row of the
                                    ' same course and semester, highest code first. A source row
                                    ' can therefore produce several rows, all repeating its Value.
                                    For Each RPD As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And КодВидаРабот<50 and IsNull(Курс,0)=" & Fh.Курс & " and IsNull(Семестр,0)=" & Fh.Семестр & " and " & SelStr2, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                                        NumberRange += 1
                                        Dim DRow As DataRow = DosdDT.NewRow()
                                        DRow.Item("Number") = CStr(NumberRange)
                                        DRow.Item("Name") = GetStrValueIsDBNull(pr("Дисциплина"))
                                        DRow.Item("Value") = fCred.ToString & If(fHours > 0, "/" & fHours.ToString, "")
                                        ' The control abbreviation is found by code in the
                                        ' reference table. Every control code met here must exist
                                        ' there, because FindByКод returns Nothing for an unknown
                                        ' key.
                                        DRow.Item("Control") = GetStrValueIsDBNull(СправочникВидыРаботDT.FindByКод(GetStrValueIsDBNull(RPD("КодВидаРабот")))("Аббревиатура"))
                                        ' Course and semester are flattened into one semester
                                        ' number: with CountI 2, course 2 semester 1 gives 3.
                                        DRow.Item("Imestr") = (RPD.Курс - 1) * CountI + RPD.Семестр
                                        DosdDT.Rows.Add(DRow)
                                    Next
                                Case 2
                                    For Each RPD As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And КодВидаРабот<50 and IsNull(Курс,0)=" & Fh.Курс & " and IsNull(Семестр,0)=" & Fh.Семестр & " and " & SelStr2, "Курс ASC, Семестр ASC, КодВидаРабот DESC")
                                        NumberRange += 1
                                        Dim DRow As DataRow = DisciplinesPDT.NewRow()
                                        DRow.Item("Number") = CStr(NumberRange)
                                        ' When the original course or semester differs from the
                                        ' current one, the original flattened semester is
                                        ' appended. For example, original course 1 semester 2 with
                                        ' CountI 2 adds " (2 сем)".
                                        DRow.Item("Name") = GetStrValueIsDBNull(pr("Дисциплина")) & If(RPD.ИсходныйКурс > 0 AndAlso RPD.ИсходныйСеместр > 0 AndAlso (RPD.ИсходныйКурс <> RPD.Курс OrElse RPD.ИсходныйСеместр <> RPD.Семестр), " (" & ((RPD.ИсходныйКурс - 1) * CountI + RPD.ИсходныйСеместр) & " сем)", "")
                                        DRow.Item("Value") = fCred.ToString & If(fHours > 0, "/" & fHours.ToString, "")
                                        DRow.Item("Control") = GetStrValueIsDBNull(СправочникВидыРаботDT.FindByКод(GetStrValueIsDBNull(RPD("КодВидаРабот")))("Аббревиатура"))
                                        DRow.Item("Imestr") = (RPD.Курс - 1) * CountI + RPD.Семестр
                                        ' Contact hours are summed over the contact work kinds
                                        ' collected in KodVrKont, and self-study hours over kind
                                        ' 107. Both sums use hour type 1 and the source row's
                                        ' course and semester; a non-positive sum leaves the cell
                                        ' blank.
                                        Dim ContactHours As Decimal = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & pr.Код & " And КодВидаРаботы In" & KodVrKont & " And КодТипаЧасов=" & 1 & " And IsNull(Курс,0)=" & Fh.Курс & " And IsNull(Семестр,0)=" & Fh.Семестр))
                                        Dim SRSHour As Decimal = GetValueIsDBNull(PlanDS.ПланыНовыеЧасы.Compute("Sum(Количество)", "КодОбъекта=" & pr.Код & " And КодВидаРаботы=" & 107 & " And КодТипаЧасов=" & 1 & " And IsNull(Курс,0)=" & Fh.Курс & " And IsNull(Семестр,0)=" & Fh.Семестр))
                                        DRow.Item("KontH") = If(ContactHours > 0, ContactHours.ToString, "")
                                        DRow.Item("SRS") = If(SRSHour > 0, SRSHour.ToString, "")
                                        DisciplinesPDT.Rows.Add(DRow)
                                        ' SemestrList keeps each flattened semester once, in order
                                        ' of first appearance; only pass 2 adds to it.
                                        If Not SemestrList.Contains(((RPD.Курс - 1) * CountI + RPD.Семестр)) Then SemestrList.Add(((RPD.Курс - 1) * CountI + RPD.Семестр))
                                    Next
                                Case 3, 4
                                    ' Passes 3 and 4 add a single summary row per source row, and
                                    ' only if at least one matching control row exists.
                                    If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And КодВидаРабот<50 and IsNull(Курс,0)=" & Fh.Курс & " and IsNull(Семестр,0)=" & Fh.Семестр & " and " & SelStr2, "КодВидаРабот DESC").Length <> 0 Then
                                        Dim TDT As DataTable
                                        ' Pass 3 writes to PZachDT and pass 4 to PAttDT.
                                        TDT = If(RecordsFilter = 3, PZachDT, PAttDT)
                                        NumberRange += 1
                                        Dim DRow As DataRow = TDT.NewRow()
                                        DRow.Item("Number") = CStr(NumberRange)
                                        DRow.Item("Name") = GetStrValueIsDBNull(pr("Дисциплина"))
                                        DRow.Item("Value") = fCred.ToString & If(fHours > 0, "/" & fHours.ToString, "")
                                        SRStr = ""
                                        ' Ocenka joins the grades of the matching control rows,
                                        ' excluding codes 4 and 5, one per line with the highest
                                        ' code first.
                                        For Each te As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And КодВидаРабот<50 And КодВидаРабот<> " & 4 & " And КодВидаРабот<> " & 5 & " and IsNull(Курс,0)=" & Fh.Курс & " and IsNull(Семестр,0)=" & Fh.Семестр & " and " & SelStr2, "КодВидаРабот DESC")
                                            SRStr &= If(SRStr <> "", vbNewLine, "") & strOcenka(GetValueIsDBNull(te("Оценка")), False, True)
                                        Next
                                        DRow.Item("Ocenka") = SRStr
                                        TDT.Rows.Add(DRow)
                                        ' Control rows with code 4 or 5 each get a separate
                                        ' numbered row on the same counter, with the kind's
                                        ' abbreviation in Value instead of credits.
                                        For Each Fh2 As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & pr.Код & " And (КодВидаРабот=" & 4 & " or КодВидаРабот=" & 5 & ") and IsNull(Курс,0)=" & Fh.Курс & " and IsNull(Семестр,0)=" & Fh.Семестр & " and " & SelStr2, "КодВидаРабот DESC")
                                            NumberRange += 1
                                            DRow = TDT.NewRow()
                                            DRow.Item("Number") = CStr(NumberRange)
                                            DRow.Item("Name") = GetStrValueIsDBNull(pr("Дисциплина"))
                                            DRow.Item("Value") = GetStrValueIsDBNull(СправочникВидыРаботDT.FindByКод(GetStrValueIsDBNull(Fh2("КодВидаРабот")))("Аббревиатура"))
                                            DRow.Item("Ocenka") = strOcenka(GetValueIsDBNull(Fh2("Оценка")), False, True)
                                            TDT.Rows.Add(DRow)
                                        Next
                                    End If
                            End Select
                        Next
                    End If
                Next
            Next
            ' TableI is a single string column of semester numbers and feeds the dbImestr band.
            Dim TableI As New DataTable
            TableI.Columns.Add("Number", Type.GetType("System.String"))
            For Each II As Integer In SemestrList
                TableI.Rows.Add(II)
            Next
            ' Each table is registered, enabled and assigned to the data band of the matching
            ' name. The template must contain dbImestr, dbDosdDiscTb, dbDDiscTb, dbPZachDiscTb and
            ' dbPAttDiscTb, or TryCast yields Nothing and the assignment throws.
            oRep.RegisterData(TableI.DefaultView, "Imestr")
            oRep.GetDataSource("Imestr").Enabled = True
            TryCast(oRep.FindObject("dbImestr"), FastReport.DataBand).DataSource = oRep.Report.GetDataSource("Imestr")
            oRep.RegisterData(DosdDT.DefaultView, "DosdDisc")
            oRep.GetDataSource("DosdDisc").Enabled = True
            TryCast(oRep.FindObject("dbDosdDiscTb"), FastReport.DataBand).DataSource = oRep.Report.GetDataSource("DosdDisc")
            oRep.RegisterData(DisciplinesPDT.DefaultView, "PDisc")
            oRep.GetDataSource("PDisc").Enabled = True
            TryCast(oRep.FindObject("dbDDiscTb"), FastReport.DataBand).DataSource = oRep.Report.GetDataSource("PDisc")
            oRep.RegisterData(PZachDT.DefaultView, "PZachDisc")
            oRep.GetDataSource("PZachDisc").Enabled = True
            TryCast(oRep.FindObject("dbPZachDiscTb"), FastReport.DataBand).DataSource = oRep.Report.GetDataSource("PZachDisc")
            oRep.RegisterData(PAttDT.DefaultView, "PAttDisc")
            oRep.GetDataSource("PAttDisc").Enabled = True
            TryCast(oRep.FindObject("dbPAttDiscTb"), FastReport.DataBand).DataSource = oRep.Report.GetDataSource("PAttDisc")
            ' Prepare must come after all the bindings so that the bands read the filled tables.
            ' The prepared report is then saved with the chosen folder and file name in Times New
            ' Roman, size 14.
            oRep.Prepare()
            oRep.EndInit()
            SaveProtocol(oRep, frm.txtPathForCopy.Text, frm.txtFileName.Text, "Times New Roman", 14)
        End If
        ' Both objects are released on the cancel path and on the confirmed path.
        frm.Dispose()
        oRep.Dispose()
    End Sub

#End Region

End Class
