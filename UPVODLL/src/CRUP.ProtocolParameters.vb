' Fills a FastReport protocol template with plan, student, commission and prior-education data,
' then saves it as a Word document with adjusted formatting. SetParametersForProtocol reads the
' shared ParamProt, MyPlanRow, PlanDS, FormType and Settings state. It sets scalar parameters and
' registers in-memory tables as report data sources bound to named data bands. SaveProtocol
' expects a report already filled this way: it exports the report to .docx, then reopens the file
' through Word automation to set language, font and table spacing before saving it over itself.
' Name-like parameters come in six case variants, suffixed .Im through .Pred.
Imports FastReport
Imports SOLBEFEN.DB
Imports System
Imports SOLBEFEN
Imports SOLBEFEN.dsSOLBEFEN
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraSplashScreen
Imports DevExpress.Spreadsheet
Imports System.Threading.Thread

Partial Public Class CRUP

    Public Sub SetParametersForProtocol(ByRef vReport As Report)

        vReport.SetParameterValue("sNumProtocol", ParamProt.NumProtokol)
        vReport.SetParameterValue("sDateProtocol", ParamProt.DateProtCommis)

        vReport.SetParameterValue("sFacultet", If(Not MyPlanRow.ФакультетыRow Is Nothing, GetStrValueIsDBNull(MyPlanRow.ФакультетыRow("Факультет")), ""))

        ' The index j chooses both the parameter suffix and the case index passed to
        ' ProtRepCaseValue, so the two must stay paired. For example, j = 2 gives sStudentFIO.Dat,
        ' built from the three name parts in case 2 and joined by single spaces.
        For j As Integer = 0 To 5
            Dim vStr As String = "sStudentFIO"
            Select Case j
                Case 0 : vStr &= ".Im"
                Case 1 : vStr &= ".Rod"
                Case 2 : vStr &= ".Dat"
                Case 3 : vStr &= ".Vin"
                Case 4 : vStr &= ".Tvor"
                Case 5 : vStr &= ".Pred"
            End Select

            vReport.SetParameterValue(vStr, ProtRepCaseValue("Планы", "ФамилияСтуд", j, 0) & " " & ProtRepCaseValue("Планы", "ИмяСтуд", j, 0) & " " & ProtRepCaseValue("Планы", "ОтчествоСтуд", j, 0))
        Next

        vReport.SetParameterValue("sSpecCode", ParamProt.SpecCode)
        vReport.SetParameterValue("sSpecName", ParamProt.SpecName)
        vReport.SetParameterValue("sProfName", ParamProt.ProfName)

        'список комиссии
        vReport.SetParameterValue("sComissPred.Dolg", ParamProt.ComissPredDol)
        vReport.SetParameterValue("sComissPred.FIO", ParamProt.ComissPredFIO)

        ' Commission members go into a three-column table. Left carries the heading only on the
        ' first row, so the report prints it once beside the list.
        Dim dt As New DataTable
        dt.Columns.Add("Left", System.Type.GetType("System.String"))
        dt.Columns.Add("FIO", System.Type.GetType("System.String"))
        dt.Columns.Add("Dolg", System.Type.GetType("System.String"))
        Dim dr As DataRow = Nothing
        Dim fl As Boolean = False

        ' Only officials with Тип 1 that are not marked Утвердил are listed, in the order Select
        ' returns them. Each КодДолжЛица must match a row in ДолжностныеЛица, because FindByКод
        ' returns Nothing otherwise and the indexer then throws.
        For Each pprotrow As dsSOLBEFEN.ДолжЛица_ПланыRow In PlanDS.ДолжЛица_Планы.Select("Тип=1 And Утвердил=False")
            dr = dt.NewRow
            dr("Left") = If(fl, "", "Члены комиссии" & ":")
            fl = True
            dr("FIO") = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(pprotrow("КодДолжЛица")))("ФИО"))
            dr("Dolg") = GetStrValueIsDBNull(PlanDS.ДолжностныеЛица.FindByКод(GetValueIsDBNull(pprotrow("КодДолжЛица")))("Должность"))
            dt.Rows.Add(dr)
        Next
        ' One Comiss source feeds both dtCom1 and dtCom2. If either band is missing or is not a
        ' DataBand, TryCast yields Nothing and the DataSource assignment throws.
        vReport.RegisterData(dt.DefaultView, "Comiss")
        vReport.GetDataSource("Comiss").Enabled = True
        TryCast(vReport.FindObject("dtCom1"), DataBand).DataSource = vReport.Report.GetDataSource("Comiss")
        TryCast(vReport.FindObject("dtCom2"), DataBand).DataSource = vReport.Report.GetDataSource("Comiss")

        vReport.SetParameterValue("sCourse", ParamProt.CourseBegin)
        vReport.SetParameterValue("sGroupName", GetStrValueIsDBNull(MyPlanRow("GroupNameIUP")))

        For j As Integer = 0 To 5
            Dim vStr As String = "sFormType"
            Dim vSostav As String = ""
            Select Case j
                Case 0 : vStr &= ".Im"
                Case 1 : vStr &= ".Rod"
                Case 2 : vStr &= ".Dat"
                Case 3 : vStr &= ".Vin"
                Case 4 : vStr &= ".Tvor"
                Case 5 : vStr &= ".Pred"
            End Select

            ' FormType 1, 2 and 3 give the prefixes "", "за" and "очно-за", and any other value
            ' leaves the prefix empty. Case 0 takes the ending "ая" and every other case "ой", so
            ' FormType 2 with j = 1 yields "заочной".
            Select Case FormType
                Case 1
                    vSostav = ""
                Case 3
                    vSostav = "очно-за"
                Case 2
                    vSostav = "за"
            End Select

            vReport.SetParameterValue(vStr, vSostav & "очн" & If(j = 0, "ая", "ой"))
        Next

        'Если документов больше одного, выводим их списком в таблицу
        If PlanDS.ПредОбразование.Rows.Count > 1 AndAlso Not isFileExistsDorreVan() Then

            ' Row 1 of this numbered list is always the personal application, and each
            ' ПредОбразование row follows from number 2, so two documents give three rows.
            Dim tDoc As New DataTable
            Dim rDoc As DataRow = Nothing
            Dim num As Integer = 1

            tDoc.Columns.Add("Number", System.Type.GetType("System.String"))
            tDoc.Columns.Add("Name", System.Type.GetType("System.String"))


            rDoc = tDoc.NewRow
            rDoc("Number") = num
            rDoc("Name") = "личное заявление"
            tDoc.Rows.Add(rDoc)


            For Each Doc As dsSOLBEFEN.ПредОбразованиеRow In PlanDS.ПредОбразование
                num += 1
                rDoc = tDoc.NewRow
                rDoc("Number") = num
                ' Each optional part is appended only when present: the series after a space, the
                ' number after "№", the issue date only when it is set and later than
                ' DateTime.MinValue, and the organisation after a comma. A document with only a
                ' name and number 123 reads "name №123".
                rDoc("Name") = Doc("НаименованиеДокумента") & If(GetStrValueIsDBNull(Doc("СерияДокумента")) <> "", " " & GetStrValueIsDBNull(Doc("СерияДокумента")), "") & If(GetStrValueIsDBNull(Doc("НомерДокумента")) <> "", " №" & GetStrValueIsDBNull(Doc("НомерДокумента")), "") & If(Not Doc.IsДатаВыдачиNull AndAlso Doc("ДатаВыдачи") > DateTime.MinValue, " дата выдачи " & Doc.ДатаВыдачи.ToShortDateString, "") & If(GetStrValueIsDBNull(Doc("ОбразоватОрганизация")) <> "", ", " & GetStrValueIsDBNull(Doc("ОбразоватОрганизация")), "")
                tDoc.Rows.Add(rDoc)
            Next
            ' Punctuation is added only once all rows exist, so the final count is known. With
            ' three rows, rows 1 and 2 end with ";" and row 3 ends with ".".
            Dim cpr As Integer = 0
            For Each mrow As DataRow In tDoc.Rows
                cpr += 1
                mrow("Name") &= If(cpr < tDoc.Rows.Count, ";", ".")
            Next
            vReport.RegisterData(tDoc.DefaultView, "dDoc")
            vReport.GetDataSource("dDoc").Enabled = True
            ' The template must contain a DataBand named dbDocTbl, or the assignment throws.
            TryCast(vReport.FindObject("dbDocTbl"), DataBand).DataSource = vReport.Report.GetDataSource("dDoc")
        Else
            ' This branch runs for zero or one document, or when isFileExistsDorreVan is true. Only
            ' documents with a non-empty name count, and the first one's Код is passed on, or 0
            ' when there is none.
            Dim docsList As dsSOLBEFEN.ПредОбразованиеRow() = PlanDS.ПредОбразование.Select("НаименованиеДокумента <>''")
            Dim cntDoc As Integer = If(docsList.Length > 0, docsList(0).Код, 0)
            For j As Integer = 0 To 5
                Dim vStr As String = "dDoc.sDocName"
                Select Case j
                    Case 0 : vStr &= ".Im"
                    Case 1 : vStr &= ".Rod"
                    Case 2 : vStr &= ".Dat"
                    Case 3 : vStr &= ".Vin"
                    Case 4 : vStr &= ".Tvor"
                    Case 5 : vStr &= ".Pred"
                End Select

                ' Each case variant of the document name comes from ProtRepCaseValue, using the
                ' Код chosen above.
                vReport.SetParameterValue(vStr, ProtRepCaseValue("ПредОбразование", "НаименованиеДокумента", j, cntDoc))
            Next

            'Вывод данных документа (если есть документ)
            If docsList.Length > 0 Then
                ' A null field becomes an empty string. When no named document exists, these four
                ' parameters are not assigned in this call.
                vReport.SetParameterValue("dDoc.sDocSeries", If(Not docsList(0).IsСерияДокументаNull, docsList(0).СерияДокумента, ""))
                vReport.SetParameterValue("dDoc.sDocNumber", If(Not docsList(0).IsНомерДокументаNull, docsList(0).НомерДокумента, ""))
                vReport.SetParameterValue("dDoc.sDocOrg", If(Not docsList(0).IsОбразоватОрганизацияNull, docsList(0).ОбразоватОрганизация, ""))
                vReport.SetParameterValue("dDoc.sDocDate", If(Not docsList(0).IsДатаВыдачиNull, docsList(0).ДатаВыдачи.ToShortDateString, ""))
            End If
        End If

        ' A date equal to DateTime.MinValue counts as unset and is printed as an empty string.
        vReport.SetParameterValue("sStartDateLikvidRazn", If(Settings.StartDateLikvidRazn > DateTime.MinValue, Settings.StartDateLikvidRazn.ToShortDateString, ""))
        vReport.SetParameterValue("sEndDateLikvidRazn", If(Settings.EndDateLikvidRazn > DateTime.MinValue, Settings.EndDateLikvidRazn.ToShortDateString, ""))


    End Sub

    ''' <summary>
    ''' Does nothing when vPath is empty. vFileName is passed through ZamenaSymbols, and if that
    ''' leaves an empty string the base name "Протокол" is used. The output file is vPath\name.docx.
    ''' </summary>
    Public Sub SaveProtocol(ByVal vReport As Report, ByVal vPath As String, ByVal vFileName As String, ByVal vFontName As String, ByVal vFontSize As Integer)

        Dim fName As String = ""
        If ZamenaSymbols(vFileName) = "" Then
            fName = "Протокол"
        Else
            fName = ZamenaSymbols(vFileName)
        End If

        Dim filePath As String = ""
        If vPath <> "" Then
            filePath = vPath
            filePath &= "\" & fName
            ' Wysiwyg and MatrixBased ask the exporter to keep the report layout. An export
            ' failure shows the error text and returns before Word is started.
            Dim docExp As New FastReport.Export.OoXML.Word2007Export
            docExp.Wysiwyg = True
            docExp.MatrixBased = True
            Try
                docExp.Export(vReport, filePath & ".docx")
            Catch ex As Exception
                MsgBox(ExportErrorText(ex))
                docExp = Nothing
                Return
            End Try

            'Чтение
            Dim oWord As Object = CreateObject("Word.Application")
            oWord.Visible = False
            oWord.Documents.Open(filePath & ".docx")
            oWord.ActiveDocument.Styles(-1).LanguageID = 1049
            Dim oBody As Object
            oBody = oWord.Documents(1).Content


            oBody.Find.ClearFormatting()
            oBody.Find.Forward = True
            oBody.Find.Execute()
            Dim iCounter As Integer = 0
            While oBody.Find.Found = True

                iCounter = iCounter + 1
                If iCounter > 0 Then
                    oBody.Text = ""

                End If
                oBody.Find.Execute()
            End While


            ' Setting the font on the Normal style makes text based on that style take vFontName
            ' and vFontSize.
            oWord.ActiveDocument.Styles(-1).Font.Name = vFontName
            oWord.ActiveDocument.Styles(-1).Font.Size = vFontSize

            'обходим таблицы для задания форматирования интерлиньяжа
            For Each oTable As Object In oWord.ActiveDocument.Tables
                ' Each table gets no space before paragraphs, half a point after, single line
                ' spacing (rule 0) and automatic row height (HeightRule 0).
                With oTable.Range.ParagraphFormat
                    .SpaceBefore = 0
                    .SpaceBeforeAuto = False
                    .SpaceAfter = 0.5
                    .SpaceAfterAuto = False
                    .LineSpacingRule = 0
                End With
                With oTable.Rows
                    .HeightRule = 0
                End With

            Next

            ' Saving back to the same .docx fails when another process holds the file. Quit(0)
            ' then closes Word without saving, so no hidden instance is left running.
            Try
                oWord.ActiveDocument.SaveAs(filePath & ".docx")
            Catch ex As Exception
                MsgBox("Файл занят другим процессом!")
                oWord.Quit(0)
                oWord = Nothing
                Return
            End Try
            ' On success the document is closed before Word quits, and the full path is then
            ' reported to the user.
            oWord.ActiveDocument.Close()
            oWord.Quit()
            oWord = Nothing

            MsgBox("Протокол успешно создан в папке: " & filePath & ".docx", MsgBoxStyle.Information)

        End If

    End Sub

End Class
