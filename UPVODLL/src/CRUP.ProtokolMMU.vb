' Builds a retraining protocol from the current plan row and exports it to a Word file. The method
' fills the FastReport template's dialog controls and parameters from MyPlanRow and the ООП table.
' It then makes four passes over the plan lines, building one five-column table per pass and
' binding a copy of it to that pass's bands. After preparing the report, it exports it to a .docx
' in a user-chosen folder. Word automation then reopens that file, blanks Find matches, resets
' fonts and table spacing, and saves it again.
Imports System.Data.SqlTypes
Imports FastReport
Imports FastReport.Utils
Imports FastReport.Data
Imports FastReport.Export
Imports FastReport.Export.Pdf
Imports FastReport.Export.Image
Imports ELTARIO_UP.ListboxSetup
Imports ELTARIO_UP.clsWorkSpace
Imports ELTARIO_UP.Reports
Imports System.Data.SqlClient
Imports MMISSTR
Imports SOLBEFEN
Imports DRANOLOR
Partial Public Class CRUP
#Region "Классы"
#Region "Основные методы для формирования отчетов"
    Public Sub CreateProtokol_MMU()
        'проверяем наличие шаблона протокола
        Dim strTempl As String = CorPath("Dat\ProtokolReport_MMU.frx")
        If Not System.IO.File.Exists(strTempl) Then
            MsgBox(Convert.ToString("Не найден шаблон протокола! Путь: ") & strTempl, MsgBoxStyle.Critical)
            Return
        End If


        ' The Using block disposes the report on every exit path, including the early Returns and
        ' the Exit Sub after a failed Prepare.
        Using report As New FastReport.Report

        report.Load(strTempl)

        If report Is Nothing Then
            MsgBox("Произошла непредвиденная ошибка при загрузке шаблона отчета! Сообщите разработчику.", MsgBoxStyle.Critical)
            Return
        End If


        ' BeginInit is paired with the EndInit that follows Prepare, so every data registration
        ' and band change below happens inside that bracket.
        report.BeginInit()

        Dim dt As Date = Now.Date

        ' Controls are looked up by name; if a name is absent, DirectCast yields Nothing and the
        ' first property assignment on it throws.
        Dim dtp1 As FastReport.Dialog.DateTimePickerControl = DirectCast(report.FindObject("dtDate"), FastReport.Dialog.DateTimePickerControl)
        Dim dtp2 As FastReport.Dialog.DateTimePickerControl = DirectCast(report.FindObject("dtDateComs"), FastReport.Dialog.DateTimePickerControl)

        dtp1.Value = dt
        Dim txbProt As FastReport.Dialog.TextBoxControl = DirectCast(report.FindObject("txbNameFile"), FastReport.Dialog.TextBoxControl)
        ' The trimmed full name is split at the first space into at most two parts, so for "A B C"
        ' the file-name box becomes "ПротоколA" with no separator.
        Dim str() As String = Split(Trim(GetStrValueIsDBNull(MyPlanRow("ФИО"))), " ", 2)
        txbProt.Text = "Протокол" & str(0)
        Dim txbFIORod As FastReport.Dialog.TextBoxControl = DirectCast(report.FindObject("txbFIORod"), FastReport.Dialog.TextBoxControl)
        ' Both FIO boxes receive the same unaltered full name; the template's dialog is where they
        ' can differ.
        txbFIORod.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        Dim txbFIOIm As FastReport.Dialog.TextBoxControl = DirectCast(report.FindObject("txbFIOIm"), FastReport.Dialog.TextBoxControl)
        txbFIOIm.Text = GetStrValueIsDBNull(MyPlanRow("ФИО"))
        Dim ActOOP As String = ""

        ' Only FormType values 1, 2 and 3 set the form-of-study parameters; any other value leaves
        ' both parameters as the template defines them.
        Select Case FormType
            Case 1
                report.SetParameterValue("sFormTypeIm", "очная")
            Case 3
                report.SetParameterValue("sFormTypeIm", "очно-заочная")
            Case 2
                report.SetParameterValue("sFormTypeIm", "заочная")

        End Select
        ' The same three codes set a second parameter with the other grammatical ending of each
        ' form name.
        Select Case FormType
            Case 1
                report.SetParameterValue("sFormType", "очной")
            Case 3
                report.SetParameterValue("sFormType", "очно-заочной")
            Case 2
                report.SetParameterValue("sFormType", "заочной")

        End Select
        ' Code and name come from the ООП row keyed by the plan's КодООП, and the name is passed
        ' through ZamenaBigOnSmall.
        report.SetParameterValue("sSpecCode", GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Шифр")))
        report.SetParameterValue("sSpecName", ZamenaBigOnSmall(GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодООП")))("Название"))))
        ' The profile parameter is filled only when the active ООП differs from the plan's own
        ' ООП, otherwise it is set to an empty string.
        If MyPlanRow("КодООП") <> MyPlanRow("КодАктивногоООП") Then
            ActOOP = GetStrValueIsDBNull(PlanDS.ООП.FindByКод(GetValueIsDBNull(MyPlanRow("КодАктивногоООП")))("Название"))
            report.SetParameterValue("sNameProf", ActOOP)
        Else
            report.SetParameterValue("sNameProf", "")
        End If
        Dim CountStrok As Integer = 0
        Dim filter1 As String = ""
        Dim filter2 As String = ""
        Dim DTDiscRPerez As New DataTable
        Dim DTDiscRPeratt As New DataTable
        Dim DTDiscRPeratt1 As New DataTable
        Dim DTDiscRDosd As New DataTable
        Dim dt1Row As DataRow = Nothing
        Dim zech As String = ""
        Dim ocen As String = ""
        Dim Razd As String = ""

        Dim dt1 As DataTable

        ' Work-type names are looked up in PlanDS, except in offline mode, where a freshly created
        ' clsWorkSpace supplies the directory table.
        Dim DTVidRabot As SOLBEFEN.dsSOLBEFEN.СправочникВидыРаботDataTable = PlanDS.СправочникВидыРабот
        If OfflineDB Then
            DTVidRabot = New clsWorkSpace(True).plds.СправочникВидыРабот
        End If


        ' All five columns are strings; Value holds "hours/ZET" text. This one table is refilled
        ' on each of the four passes and cleared after each.
        dt1 = New DataTable()

        dt1.Columns.Add("Number", Type.GetType("System.String"))
        dt1.Columns.Add("Name", Type.GetType("System.String"))
        dt1.Columns.Add("Value", Type.GetType("System.String"))
        dt1.Columns.Add("Control", Type.GetType("System.String"))
        dt1.Columns.Add("Ocenka", Type.GetType("System.String"))

        ' Pass 1 feeds Perezach, pass 2 Peratt, pass 3 Dosd and pass 4 Peratt1; filter2 picks the
        ' ТипЗачета values that belong to each pass.
        For numds As Integer = 1 To 4

            ' filter1 restricts plan lines to those with a positive ТипПерезачета, treating NULL
            ' as 0.
            filter1 = " and isNull(ТипПерезачета,0)>0"
            If numds = 1 Then
                filter2 = " and (ТипЗачета=1 or ТипЗачета=4)"
            ElseIf numds = 2 Then
                filter2 = " and (ТипЗачета=2 or ТипЗачета=5)"
            ElseIf numds = 3 Then
                filter2 = " and ТипЗачета=3"
            ElseIf numds = 4 Then
                ' Pass 4 adds a condition that the recorded and studied amounts are equal, on top
                ' of the pass-2 types.
                filter2 = " and (ТипЗачета=2 or ТипЗачета=5) and КоличествоБыло=КоличествоИзучено"

            End If

            ' KP and re-attestation objects are excluded, and lines come in ascending Порядок
            ' order, so row numbers follow plan order.
            For Each strokRow As SOLBEFEN.dsSOLBEFEN.ПланыСтрокиRow In PlanDS.ПланыСтроки.Select("ТипОбъекта<>" & ОбъектПлана.ПланКП & " and ТипОбъекта<>" & ОбъектПлана.ПланПереатт & filter1, "Порядок ASC")

                ' With TypeReduce 2, a line is listed only if it has at least one detail row
                ' matching this pass's filter; with any other TypeReduce, every selected line is
                ' added in every pass.
                If TypeReduce = 2 And PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & filter2).Length = 0 Then Continue For
                ' CountStrok gives a 1-based row number within the current pass and is reset to 0
                ' after each pass.
                CountStrok += 1
                dt1Row = dt1.NewRow
                dt1Row("Number") = CStr(CountStrok)
                Razd = ""

                dt1Row("Name") = GetStrValueIsDBNull(strokRow("Дисциплина"))

                ' For pass 3 with TypeReduce 2, the value is what remains: the sum of
                ' КоличествоБыло minus the sum of КоличествоИзучено over the matching details.
                If numds = 3 Then
                    If TypeReduce = 2 Then
                        ' For lines counted without ZET, work-type 1000 details carry hours
                        ' directly, and the ZET part is written as 0, e.g. 72 recorded minus 36
                        ' studied gives "36/0".
                        If strokRow.СчитатьБезЗЕТ Then
                            If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000" & filter2).Length > 0 Then
                                dt1Row("Value") = CStr(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000" & filter2) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000" & filter2)))) & "/" & CStr(0)
                            Else
                                dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))
                            End If


                        Else
                            ' Otherwise, work-type 50 details carry ZET, and hours are derived
                            ' with ЧасовВЗЕТ: 5 recorded minus 2 studied at 36 hours per ZET gives
                            ' "108/3".
                            If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот=50" & filter2).Length > 0 Then
                                Dim countZet As Single = 0
                                countZet = CSng(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоБыло)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=50" & filter2) - GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=50" & filter2))))
                                dt1Row("Value") = CStr(countZet * strokRow.ЧасовВЗЕТ) & "/" & CStr(countZet)
                            Else
                                ' When no matching detail exists, the line's own plan totals are
                                ' used: 144−36 hours and 4−1 ZET give "108/3".
                                dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))
                            End If


                        End If

                    Else
                        ' Without TypeReduce 2, pass 3 always uses the plan-total difference.
                        dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))
                    End If
                Else
                    ' Passes 1, 2 and 4 report the summed studied amount rather than a remainder
                    ' when TypeReduce is 2.
                    If TypeReduce = 2 Then
                        If Not numds = 4 Then
                            If strokRow.СчитатьБезЗЕТ Then
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000" & filter2).Length > 0 Then
                                    dt1Row("Value") = CStr(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000" & filter2))) & "/" & CStr(0)
                                Else
                                    dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))
                                End If


                            Else
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот=50" & filter2).Length > 0 Then
                                    Dim countzet As Single = 0
                                    ' Only the КоличествоИзучено sum is used here, for example 2
                                    ' ZET at 36 hours per ZET gives "72/2".
                                    countzet = CSng(GetValueIsDBNull(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=50" & filter2))))
                                    dt1Row("Value") = CStr(countzet * strokRow.ЧасовВЗЕТ) & "/" & CStr(countzet)
                                Else
                                    dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))

                                End If


                            End If
                        Else
                            ' Pass 4 queries work types 1000 and 50 with the pass-2 ТипЗачета
                            ' condition alone, without the equality clause from filter2; that
                            ' clause only governs whether the line is listed at all.
                            If strokRow.СчитатьБезЗЕТ Then
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000 and (ТипЗачета=2 or ТипЗачета=5)").Length > 0 Then
                                    dt1Row("Value") = CStr(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=1000 and (ТипЗачета=2 or ТипЗачета=5)"))) & "/" & CStr(0)
                                Else
                                    dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))
                                End If

                            Else
                                If PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот=50 and (ТипЗачета=2 or ТипЗачета=5)").Length > 0 Then
                                    Dim countzet As Single = 0
                                    countzet = CSng(GetValueIsDBNull(GetValueIsDBNull(PlanDS.ПереаттестацияДетали.Compute("Sum(КоличествоИзучено)", "КодСтроки=" & strokRow.Код & " and КодВидаРабот=50 and (ТипЗачета=2 or ТипЗачета=5)"))))
                                    dt1Row("Value") = CStr(countzet * strokRow.ЧасовВЗЕТ) & "/" & CStr(countzet)
                                Else
                                    dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))
                                End If
                            End If
                        End If
                    Else
                        ' Without TypeReduce 2, passes 1, 2 and 4 all fall back to the plan-total
                        ' difference.
                        dt1Row("Value") = CStr(GetValueIsDBNull(strokRow("ЧасовПоПлану")) - GetValueIsDBNull(strokRow("ЧасовИзучено"))) & "/" & CStr(GetValueIsDBNull(strokRow("ЗЕТфакт")) - GetValueIsDBNull(strokRow("ЗЕТизучено")))

                    End If
                End If
                ' zech collects the names of control forms and ocen collects the grades, each
                ' joined with line breaks so that the two columns line up row for row.
                zech = ""
                ocen = ""
                If TypeReduce = 2 Then
                    ' Detail rows with work-type codes below 49 supply one control-form name and
                    ' one grade each, restricted to this pass's filter2.
                    For Each rowdetal As SOLBEFEN.dsSOLBEFEN.ПереаттестацияДеталиRow In PlanDS.ПереаттестацияДетали.Select("КодСтроки=" & strokRow.Код & " and КодВидаРабот<49" & filter2)
                        zech = zech + If(zech = "", "", vbNewLine) + GetStrValueIsDBNull(DTVidRabot.FindByКод(CInt(GetStrValueIsDBNull(rowdetal("КодВидаРабот"))))("Название"))
                        ocen = ocen & If(ocen = "", "", vbNewLine) & strOcenka(CInt(GetValueIsDBNull(rowdetal("Оценка"))), False, True)
                    Next
                Else
                    ' Without TypeReduce 2, control forms come from ПланыНовыеЧасы rows that are
                    ' re-attested and have a positive amount, while a single grade comes from the
                    ' plan line itself.
                    For Each rowdetal As SOLBEFEN.dsSOLBEFEN.ПланыНовыеЧасыRow In PlanDS.ПланыНовыеЧасы.Select("КодОбъекта=" & strokRow.Код & " and КодВидаРаботы<49 and Количество>0 and Переаттестовано=true")
                        zech = zech + If(zech = "", "", vbNewLine) + GetStrValueIsDBNull(DTVidRabot.FindByКод(CInt(GetStrValueIsDBNull(rowdetal("КодВидаРаботы"))))("Название"))
                    Next
                    ocen = strOcenka(CInt(GetValueIsDBNull(strokRow("Оценка"))), False, True)
                End If
                dt1Row("Control") = zech
                dt1Row("Ocenka") = ocen
                dt1.Rows.Add(dt1Row)
            Next

            ' Each pass registers a copy because dt1 is cleared below; binding dt1 directly would
            ' leave every data source sharing one emptied table.
            If numds = 1 Then

                DTDiscRPerez = dt1.Copy
                report.RegisterData(DTDiscRPerez.DefaultView, "Perezach")
                report.GetDataSource("Perezach").Enabled = True

                DirectCast(report.Report.FindObject("dbPerzach"), FastReport.DataBand).DataSource = report.Report.GetDataSource("Perezach")
                DirectCast(report.Report.FindObject("dbPerzach1"), FastReport.DataBand).DataSource = report.Report.GetDataSource("Perezach")

                ' An empty pass hides its data bands and their companion "Gen" bands, so the
                ' protocol omits the whole section.
                If DTDiscRPerez.Rows.Count = 0 Then
                    DirectCast(report.Report.FindObject("dbPerzach"), FastReport.DataBand).Visible = False
                    DirectCast(report.Report.FindObject("dbPerzachGen"), FastReport.DataBand).Visible = False
                    DirectCast(report.Report.FindObject("dbPerzach1"), FastReport.DataBand).Visible = False
                    DirectCast(report.Report.FindObject("dbPerzachGen1"), FastReport.DataBand).Visible = False
                End If

            ElseIf numds = 2 Then

                DTDiscRPeratt = dt1.Copy
                report.RegisterData(DTDiscRPeratt.DefaultView, "Peratt")
                report.GetDataSource("Peratt").Enabled = True
                DirectCast(report.Report.FindObject("dbPeratt"), FastReport.DataBand).DataSource = report.Report.GetDataSource("Peratt")
                DirectCast(report.Report.FindObject("dbPeratt1"), FastReport.DataBand).DataSource = report.Report.GetDataSource("Peratt")

                If DTDiscRPeratt.Rows.Count = 0 Then
                    DirectCast(report.Report.FindObject("dbPeratt"), FastReport.DataBand).Visible = False
                    DirectCast(report.Report.FindObject("dbPerattGen"), FastReport.DataBand).Visible = False
                    DirectCast(report.Report.FindObject("dbPeratt1"), FastReport.DataBand).Visible = False
                    DirectCast(report.Report.FindObject("dbPerattGen1"), FastReport.DataBand).Visible = False
                End If

            ElseIf numds = 3 Then
                DTDiscRDosd = dt1.Copy
                report.RegisterData(DTDiscRDosd.DefaultView, "Dosd")
                report.GetDataSource("Dosd").Enabled = True
                DirectCast(report.Report.FindObject("dtDosd"), FastReport.DataBand).DataSource = report.Report.GetDataSource("Dosd")
                If DTDiscRDosd.Rows.Count = 0 Then
                    DirectCast(report.Report.FindObject("dtDosd"), FastReport.DataBand).Visible = False
                End If

            ElseIf numds = 4 Then
                ' Pass 4's data source is bound to a single band and is never hidden when empty.
                DTDiscRPeratt1 = dt1.Copy
                report.RegisterData(DTDiscRPeratt1.DefaultView, "Peratt1")
                report.GetDataSource("Peratt1").Enabled = True
                DirectCast(report.Report.FindObject("dbPeratt2"), FastReport.DataBand).DataSource = report.Report.GetDataSource("Peratt1")
            End If
            ' The counter and buffer are reset so the next pass starts numbering from 1 with no
            ' rows left over.
            CountStrok = 0
            dt1.Clear()

        Next

        ' If Prepare fails, the method ends without exporting, and Using still disposes the
        ' report.
        If Not report.Prepare() Then Exit Sub

        report.EndInit()
        Dim NameReport As String = ""

        ' The file name is the text in the dialog's name box after ZamenaSymbols, falling back to
        ' "Протокол" when that result is empty.
        If ZamenaSymbols(txbProt.Text) = "" Then
            NameReport = "Протокол"
        Else
            NameReport = ZamenaSymbols(txbProt.Text)
        End If
        Dim path As String = ""

        ' If the folder dialog is cancelled, nothing is exported and no message is shown.
        Dim dirDialog As New FolderBrowserDialog

        If dirDialog.ShowDialog() = DialogResult.OK Then

            path = dirDialog.SelectedPath

            NameReport = ZamenaSymbols(NameReport)

            ' The base path has no extension; ".docx" is appended for the export, the reopen and
            ' the save.
            path = path & "\" & NameReport

            Dim outputFileName As String = path & ".docx"

            ' The Word export uses WYSIWYG and matrix-based layout.
            Dim Word2007Export1 As New FastReport.Export.OoXML.Word2007Export

            Word2007Export1.Wysiwyg = True
            Word2007Export1.MatrixBased = True
            ' An export exception shows its error text, with the file-already-open hint for I/O
            ' errors, and ends the method before Word is started.
            Try
                Word2007Export1.Export(report, outputFileName)

            Catch vpc As Exception

                MsgBox(ExportErrorText(vpc))
                Word2007Export1 = Nothing
                Return
            End Try


            ' Word is driven through late binding, so member names below are resolved only at run
            ' time and the application stays hidden.
            Dim WordApp As Object = CreateObject("Word.Application")
            WordApp.Visible = False

            WordApp.Documents.Open(path & ".docx")

            ' The Find loop runs over the whole document content with formatting criteria cleared;
            ' because count is incremented before the test, the text of every match is set to
            ' empty.
            Dim fnd As Object = WordApp.Documents(1).Content
            fnd.Find.ClearFormatting()

            fnd.Find.Forward = True
            fnd.Find.Execute()
            Dim count As Integer = 0
            Do While fnd.Find.Found = True
                count += 1
                If count > 0 Then
                    fnd.Text = ""
                End If
                fnd.Find.Execute()
            Loop

            ' Style index −1 is given Times New Roman 11, which changes the text in the document
            ' that uses that style.
            WordApp.ActiveDocument.Styles(-1).Font.Name = "Times New Roman"
            WordApp.ActiveDocument.Styles(-1).Font.Size = 11

            ' Each table's paragraphs get zero spacing before and after with automatic spacing
            ' off, and every row gets the same height rule, which compacts the exported tables.
            For Each DosTable As Object In WordApp.ActiveDocument.Tables
                With DosTable.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                DosTable.Rows.HeightRule = 0
            Next

            ' Saving overwrites the exported file in place; if that fails, Word is quit with
            ' argument 0 and the method ends without the success message.
            Try
                WordApp.ActiveDocument.SaveAs(path & ".docx")
            Catch ex As Exception
                MsgBox("Файл занят другим процессом!")
                WordApp.Quit(0)
                WordApp = Nothing

                Return
            End Try
            ' The document is closed and Word is quit only after a successful save, and only then
            ' is the user shown the full path.
            WordApp.ActiveDocument.Close()
            WordApp.Quit()
            WordApp = Nothing

            MsgBox("Протокол успешно создан в папке: " & path & ".docx", MsgBoxStyle.Information)
        End If
        End Using
    End Sub
#End Region

#Region "Дополнительные методы"
#End Region

#End Region

End Class
